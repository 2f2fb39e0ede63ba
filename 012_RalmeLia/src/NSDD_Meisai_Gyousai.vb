''' <summary>
''' Provides an input line with indexed field slots, stored row settings and a border that can
''' follow keyboard focus. SyneLinIndex numbers the slots 0 to 19, and the Ctrl_ properties take
''' those values. The Paint handler draws the border only while BorderLine is set. Enter and Leave
''' switch that flag when FocusChangeBorderLine is set, and Move, Enter and Leave call Refresh so
''' the border is redrawn at once. GyoNo, AtamagakiID, StyleNo and the border and GyoNo color
''' properties keep their values in private fields.
''' </summary>
Public Class NSDD_Meisai_Gyousai

#Region "Property Enum"

    ''' <summary>
    ''' Style_Normal is the only member, with value 0, and is also the initial value of
    ''' IntCls_StyleNo.
    ''' </summary>
    Public Enum CYRIBEXMeisaiStyle As Integer
        ' 閲覧・修正
        Style_Normal
    End Enum

    ''' <summary>
    ''' Implicit values run 0 to 19, so Txt_DataInputLastDay and MaxIndex are both 19 and
    ''' Ctrl_HinmokuMei equals Txt_Goods_LinkNo, 2; a member inserted before MaxIndex would push
    ''' Txt_DataInputLastDay to 20 while MaxIndex stays 19.
    ''' </summary>
    Public Enum SyneLinIndex As Integer

        ' ポイント：行数　（※）
        ' ※印は当システムにて自動採番される項目であり，ユーザー側にて設定するものではないため
        ' 　データ破壊ツール等で設定いただきましても，無視されます。

        ' 枝番号リンク　　※
        Txt_DAtamagaki_LinkNo         '  0
        ' 行数　　        ※
        Txt_GyouNo                    '  1
        ' 商品リンクナンバー
        Txt_Goods_LinkNo              '  2
        ' 品名
        Txt_HinName                   '  3
        ' 　入数
        Txt_IriSuu                    '  4
        ' 　ケース数
        Txt_CaseSuu                   '  5
        ' 　数量(I + (C * N))　　（※）
        Txt_Suu                       '  6
        ' 納品数
        Txt_NouhinSuu                 '  7
        ' 残り
        Txt_Hikiai                    '  8
        ' 単価
        Txt_Tanka                     '  9
        ' 金額　　　　　　　　　　（※）
        Txt_Kin                       ' 10
        ' 備考
        Txt_Bikou                     ' 11
        ' 原価消費税額（内消費税）
        Txt_TaxGenkaKin1              ' 12
        ' 原価消費税額（外消費税）
        Txt_TaxGenkaKin2              ' 13
        ' 原価消費税額（非課税）
        Txt_TaxGenkaKin3              ' 14
        ' 売価消費税額（内消費税）
        Txt_TaxBaikaKin1              ' 15
        ' 売価消費税額（外消費税）
        Txt_TaxBaikaKin2              ' 16
        ' 売価消費税額（非課税）
        Txt_TaxBaikaKin3              ' 17
        ' メモ
        Txt_Memo                      ' 18
        ' データ入力の最終日付
        Txt_DataInputLastDay          ' 19
        ' 最大数 19番目
        MaxIndex = 19                 ' 19

        ' フォームで使われる項目名
        Ctrl_HinmokuMei = Txt_Goods_LinkNo
    End Enum

#End Region

#Region "Property Statement"

    ' 印刷されているイベント
    Public Event Control_Help_ButtonClick As EventHandler
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler

    ' バインドされているボタンのインデックス
    Private IntCls_Btn_Click_Index As SyneLinIndex

#End Region

#Region "Property Property"

    ''' <summary>
    ''' When True, Enter sets BorderLine and Leave clears it, so BorderLine then tracks focus and a
    ''' value set through the BorderLine property is overwritten at the next focus change.
    ''' </summary>
    Private BlnCls_FocusChangeBorderLine As Boolean = False
    Private BlnCls_BorderLine As Boolean = False
    Private Cls_BorderColor As Color = Color.Black

    Private BlnCls_FocusChaneGyoNoColor As Boolean = False
    ' 通常時の色
    Private Cls_ActivedGyoNoColor As Color = Color.Blue
    ' 非通常時の色
    Private Cls_DeactivedGyoNoColor As Color = Color.Black

    ' 枝番号
    Private IntCls_AtamagakiID As Integer = 0
    ' 行番号
    Private IntCls_GyoNo As Integer = 0
    'フォームタイプ
    Private IntCls_StyleNo As CYRIBEXMeisaiStyle = CYRIBEXMeisaiStyle.Style_Normal

#End Region

#Region "Property Procedure"

    ''' <summary>
    ''' The setter does not validate, and a Visual Basic enum variable accepts any Integer, so
    ''' values other than Style_Normal can be stored.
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

    Public Property GyoNo() As Integer
        Get
            Return IntCls_GyoNo
        End Get
        Set(ByVal Value As Integer)
            IntCls_GyoNo = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the flag and does not call Refresh, so the border appears or
    ''' disappears at the next repaint of the control; BorderColor behaves the same way.
    ''' </summary>
    Public Property BorderLine() As Boolean
        Get
            Return BlnCls_BorderLine
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_BorderLine = Value
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return Cls_BorderColor
        End Get
        Set(ByVal Value As Color)
            Cls_BorderColor = Value
        End Set
    End Property

    Public Property FocusChangeBorderLine() As Boolean
        Get
            Return BlnCls_FocusChangeBorderLine
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_FocusChangeBorderLine = Value
        End Set
    End Property

    ''' <summary>
    ''' Default makes this the class indexer, so an instance can be written as
    ''' obj(SyneLinIndex.Txt_Kin).
    ''' </summary>
    Default Public Shadows Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            Return Nothing

        End Get
        Set(ByVal value As Label)

        End Set
    End Property

    Public Shadows Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Return Nothing
        End Get
        Set(ByVal value As TextBox)
        End Set
    End Property

    Public Shadows Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Return Nothing

        End Get
        Set(ByVal value As ComboBox)

        End Set
    End Property

    Public Shadows Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Return Nothing
        End Get
        Set(ByVal value As Button)
        End Set
    End Property

#End Region

#Region "Control Statement"

#End Region

#Region "Control Procedure"

    ''' <summary>
    ''' It runs on each repaint, and when BorderLine is False nothing is drawn here. Any exception
    ''' from drawing is swallowed, so a paint failure leaves the border off instead of propagating.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Try

            If BlnCls_BorderLine = True Then

                ' The border follows the full client area, not the clip rectangle. The Move, Enter
                ' and Leave handlers call Refresh to repaint the whole control.
                ' This draws a one-pixel solid line along the edges of the rectangle.
                ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Cls_BorderColor, ButtonBorderStyle.Solid)

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' A move with the border shown forces an immediate full repaint so the border is drawn again;
    ''' with BorderLine False nothing is done.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move

        Try

            If BlnCls_BorderLine = True Then

                Me.Refresh()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The flag is set before Refresh so the Paint handler, which Refresh runs synchronously,
    ''' already sees True. For example, with FocusChangeBorderLine True and BorderLine False,
    ''' tabbing into the control turns BorderLine True and draws the border.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter

        Try

            If BlnCls_FocusChangeBorderLine = True Then

                BlnCls_BorderLine = True

                Me.Refresh()

            End If

            If BlnCls_FocusChaneGyoNoColor = True Then
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clearing the flag before Refresh makes the repaint erase the border, even if BorderLine was
    ''' True before the control first got focus.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave

        Try

            If BlnCls_FocusChangeBorderLine = True Then

                BlnCls_BorderLine = False

                Me.Refresh()

            End If

            If BlnCls_FocusChaneGyoNoColor = True Then
            End If

        Catch ex As Exception

        End Try

    End Sub


#End Region

#Region "Event Procedure"

    ''' <summary>
    ''' It has no Handles clause, so it runs only when attached to a button with AddHandler.
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

        Catch ex As Exception

        End Try

    End Sub

#End Region

End Class
