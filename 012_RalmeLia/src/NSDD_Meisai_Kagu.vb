''' <summary>
''' A control that keeps a heading ID, a line number and a style value, and can draw a solid frame
''' around its client area that turns on and off as focus enters and leaves. One border flag is
''' shared: the BorderLine property sets it, the Paint handler draws the frame when it is set, the
''' Move handler repaints after a move, and the Enter and Leave handlers overwrite it when
''' FocusChangeBorderLine is True. Setters only store values, so a new border setting or color
''' appears at the next repaint. SyneLinIndex numbers the field slots, and its form-facing names are
''' aliases that share those slot numbers.
''' </summary>
Public Class NSDD_Meisai_Kagu

#Region "ヘルプボタンイベント処理"

    Public Event Control_Help_ButtonClick As EventHandler
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler

#End Region


    ''' <summary>
    ''' Only one style exists, and StyleNo starts at it, so a new instance reports Style_Normal (0).
    ''' </summary>
    Public Enum CYRIBEXMeisaiStyle
        Style_Normal = 0
    End Enum
    ''' <summary>
    ''' Slots are numbered from 0 in declaration order, so Txt_GyouNo is 1 and Txt_DataInputLastDay
    ''' is 22. Inserting a member before the end shifts every later number, but MaxIndex is a
    ''' literal and stays put; one new slot makes Txt_DataInputLastDay 23 while MaxIndex remains 22.
    ''' </summary>
    Public Enum SyneLinIndex
        Txt_DAtamagaki_LinkNo = 0
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_HinName
        Txt_Kikaku
        Txt_TeiseiSuu
        Txt_Suu
        Txt_Hikiai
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
        ''' <summary>
        ''' Equals the number of the last real slot, not the slot count: there are 23 slots, 0
        ''' through 22, so a loop up to MaxIndex must include it.
        ''' </summary>
        MaxIndex = 22
        ' フォームで使われる項目名
        Ctrl_HinmokuMei = Txt_Goods_LinkNo
        ''' <summary>
        ''' Each alias takes the number of the slot it names and adds no slot; Kind_Kagu_Toukyaku1
        ''' is 15, the same as Txt_TaxGenkaKin1. Because values repeat, a Select Case on an index
        ''' reaches one branch for both names, and Enum.ToString on a shared value may return either
        ''' name.
        ''' </summary>
        Kind_Kagu_BaikaKin = Txt_BaikaKin
        Kind_Kagu_BaikaTanka = Txt_BaikaTanka
        Kind_Kagu_Bikou = Txt_Bikou
        Kind_Kagu_ConstantCode = Txt_DAtamagaki_LinkNo
        Kind_Kagu_GenkaKin = Txt_GenkaKin
        Kind_Kagu_GenkaTanka = Txt_GenkaTanka
        Kind_Kagu_GoodsNo = Txt_Goods_LinkNo
        Kind_Kagu_GyouNo = Txt_GyouNo
        Kind_Kagu_Hikiai = Txt_Hikiai
        Kind_Kagu_HinmeiName = Txt_HinName
        Kind_Kagu_Kikaku = Txt_Kikaku
        ''' <summary>
        ''' An alias name need not match the slot it borrows: Kind_Kagu_Settisyu1 is 16, the
        ''' Txt_TaxGenkaKin2 slot, so code using either name reaches the same field.
        ''' </summary>
        Kind_Kagu_Settisyu1 = Txt_TaxGenkaKin2
        Kind_Kagu_SireCode1 = Txt_TaxBaikaKin1
        Kind_Kagu_SireCode2 = Txt_TaxBaikaKin2
        Kind_Kagu_SireCode3 = Txt_TaxBaikaKin3
        Kind_Kagu_SireCode4 = Txt_Memo
        Kind_Kagu_SireCode5 = Txt_DataInputLastDay
        Kind_Kagu_SoukoCode = Txt_TaxGenkaKin3
        Kind_Kagu_Suu = Txt_Suu
        Kind_Kagu_TeiseiBaikaKin = Txt_TeiseiBaikaKin
        Kind_Kagu_TeiseiGenkaKin = Txt_TeiseiGenkaKin
        Kind_Kagu_TeiseiSuuChange = Txt_TeiseiSuu
        Kind_Kagu_Toukyaku1 = Txt_TaxGenkaKin1
    End Enum

    ''' <summary>
    ''' BlnCls_BorderLine is both what BorderLine reports and what Paint checks, and Enter and Leave
    ''' overwrite it whenever this focus flag is True.
    ''' </summary>
    Private BlnCls_FocusChangeBorderLine As Boolean = False
    Private BlnCls_BorderLine As Boolean = False
    ''' <summary>
    ''' Color handed to ControlPaint.DrawBorder; it stays Black until BorderColor is set.
    ''' </summary>
    Private Cls_BorderColor As Color = Color.Black

    Private BlnCls_FocusChaneGyoNoColor As Boolean = False
    ''' <summary>
    ''' Blue and Black until ActivedGyoNoColor and DeactivedGyoNoColor are set.
    ''' </summary>
    Private Cls_ActivedGyoNoColor As Color = Color.Blue
    Private Cls_DeactivedGyoNoColor As Color = Color.Black

    ''' <summary>
    ''' Both start at 0 and are stored without a range check, so AtamagakiID and GyoNo accept any
    ''' Integer, negative values included.
    ''' </summary>
    Private IntCls_AtamagakiID As Integer = 0
    Private IntCls_GyoNo As Integer = 0
    Private IntCls_StyleNo As CYRIBEXMeisaiStyle = CYRIBEXMeisaiStyle.Style_Normal

    Private IntCls_Btn_Click_Index As SyneLinIndex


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
        Set(ByVal value As Color)

        End Set
    End Property

    Public Property GyoNo() As Integer
        Get
            Return IntCls_GyoNo
        End Get
        Set(ByVal Value As Integer)
            IntCls_GyoNo = Value
        End Set
    End Property


    ''' <summary>
    ''' Setting this only changes the flag and does not repaint, so call Refresh or Invalidate if
    ''' the frame must appear at once. With FocusChangeBorderLine True, a value set here lasts only
    ''' until the next focus change, because Leave sets the flag back to False.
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
    ''' Like BorderLine, a new color takes effect only at the next paint.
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
    ''' When True, focus controls the border flag: Enter turns it on and Leave turns it off,
    ''' replacing whatever BorderLine held.
    ''' </summary>
    Public Property FocusChangeBorderLine() As Boolean
        Get
            Return BlnCls_FocusChangeBorderLine
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_FocusChangeBorderLine = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared Default, so indexing an instance directly, as in ctl(SyneLinIndex.Txt_Suu), reaches
    ''' this property. An alias name selects the same case as the slot it shares.
    ''' </summary>
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Dim Ctrl_Lbl As Label = Nothing
            Select Case IntVal_Index
            End Select
            Return Ctrl_Lbl

        End Get
        Set(ByVal value As Label)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Dim Ctrl_Tbx As TextBox = Nothing
            Select Case IntVal_Index
            End Select
            Return Ctrl_Tbx
        End Get
        Set(ByVal value As TextBox)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Dim Ctrl_Cbx As ComboBox = Nothing
            Select Case IntVal_Index
            End Select
            Return Ctrl_Cbx
        End Get
        Set(ByVal value As ComboBox)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Dim Ctrl_Btn As Button = Nothing
            Select Case IntVal_Index
            End Select
            Return Ctrl_Btn

        End Get
        Set(ByVal value As Button)
            Select Case IntVal_Index
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The border is drawn on ClientRectangle, so it lands on the control's edges whatever area
    ''' is being repainted.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try
            ' Reads the field rather than the property, so the frame follows whatever Enter or
            ' Leave last set.
            If BlnCls_BorderLine = True Then
                ' With Solid style this draws a one-pixel line of Cls_BorderColor along the edges
                ' of the rectangle.
                ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Cls_BorderColor, ButtonBorderStyle.Solid)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CYRIBEXInputLine_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Move
        Try
            If BlnCls_BorderLine = True Then
                ' Refresh invalidates and repaints synchronously, so the frame is drawn again
                ' right after the move. With the border off there is no frame to draw, so no
                ' repaint is forced.
                Me.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CYRIBEXInputLine_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        Try
            If BlnCls_FocusChangeBorderLine = True Then
                ' The flag must be set before Refresh, because Refresh runs Paint straight away
                ' and Paint reads the flag; in the other order the frame would only appear at some
                ' later repaint.
                BlnCls_BorderLine = True
                Me.Refresh()
            End If

            If BlnCls_FocusChaneGyoNoColor = True Then
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CYRIBEXInputLine_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        Try
            If BlnCls_FocusChangeBorderLine = True Then
                ' Cleared before Refresh so that the synchronous repaint draws the control without
                ' its frame; a True set earlier through BorderLine is lost here.
                BlnCls_BorderLine = False
                Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor = True Then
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
