' Provides a row-shaped user control for one detail line, with the same properties and border
' behaviour as the first row control but its own field numbering. The border flag is the state the
' handlers share: Paint draws a one-pixel border while it is set, and Move repaints while it is
' set. With FocusChangeBorderLine on, Enter sets the flag and Leave clears it, each repainting at
' once so the focused row stands out. SyneLinIndex gives each field its position, plus two aliases
' used by forms.
Imports System.ComponentModel.Container

Public Class NSDD_Meisai_Hyakaten02
    Inherits System.Windows.Forms.UserControl

    Enum CYRIBEXMeisaiStyle As Integer
        Style_Normal = 0
    End Enum
    ''' <summary>
    ''' When True, Enter and Leave overwrite BlnCls_BorderLine, so a value set through BorderLine
    ''' holds only until focus next enters or leaves the row.
    ''' </summary>
    Private BlnCls_FocusChangeBorderLine As Boolean = False
    ''' <summary>
    ''' Shared by the BorderLine property, Paint, Move, Enter and Leave. Setting it through the
    ''' property does not repaint, so the change appears only at the next paint.
    ''' </summary>
    Private BlnCls_BorderLine As Boolean = False
    Private Cls_BorderColor As Color = Color.Black
    Private BlnCls_FocusChaneGyoNoColor As Boolean = False
    Private Cls_ActivedGyoNoColor As Color = Color.Blue
    Private Cls_DeactivedGyoNoColor As Color = Color.Black
    Private IntCls_AtamagakiID As Integer = 0
    Private IntCls_GyoNo As Integer = 0
    Private IntCls_StyleNo As CYRIBEXMeisaiStyle = CYRIBEXMeisaiStyle.Style_Normal
    Private IntCls_Btn_Click_Index As SyneLinIndex
    Public Event Control_Help_ButtonClick As EventHandler
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler
    ''' <summary>
    ''' コントロールスタイル指定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property StyleNo() As CYRIBEXMeisaiStyle
        Set(ByVal value As CYRIBEXMeisaiStyle)
            IntCls_StyleNo = value
        End Set
        Get
            Return IntCls_StyleNo
        End Get
    End Property

    ''' <summary>
    ''' 見出しの値設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property AtamagakiID() As Integer
        Set(ByVal value As Integer)
            IntCls_AtamagakiID = value
        End Set
        Get
            Return IntCls_AtamagakiID
        End Get
    End Property

    ''' <summary>
    ''' フォーカス取得,敷得時の行番テキストの色変更の有り無し
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property FocusChaneGyoNoColor() As Boolean
        Set(ByVal value As Boolean)
            BlnCls_FocusChaneGyoNoColor = value
        End Set
        Get
            Return BlnCls_FocusChaneGyoNoColor
        End Get
    End Property

    ''' <summary>
    ''' フォーカス時の行番テキスト色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property ActivedGyoNoColor() As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_ActivedGyoNoColor = value
        End Set
        Get
            Return Cls_ActivedGyoNoColor
        End Get
    End Property

    ''' <summary>
    ''' 敷得時の行番テキスト色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property DeactivedGyoNoColor() As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_DeactivedGyoNoColor = value
        End Set
        Get
            Return Cls_DeactivedGyoNoColor
        End Get
    End Property

    ''' <summary>
    ''' 通常行番のテキストの色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property GyoNoForColor() As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
        End Set
        Get
            Return Color.Black
        End Get
    End Property
    ''' <summary>
    ''' 行番号
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property GyoNo() As Integer
        Set(ByVal value As Integer)
            IntCls_GyoNo = value
        End Set
        Get
            Return IntCls_GyoNo
        End Get
    End Property

    ''' <summary>
    ''' 行番の境界線
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property BorderLine() As Boolean
        Set(ByVal value As Boolean)
            BlnCls_BorderLine = value
        End Set
        Get
            Return BlnCls_BorderLine
        End Get
    End Property
    ''' <summary>
    ''' 行番の境界線色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property BorderColor() As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_BorderColor = value
        End Set
        Get
            Return Cls_BorderColor
        End Get
    End Property

    ''' <summary>
    ''' フォーカス取得時 敷得時の行間の境界線の色が変わるかどうか
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property FocusChangeBorderLine() As Boolean
        Set(ByVal value As Boolean)
            BlnCls_FocusChangeBorderLine = value
        End Set
        Get
            Return BlnCls_FocusChangeBorderLine
        End Get
    End Property
    ''' <summary>
    ''' Numbers the fields from 0 with no gaps, so Txt_DataInputLastDay is 23 and MaxIndex repeats
    ''' 23 as the highest valid index. This gives one field fewer than the first row control, whose
    ''' MaxIndex is 24. Same-named fields also sit at different positions in the two controls, for
    ''' example Txt_Unit is 6 here and 8 there, so an index value must not be carried from one
    ''' control to the other.
    ''' </summary>
    Enum SyneLinIndex As Integer
        Txt_DAtamagaki_LinkNo = 0
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_GoodsCode
        Txt_HinName
        Txt_OderSuu
        Txt_Unit
        Txt_TeiseiSuu
        Txt_Syougou
        Txt_GenkaTanka
        Txt_TeiseiGenkaKin
        Txt_GenkaKin
        Txt_BaikaTanka
        Txt_TeiseiBaikaKin
        Txt_BaikaKin
        Txt_Bikou
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        MaxIndex = 23
        ' フォームで使われる項目名
        Index_GoodsNo = Txt_Goods_LinkNo
        ItemGyou = Txt_GyouNo
    End Enum

    ''' <summary>
    ''' Declared Default, so writing row(index) on the control itself goes through this property.
    ''' </summary>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Ctrl_Label = Nothing

        End Get
        Set(ByVal value As Label)


        End Set
    End Property
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Ctrl_Txt = Nothing

        End Get
        Set(ByVal value As TextBox)
        End Set
    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox

        Get
            Ctrl_Cmb = Nothing
        End Get
        Set(ByVal value As ComboBox)

        End Set
    End Property

    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get

            Ctrl_Button = Nothing

        End Get
        Set(ByVal value As Button)

        End Set
    End Property
    ''' <summary>
    ''' The border goes round ClientRectangle, the whole control. ControlPaint.DrawBorder
    ''' with Solid draws it one pixel wide just inside that rectangle. The other handlers call
    ''' Refresh so the border is shown or cleared at once.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            If Me.BlnCls_BorderLine = True Then
                ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Cls_BorderColor, ButtonBorderStyle.Solid)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CYRIBEXInputLine_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Move
        Try
            ' A move needs the immediate repaint only when a border is showing; with the flag off
            ' there is nothing extra to redraw.
            If Me.BlnCls_BorderLine = True Then
                Me.Refresh()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enter fires when focus comes into this control or any of its child controls, so the border
    ''' stays on while focus moves between fields of the same row.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Enter
        Try
            If BlnCls_FocusChangeBorderLine Then
                ' Set before Refresh, because Refresh paints at once and Paint reads this flag
                ' during that call.
                BlnCls_BorderLine = True
                Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor Then
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Leave fires only when focus moves out of the row as a whole, not between its child controls.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            If BlnCls_FocusChangeBorderLine Then
                ' Cleared before Refresh so the synchronous repaint draws the background alone,
                ' removing the border drawn on Enter.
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
End Class
