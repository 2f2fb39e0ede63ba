' Implements one detail-line row as a WinForms user control that stores row data (heading ID, row
' number, style) and settings for a solid border. The Paint handler draws the border only while
' BlnCls_BorderLine is True. When FocusChangeBorderLine is set, the Enter handler switches the
' border on and the Leave handler switches it off. Each of these calls Refresh, so Paint redraws
' the row at once. The Move handler repaints only while a border is showing. Every event handler
' catches and discards its own exceptions.
Imports System.Windows.Forms.Cursors

Public Class NSDD_Meisai_Sport
	Inherits System.Windows.Forms.UserControl

#Region " Windows フォーム デザイナで生成されたコード "

	''' <summary>
	''' Fields keep their declared defaults after construction: no border, black border colour, row
	''' number 0, heading ID 0 and Style_Normal.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()

		'InitializeComponent() 呼び出しの後で初期化処理を追加します。

	End Sub

#End Region

#Region " 公開イベント宣言 "

	''' <summary>
	''' Field indices run in declaration order from 0 (Txt_DAtamagaki_LinkNo) to 27
	''' (Txt_DataInputLastDay). MaxIndex and Ctrl_SyouhinCode are aliases that reuse existing values
	''' rather than adding new fields.
	''' </summary>
	Public Enum SyneLinIndex As Integer
        Txt_DAtamagaki_LinkNo                 '   0
        Txt_GyouNo                            '   1
        Txt_Goods_LinkNo                      '   2
        Txt_HinName                           '   3
        Txt_HinBan                            '   4
        Txt_Size1                             '   5
        Txt_Kikaku                            '   6
        Txt_Suu1                              '   7
        Txt_Size2                             '   8
        Txt_Suu2                              '   9
        Txt_Size3                             '  10
        Txt_Suu3                              '  11
        Txt_Size4                             '  12
        Txt_Suu4                              '  13
        Txt_TotalSuu                          '  14
        Txt_Unit                              '  15
        Txt_Space                             '  16
        Txt_Tanka                             '  17
        Txt_Kin                               '  18
        Txt_Bikou                             '  19
        Txt_TaxGenkaKin1                      '  20
        Txt_TaxGenkaKin2                      '  21
        Txt_TaxGenkaKin3                      '  22
        Txt_TaxBaikaKin1                      '  23
        Txt_TaxBaikaKin2                      '  24
        Txt_TaxBaikaKin3                      '  25
        Txt_Memo                              '  26
        Txt_DataInputLastDay                  '  27
		''' <summary>
		''' MaxIndex equals the last field's value, so a range 0 To MaxIndex covers all 28 field
		''' indices. Adding a field after Txt_DataInputLastDay means raising this value too.
		''' </summary>
		MaxIndex = 27                         '  27
		' フォームで使われる項目名
		Ctrl_SyouhinCode = Txt_Goods_LinkNo
	End Enum

	''' <summary>
	''' Style_Normal, the only member, has the value 0 and is the default of IntCls_StyleNo.
	''' </summary>
	Public Enum CYRIBEXMeisaiStyle As Integer
		Style_Normal				  '	Style_Normal
	End Enum

	Public Event Control_Help_ButtonClick As EventHandler
	Public Event Control_DayHelp_ButtonClick As EventHandler
	Public Event Control_Write_ButtonClick As EventHandler

#End Region

#Region " Instanse Member Variables "

	''' <summary>
	''' When True, the Enter and Leave handlers overwrite BlnCls_BorderLine, so a row shows its
	''' border only while focus is inside it.
	''' </summary>
	Private BlnCls_FocusChangeBorderLine As Boolean = False	  '   フォーカスイベントによる枠線の再設定
	''' <summary>
	''' Read by the Paint and Move handlers and written by Enter and Leave. It is the single switch
	''' that decides whether a border is drawn.
	''' </summary>
	Private BlnCls_BorderLine As Boolean = False					'   枠線
	Private Cls_BorderColor As Color = Color.Black	 '  枠線色
	Private BlnCls_FocusChaneGyoNoColor As Boolean = False	  '  フォーカスイベントによる行番号の色の再設定
	Private Cls_ActivedGyoNoColor As Color = Color.Blue			'  行番号色
	Private Cls_DeactivedGyoNoColor As Color = Color.Black			'  行番号色

	''' <summary>
	''' Only stored and returned through AtamagakiID; nothing in this class reads it otherwise.
	''' </summary>
	Private IntCls_AtamagakiID As Integer = 0			'   行に関連付けられた頭書きID
	Private IntCls_GyoNo As Integer = 0		  '  行番号
	Private IntCls_StyleNo As CYRIBEXMeisaiStyle = CYRIBEXMeisaiStyle.Style_Normal

	Private IntCls_Btn_Click_Index As SyneLinIndex

#End Region

#Region "プロパティプロシジャー"
    ''' <summary>
    ''' Holds the style value only; no handler in this class branches on it.
    ''' </summary>
    Public Property StyleNo() As CYRIBEXMeisaiStyle
        Get
            Return IntCls_StyleNo
        End Get
        Set(ByVal Value As CYRIBEXMeisaiStyle)
            IntCls_StyleNo = Value
        End Set
    End Property

    Public Property AtamagakiID() As Integer
        Get
            Return IntCls_AtamagakiID
        End Get
        Set(ByVal Value As Integer)
            IntCls_AtamagakiID = Value
        End Set
    End Property


    Public Property FocusChaneGyoNoColor() As Boolean
        Get
            Return BlnCls_FocusChaneGyoNoColor
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_FocusChaneGyoNoColor = Value
        End Set
    End Property

    Public Property ActivedGyoNoColor() As Color
        Get
            Return Cls_ActivedGyoNoColor
        End Get
        Set(ByVal Value As Color)
            Cls_ActivedGyoNoColor = Value
        End Set
    End Property

    Public Property DeactivedGyoNoColor() As Color
        Get
            Return Cls_DeactivedGyoNoColor
        End Get
        Set(ByVal Value As Color)
            Cls_DeactivedGyoNoColor = Value
        End Set
    End Property

    Public Property GyoNoForColor() As Color
        Get
            Return Color.Black
        End Get
        Set(ByVal Value As Color)
        End Set
    End Property


    ''' <summary>
    ''' Plain stored row number; none of the painting or focus handlers read it.
    ''' </summary>
    Public Property GyoNo() As Integer
        Get
            Return IntCls_GyoNo
        End Get
        Set(ByVal Value As Integer)
            IntCls_GyoNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not invalidate the control, so the border appears or disappears only at
    ''' the next repaint, for example after a move or a focus change. If FocusChangeBorderLine is
    ''' True, the next Enter or Leave replaces whatever value was set here.
    ''' </summary>
    Public Property BorderLine() As Boolean
        Get
            Return BlnCls_BorderLine
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_BorderLine = Value
        End Set
    End Property

    ''' <summary>
    ''' The new colour also takes effect only at the next repaint, because the setter does not
    ''' refresh the control.
    ''' </summary>
    Public Property BorderColor() As Color
        Get
            Return Cls_BorderColor
        End Get
        Set(ByVal Value As Color)
            Cls_BorderColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Enabling this hands control of BorderLine to focus changes. Enter sets it True, Leave sets
    ''' it False, and each forces a repaint.
    ''' </summary>
    Public Property FocusChangeBorderLine() As Boolean
        Get
            Return BlnCls_FocusChangeBorderLine
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_FocusChangeBorderLine = Value
        End Set
    End Property

    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Select Case IntVal_Index
                Case Else
                    Return Nothing
            End Select
        End Get
        Set(ByVal Value As Label)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Select Case IntVal_Index
                Case Else
                    Return Nothing
            End Select
        End Get
        Set(ByVal Value As TextBox)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Select Case IntVal_Index
                Case Else
                    Return Nothing
            End Select
        End Get
        Set(ByVal Value As ComboBox)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.SearchBtn
                    Return Nothing
                Case CYRIBEXButtonKind.DayHelpBtn
                    Return Nothing
                Case CYRIBEXButtonKind.WriteBtn
                    Return Nothing
                Case Else
                    Return Nothing
            End Select
        End Get
        Set(ByVal Value As Button)
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.SearchBtn
                Case CYRIBEXButtonKind.DayHelpBtn
                Case CYRIBEXButtonKind.WriteBtn
                Case Else
            End Select
        End Set
    End Property

#End Region

#Region "コントロールイベントプロシージャー"
    ''' <summary>
    ''' Draws a solid one-pixel border in Cls_BorderColor around the client area when enabled. Any
    ''' exception raised while drawing is caught and ignored, so painting the rest of the form
    ''' continues.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        Try
            If BlnCls_BorderLine Then
                ' The border follows the client area rather than e.ClipRectangle, so it sits on
                ' the control edge even when only part of the control is repainted.
                ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Cls_BorderColor, ButtonBorderStyle.Solid)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the control moves, Refresh invalidates it and repaints it synchronously, so the border
    ''' is drawn at the new position. Rows without a border skip the repaint.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Move
        Try
            If BlnCls_BorderLine Then
                Me.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter fires when focus moves into this control or one of its children from outside. The flag
    ''' is set before Refresh so that the synchronous Paint already sees the border as on.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        Try
            If BlnCls_FocusChangeBorderLine Then
                BlnCls_BorderLine = True
                Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor Then
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With the flag cleared first, the forced repaint draws no border, which erases the one drawn
    ''' on Enter. Moving focus between children of the same row does not raise Leave, so the border
    ''' stays while focus remains inside the row.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Leave

        Try
            If BlnCls_FocusChangeBorderLine Then
                BlnCls_BorderLine = False
                Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor Then
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
