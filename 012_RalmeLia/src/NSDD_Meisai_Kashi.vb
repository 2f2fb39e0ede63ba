''' <summary>
''' A control carrying a heading ID, a line number and a style value, with an optional solid frame
''' that can follow input focus. Its border flag is shared: BorderLine writes it, Paint draws the
''' frame only while it is True, Move forces a repaint while it is True, and Enter and Leave set and
''' clear it when FocusChangeBorderLine is on. Property setters store their values without
''' repainting, so changes show at the next paint. SyneLinIndex numbers 41 field slots, and many
''' form-level names are declared as aliases that reuse those slot numbers instead of adding slots.
''' </summary>
Public Class NSDD_Meisai_Kashi

#Region "ヘルプボタンイベント処理"

    Public Event Control_Help_ButtonClick As EventHandler
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler

#End Region

    ''' <summary>
    ''' The only style value is 0, which is also what StyleNo starts at.
    ''' </summary>
    Public Enum CYRIBEXMeisaiStyle
        Style_Normal = 0
    End Enum
    ''' <summary>
    ''' Numbering runs from 0 in declaration order, and blank lines do not affect it:
    ''' Txt_OrosiNewDay is 3, Txt_BaikaTanka is 16, Txt_SyoumiDay is 18 and Txt_Goods_CaseContents
    ''' is 40.
    ''' </summary>
    Public Enum SyneLinIndex
        Txt_DAtamagaki_LinkNo = 0
        Txt_GyouNo
        Txt_Goods_LinkNo

        Txt_OrosiNewDay
        Txt_HinName

        Txt_CommonCode      'シリンダーロット　必須項目（高感度センサー：機能　汎用 着脱カプラ(M3)　他　同じ商品に同じ値を入れます。）
        Txt_Contents1       '荷姿名１  
        Txt_Contents2       '荷姿名２  

        Txt_NiawaseCaseSuu    '荷姿合計数　ケース数
        Txt_CaseSuu
        Txt_NiawaseBallSuu    '荷姿合計数　バール数
        Txt_BallSuu
        Txt_BaraSuu
        Txt_Hikiai
        Txt_NoTaxTanka
        Txt_NoTaxKin

        Txt_BaikaTanka
        Txt_BaikaKin
        Txt_SyoumiDay '賞味期限
        Txt_Bikou
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay

        Txt_Goods_Case_Tanka
        Txt_Goods_Case_Irisuu1
        Txt_Goods_Case_Irisuu2
        Txt_Goods_Bool_Tanka
        Txt_Goods_Bool_Irisuu1
        Txt_Goods_Bool_Irisuu2

        Txt_Goods_Bara_Tanka  '数量単位
        Txt_Goods_Bara_Irisuu  '数量単位

        Txt_Goods_Case_GenkaTanka
        Txt_Goods_Bool_GenkaTanka
        Txt_Goods_Bara_GenkaTanka '数量単位

        Txt_Goods_BoolContents
        Txt_Goods_CaseContents

        ''' <summary>
        ''' A literal equal to the last slot, Txt_Goods_CaseContents, so there are 41 slots, 0
        ''' through 40. Adding or inserting a slot means raising this by hand, or it stops naming
        ''' the last slot.
        ''' </summary>
        MaxIndex = 40

        ' フォームで使われる項目名
        Ctrl_HinmokuMei = Txt_Goods_LinkNo
        ''' <summary>
        ''' Form names borrow existing slots, so two names can reach one field: Txt_Kin and
        ''' Txt_NoTaxKin are both 15, and Txt_MeisaiInsertNo and Txt_GyouNo are both 1.
        ''' Enum.ToString on a shared value may return either name.
        ''' </summary>
        Txt_Bukacode = Txt_TaxBaikaKin1
        Txt_GoodsNo = Txt_Goods_LinkNo
        Txt_GyouNo2 = Txt_Goods_BoolContents
        ''' <summary>
        ''' Each alias is defined by name, so it moves with its target if the numbering shifts.
        ''' Txt_HendouTanka is 34 now, and it will always equal Txt_Goods_Bara_Tanka whatever number
        ''' that becomes.
        ''' </summary>
        Txt_HendouTanka = Txt_Goods_Bara_Tanka
        Txt_HinKubunCode = Txt_TaxBaikaKin3
        Txt_HinSyubetu = Txt_TaxBaikaKin2
        Txt_HonbuCode = Txt_Goods_Case_Irisuu2
        Txt_HonbuName = Txt_Goods_Case_Irisuu1
        Txt_HonbuTenCode = Txt_Goods_Bool_Irisuu1
        Txt_HonbuTenName = Txt_Goods_Bool_Tanka
        Txt_HosyouKin = Txt_Goods_Case_GenkaTanka
        Txt_Kashi_NewDay = Txt_OrosiNewDay
        Txt_Kin = Txt_NoTaxKin
        Txt_MeisaiInsertNo = Txt_GyouNo
        Txt_MeisaiNo = Txt_Goods_Bool_GenkaTanka
        Txt_NiawaseCaseSuu1 = Txt_Goods_CaseContents
        Txt_SireCode = Txt_Goods_Bara_GenkaTanka
        Txt_SyainCode = Txt_TaxGenkaKin2
        Txt_SyainName = Txt_TaxGenkaKin1
        Txt_SyouMi_Hizuke = Txt_SyoumiDay
        Txt_Tanka = Txt_NoTaxTanka
        Txt_Tantousya = Txt_TaxGenkaKin3
        Txt_TokubaiCode2 = Txt_DataInputLastDay
        Txt_TokubaiCode3 = Txt_Goods_Case_Tanka
        Txt_TokubaiName = Txt_Memo
        Txt_TuujyouKakeritu = Txt_Goods_Bool_Irisuu2
        Txt_Tyumon_Rennban = Txt_Goods_Bara_Irisuu
    End Enum

    ''' <summary>
    ''' One flag pair drives the frame: when this is True, Enter and Leave overwrite
    ''' BlnCls_BorderLine, which is the value Paint and Move test.
    ''' </summary>
    Private BlnCls_FocusChangeBorderLine As Boolean = False
    Private BlnCls_BorderLine As Boolean = False
    ''' <summary>
    ''' Color drawn by Paint; it stays Black until BorderColor is changed.
    ''' </summary>
    Private Cls_BorderColor As Color = Color.Black

    Private BlnCls_FocusChaneGyoNoColor As Boolean = False
    ''' <summary>
    ''' Blue and Black until the ActivedGyoNoColor and DeactivedGyoNoColor properties assign other
    ''' colors.
    ''' </summary>
    Private Cls_ActivedGyoNoColor As Color = Color.Blue
    Private Cls_DeactivedGyoNoColor As Color = Color.Black

    ''' <summary>
    ''' Both start at 0 and accept any Integer through AtamagakiID and GyoNo, since the setters
    ''' store values without checking them.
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
    ''' Storing the flag does not repaint, so the frame appears or disappears only at the next
    ''' paint. If FocusChangeBorderLine is True, focus changes overwrite this value: entering sets
    ''' it True and leaving sets it False.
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
    ''' The new color is used at the next paint; nothing here forces one.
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
    ''' Hands control of the border flag to focus, so Enter shows the frame and Leave hides it
    ''' regardless of BorderLine.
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
    ''' As the Default property, it can be reached with instance indexing, such as
    ''' ctl(SyneLinIndex.Txt_Tanka). Aliases land on the same case as the slot they share, so
    ''' Txt_Tanka and Txt_NoTaxTanka (14) select one field.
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
    ''' The border is drawn around the control's client area, so it lands on the control's edges
    ''' even when only part of the control is repainted.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try
            ' Tests the field that Enter and Leave write, so the drawn frame always reflects the
            ' last focus change or BorderLine assignment.
            If BlnCls_BorderLine = True Then
                ' A Solid border of the default one-pixel width drawn in Cls_BorderColor along the
                ' rectangle's edges.
                ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Cls_BorderColor, ButtonBorderStyle.Solid)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CYRIBEXInputLine_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Move
        Try
            If BlnCls_BorderLine = True Then
                ' Refresh repaints synchronously, so after a move the frame is redrawn at once.
                ' When the border is off, there is nothing extra to draw and no forced repaint.
                Me.Refresh()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CYRIBEXInputLine_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        Try
            If BlnCls_FocusChangeBorderLine = True Then
                ' Set before Refresh because the repaint runs immediately and Paint reads this
                ' flag; swapping the two lines would leave the frame undrawn until a later paint.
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
                ' Cleared before the synchronous repaint so the frame is removed at once; any True
                ' value set earlier through BorderLine does not survive leaving.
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
