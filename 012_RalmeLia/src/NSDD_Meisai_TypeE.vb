''' <summary>
''' Row of detail-entry fields that can draw a solid frame around itself, with the frame switched by
''' focus when FocusChangeBorderLine is set. BlnCls_BorderLine is the shared state: Paint draws from
''' it, Move repaints while it is on, and Enter and Leave set and clear it. SyneLinIndex numbers the
''' fields from 0 to 19, but each control lookup property here returns Nothing for whatever index is
''' passed. AtamagakiID, GyoNo and StyleNo are only stored.
''' </summary>
Public Class NSDD_Meisai_TypeE

#Region "イベント定義"

    '// Help_Button イベント定義
    Public Event Control_Help_ButtonClick As System.EventHandler
    '// DayHelp_Button イベント定義
    Public Event Control_DayHelp_ButtonClick As System.EventHandler
    '// Write_Button イベント定義
    Public Event Control_Write_ButtonClick As System.EventHandler

#End Region

#Region "列挙体定義"
    Public Enum CYRIBEXMeisaiStyle
        Style_Normal = 0
    End Enum
    ''' <summary>
    ''' Real positions run 0 to 19. These numbers differ from NSDD_Meisai_TypeC: Txt_Suu is 7 here
    ''' and 4 there, so an index must come from the enum of the same class.
    ''' </summary>
    Public Enum SyneLinIndex
        Txt_DAtamagaki_LinkNo = 0
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_OderNo
        Txt_GoodsCode
        Txt_GoodsName
        Txt_KataBan
        Txt_Suu
        Txt_Tanka
        Txt_Kin
        Txt_MeisaiCheck
        Txt_Tekiyo
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        ''' <summary>
        ''' MaxIndex equals Txt_DataInputLastDay (19), so 0 To MaxIndex visits 20 entries; it is not
        ''' a position of its own.
        ''' </summary>
        MaxIndex = Txt_DataInputLastDay
        ' フォームで使われる項目名
        Ctrl_SyouhinCode = Txt_Goods_LinkNo
        ''' <summary>
        ''' Aliases share existing numbers and add no positions: Kind_Cmb_GoodsCode equals
        ''' Txt_GoodsCode (4), and Ctrl_SyouhinCode above equals Txt_Goods_LinkNo (2).
        ''' </summary>
        Kind_Cmb_GoodsCode = Txt_GoodsCode
    End Enum
#End Region

#Region "クラス内変数(フィールド)定義"

    ''' <summary>
    ''' When True, Enter and Leave overwrite BlnCls_BorderLine, replacing any value set through
    ''' BorderLine.
    ''' </summary>
    Dim BlnCls_FocusChangeBorderLine As Boolean = False
    Dim BlnCls_BorderLine As Boolean = False
    Dim Cls_BorderColor As System.Drawing.Color = Drawing.Color.Black
    Dim BlnCls_FocusChaneGyoNoColor As Boolean = False
    Dim Cls_ActivedGyoNoColor As System.Drawing.Color = Drawing.Color.Blue
    Dim Cls_DeactivedGyoNoColor As System.Drawing.Color = Drawing.Color.Black
    Dim IntCls_AtamagakiID As Integer = 0
    Dim IntCls_GyoNo As Integer = 0
    Dim IntCls_StyleNo As CYRIBEXMeisaiStyle = CYRIBEXMeisaiStyle.Style_Normal
    Dim IntCls_Btn_Click_Index As SyneLinIndex

#End Region

#Region "クラスプロパティー設定"
    Public Property StyleNo() As CYRIBEXMeisaiStyle
        Get
            Return IntCls_StyleNo
        End Get
        Set(ByVal value As CYRIBEXMeisaiStyle)
            IntCls_StyleNo = value
        End Set
    End Property

    Public Property AtamagakiID() As Integer
        Get
            Return IntCls_AtamagakiID
        End Get
        Set(ByVal value As Integer)
            IntCls_AtamagakiID = value
        End Set
    End Property

    Public Property FocusChaneGyoNoColor() As Boolean
        Get
            Return BlnCls_FocusChaneGyoNoColor
        End Get
        Set(ByVal value As Boolean)
            BlnCls_FocusChaneGyoNoColor = value
        End Set
    End Property

    Public Property ActivedGyoNoColor() As System.Drawing.Color
        Get
            Return Cls_ActivedGyoNoColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Cls_ActivedGyoNoColor = value
        End Set
    End Property

    Public Property DeactivedGyoNoColor() As System.Drawing.Color
        Get
            Return Cls_DeactivedGyoNoColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Cls_DeactivedGyoNoColor = value
        End Set
    End Property

    Public Property GyoNoForColor() As System.Drawing.Color
        Get
            Return Drawing.Color.Black
        End Get
        Set(ByVal value As System.Drawing.Color)

        End Set
    End Property

    Public Property GyoNo() As Integer
        Get
            Return IntCls_GyoNo
        End Get
        Set(ByVal value As Integer)
            IntCls_GyoNo = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not repaint by itself; the next Paint shows the change. While
    ''' FocusChangeBorderLine is on, the next focus change replaces it.
    ''' </summary>
    Public Property BorderLine() As Boolean
        Get
            Return BlnCls_BorderLine
        End Get
        Set(ByVal value As Boolean)
            BlnCls_BorderLine = value
        End Set
    End Property

    Public Property BorderColor() As System.Drawing.Color
        Get
            Return Cls_BorderColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Cls_BorderColor = value
        End Set
    End Property


    Public Property FocusChangeBorderLine() As Boolean
        Get
            FocusChangeBorderLine = BlnCls_FocusChangeBorderLine
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_FocusChangeBorderLine = Value
        End Set
    End Property

    '///////////////////////////////////////////////////////////////////////////////////////////////
    '//////////////////////////////////////コントロール存在確認////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Label
        Get
            ' Because this is the default property, row(index) resolves here; it yields Nothing
            ' for every index.
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.Label)
        End Set
    End Property

    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.TextBox
        Get
            ' Returns Nothing for every index, and the setter stores nothing, so callers get no
            ' text box from this row.
            Return Nothing

        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)

        End Set
    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.ComboBox
        Get
            Return Nothing
        End Get
        Set(ByVal Value As System.Windows.Forms.ComboBox)
        End Set
    End Property

    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As System.Windows.Forms.Button
        Get
            ' Returns Nothing for any kind and index pair; the setter keeps no button.
            Return Nothing

        End Get
        Set(ByVal Value As System.Windows.Forms.Button)

        End Set
    End Property
#End Region

#Region "Control基本イベント"

    '///////////////////////////////////////////////////////////////////////////////////////////////
    '///////////////////////////////////////描画関連  イベント////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub CYRIBEXInputLine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Exceptions during drawing are caught and dropped, so this handler never throws from the
        ' paint cycle.
        Try
            If BlnCls_BorderLine = True Then
                ' The border follows the client area of the control, so a partial repaint redraws
                ' only the part of the frame that falls inside the repainted area.
                System.Windows.Forms.ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Cls_BorderColor, Windows.Forms.ButtonBorderStyle.Solid)
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Private Sub CYRIBEXInputLine_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Try
            ' While the frame is on, a move forces an immediate full repaint so Paint draws the
            ' frame again around the client area.
            If BlnCls_BorderLine = True Then
                Call Me.Refresh()
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter fires when focus comes into the control or any child, so the frame shows when any
    ''' field of the row gains focus.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        Try
            If BlnCls_FocusChangeBorderLine = True Then
                BlnCls_BorderLine = True
                Call Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor = True Then
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Leave fires only when focus goes outside the row, so moving between its own fields keeps the
    ''' frame on.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        Try
            If BlnCls_FocusChangeBorderLine = True Then
                BlnCls_BorderLine = False
                Call Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor = True Then

            End If
        Catch ex As System.Exception
        End Try
    End Sub

    '///////////////////////////////////////////////////////////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////
    '///////////////////////////////////////////////////////////////////////////////////////////////
#End Region

#Region "HelpButtonEvent"

    ''' <summary>
    ''' Has no Handles clause, so it runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
