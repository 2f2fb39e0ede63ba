' Wraps one editable detail row as a single control: a set of text boxes, a row-number label, and
' two buttons tied to the goods link number box. Callers reach boxes by passing SyneLinIndex
' values to Ctrl_Txt, and reach buttons by passing a button kind plus an index to Ctrl_Button.
' Enter and Leave drive the border flag that Paint reads, so the row can outline itself and
' recolor its number label while it holds focus. Clicks on the two buttons come back to the owner
' as row-level events whose sender is the row, so one handler can serve many rows.
Option Strict On
Option Explicit On

''' <summary>
''' One detail row of a slip entry screen. Its boxes are reached by SyneLinIndex through
''' Ctrl_Txt, its buttons through Ctrl_Button, and button clicks are raised again as row events.
''' </summary>
Public Class NSDD_Meisai_Turnaround

    '------------------------------------------------------------------------
    ' 定数定義
    '------------------------------------------------------------------------
    ' Control Index
    Public Enum SyneLinIndex
        ''' <summary>
        ''' Members are numbered in order from 0, so Txt_GyouNo is 1, Txt_Goods_LinkNo is 2 and
        ''' Txt_DataInputLastDay is 29. Inserting a member anywhere above shifts every later value,
        ''' which matters to any caller that stores or computes these numbers instead of using the
        ''' names.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_HinName
        Txt_Kikaku
        Txt_GoodsCode
        Txt_Color
        Txt_IriSuu
        Txt_Size
        Txt_CaseSuu
        Txt_Unit
        Txt_TeiseiSuu
        Txt_Suu
        Txt_Hikiai
        Txt_KBN
        Txt_GenkaTanka
        Txt_GenkaKin
        Txt_TeiseiGenkaKin
        Txt_BaikaTanka
        Txt_BaikaKin
        Txt_TeiseiBaikaKin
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
        ''' MaxIndex carries the value of the last box, 29, and is not a separate count. A member
        ''' appended after Txt_DataInputLastDay falls above it unless this line is changed to name
        ''' the new member.
        ''' </summary>
        MaxIndex = Txt_DataInputLastDay
        ' フォームで使われる項目名
        Ctrl_SyouhinCode = Txt_Goods_LinkNo
        Index_BaikaKin = Txt_BaikaKin
        Index_BaikaTanka = Txt_BaikaTanka
        Index_Bikou = Txt_Bikou
        Index_CaseInfo = Txt_CaseSuu
        Index_Color = Txt_Color
        Index_GenkaKin = Txt_GenkaKin
        Index_GenkaTanka = Txt_GenkaTanka
        Index_GoodsName = Txt_HinName
        Index_GyouNo = Txt_GyouNo
        Index_HeadBango = Txt_DAtamagaki_LinkNo
        Index_HikiateSuu = Txt_Hikiai
        ''' <summary>
        ''' Some aliases point at boxes with unlike Txt_ names, for example Index_KazeiCode at
        ''' Txt_TaxGenkaKin2 and Index_SousaKbun at Txt_Memo. Code using an alias reads and writes
        ''' exactly that box, so retargeting an alias moves the data it reaches.
        ''' </summary>
        Index_KazeiCode = Txt_TaxGenkaKin2
        Index_KbunCode = Txt_KBN
        Index_Kikaku = Txt_Kikaku
        Index_Size = Txt_Size
        Index_SouSuu = Txt_TaxBaikaKin2
        Index_SouUnit = Txt_TaxBaikaKin3
        Index_SousaKazeiCode = Txt_TaxBaikaKin1
        Index_SousaKbun = Txt_Memo
        Index_SousaKbunCode = Txt_TaxGenkaKin3
        Index_Suu = Txt_Suu
        Index_SyoriNo = Txt_DataInputLastDay
        Index_Syouhin = Txt_GoodsCode
        Index_SyouhinNo = Txt_Goods_LinkNo
        Index_Syouhinkbun = Txt_TaxGenkaKin1
        Index_TeiseiBaikaKin = Txt_TeiseiBaikaKin
        Index_TeiseiGenkaKin = Txt_TeiseiGenkaKin
        Index_TeiseiSuu = Txt_TeiseiSuu
        Index_UnitSuu = Txt_Unit
        Index_iriSuu = Txt_IriSuu
    End Enum
    Public Enum CYRIBEXMeisaiStyle
        Style_Normal = 0
    End Enum

    '------------------------------------------------------------------------
    ' イベント定義
    '------------------------------------------------------------------------
    ' Control Button Events
    Public Event Control_Help_ButtonClick As EventHandler
    Public Event Control_DayHelp_ButtonClick As EventHandler
    Public Event Control_Write_ButtonClick As EventHandler

    '------------------------------------------------------------------------
    ' 変数（内部）定義
    '------------------------------------------------------------------------
    Dim BlnCls_FocusChangeBorderLine As Boolean = False '枠線表示設定（外枠）

    ''' <summary>
    ''' Paint reads this flag. With FocusChangeBorderLine on, Enter and Leave overwrite it, so it
    ''' holds both the caller's setting and the focus state.
    ''' </summary>
    Dim BlnCls_BorderLine As Boolean = False            '枠線表示（内枠）
    Dim Cls_BorderColor As Color = Color.Black

    ''' <summary>
    ''' When set, Enter and Leave paint Lbl_GyouNo in the active or inactive color below. When
    ''' clear, the label keeps whatever GyoNoForColor last set.
    ''' </summary>
    Dim BlnCls_FocusChaneGyoNoColor As Boolean = False
    Dim Cls_ActivedGyoNoColor As Color = Color.Blue
    Dim Cls_DeactivedGyoNoColor As Color = Color.Black

    ''' <summary>
    ''' Both numbers are plain fields. This class never writes AtamagakiID into
    ''' Txt_DAtamagaki_LinkNo or GyoNo into Txt_GyouNo, so those boxes and these fields can hold
    ''' different values.
    ''' </summary>
    Dim IntCls_AtamagakiID As Integer = 0
    Dim IntCls_GyoNo As Integer = 0

    Dim IntCls_StyleNo As CYRIBEXMeisaiStyle = CYRIBEXMeisaiStyle.Style_Normal

    Dim IntCls_Btn_Click_Index As SyneLinIndex

    '------------------------------------------------------------------------
    ' プロパティ定義
    '------------------------------------------------------------------------

    ' Row UseStyle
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
    Public Property ActivedGyoNoColor() As Color
        Get
            Return Cls_ActivedGyoNoColor
        End Get
        Set(ByVal value As Color)
            Cls_ActivedGyoNoColor = value
        End Set
    End Property
    Public Property DeactivedGyoNoColor() As Color
        Get
            Return Cls_DeactivedGyoNoColor
        End Get
        Set(ByVal value As Color)
            Cls_DeactivedGyoNoColor = value
        End Set
    End Property
    ''' <summary>
    ''' Goes straight to the label's color with no field of its own. With FocusChaneGyoNoColor on,
    ''' the next Enter or Leave replaces a color set here.
    ''' </summary>
    Public Property GyoNoForColor() As Color
        Get
            Return Lbl_GyouNo.ForeColor
        End Get
        Set(ByVal value As Color)
            Lbl_GyouNo.ForeColor = value
        End Set
    End Property
    ''' <summary>
    ''' The setter also writes the number to Lbl_GyouNo as text, so 12 shows as "12". The getter
    ''' returns the stored integer, not the label text, so editing the label directly does not
    ''' change GyoNo.
    ''' </summary>
    Public Property GyoNo() As Integer
        Get
            Return IntCls_GyoNo
        End Get
        Set(ByVal value As Integer)
            IntCls_GyoNo = value
            Lbl_GyouNo.Text = CStr(IntCls_GyoNo)
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the flag, and the border appears or disappears at the next paint,
    ''' which Move, Enter and Leave trigger with Refresh. With FocusChangeBorderLine on, a value set
    ''' here lasts only until the next Enter or Leave: set True, enter and leave the row, and this
    ''' reads False.
    ''' </summary>
    Public Property BorderLine() As Boolean
        Get
            Return BlnCls_BorderLine
        End Get
        Set(ByVal value As Boolean)
            BlnCls_BorderLine = value
        End Set
    End Property
    Public Property BorderColor() As Color
        Get
            Return Cls_BorderColor
        End Get
        Set(ByVal value As Color)
            Cls_BorderColor = value
        End Set
    End Property


    ''' <summary>
    ''' When True, focus entering the row turns the border on and focus leaving turns it off, each
    ''' followed by an immediate repaint.
    ''' </summary>
    Public Property FocusChangeBorderLine() As Boolean
        Get
            Return BlnCls_FocusChangeBorderLine
        End Get
        Set(ByVal value As Boolean)
            BlnCls_FocusChangeBorderLine = value
        End Set
    End Property

    '------------------------------------------------------------------------
    ' Controls Property
    '------------------------------------------------------------------------
    'Lbl
    Default Public Property Ctrl_Label(ByVal IntVal_Index As SyneLinIndex) As Label
        Get
            ' This is the Default property, so row(index) written without a member name resolves
            ' here and not to Ctrl_Txt. A caller wanting a text box must name Ctrl_Txt.
            Dim Rtn As Label = Nothing
            Select Case IntVal_Index
            End Select
            Return Rtn
        End Get
        Set(ByVal value As Label)
            Select Case IntVal_Index
            End Select
        End Set
    End Property
    'Txt
    Public Property Ctrl_Txt(ByVal IntVal_Index As SyneLinIndex) As TextBox
        Get
            Dim Rtn As TextBox = Nothing
            ' Each Case returns the field currently held for that box, so a box swapped in through
            ' the setter is what later calls receive. A value outside 0 to 29, such as an integer
            ' cast to SyneLinIndex, matches no Case and returns Nothing, so callers should check
            ' the result before use.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_DAtamagaki_LinkNo : Rtn = Me.Txt_DAtamagaki_LinkNo
                Case SyneLinIndex.Txt_GyouNo : Rtn = Me.Txt_GyouNo
                Case SyneLinIndex.Txt_Goods_LinkNo : Rtn = Me.Txt_Goods_LinkNo
                Case SyneLinIndex.Txt_HinName : Rtn = Me.Txt_HinName
                Case SyneLinIndex.Txt_Kikaku : Rtn = Me.Txt_Kikaku
                Case SyneLinIndex.Txt_GoodsCode : Rtn = Me.Txt_GoodsCode
                Case SyneLinIndex.Txt_Color : Rtn = Me.Txt_Color
                Case SyneLinIndex.Txt_IriSuu : Rtn = Me.Txt_IriSuu
                Case SyneLinIndex.Txt_Size : Rtn = Me.Txt_Size
                Case SyneLinIndex.Txt_CaseSuu : Rtn = Me.Txt_CaseSuu
                Case SyneLinIndex.Txt_Unit : Rtn = Me.Txt_Unit
                Case SyneLinIndex.Txt_TeiseiSuu : Rtn = Me.Txt_TeiseiSuu
                Case SyneLinIndex.Txt_Suu : Rtn = Me.Txt_Suu
                Case SyneLinIndex.Txt_Hikiai : Rtn = Me.Txt_Hikiai
                Case SyneLinIndex.Txt_KBN : Rtn = Me.Txt_KBN
                Case SyneLinIndex.Txt_GenkaTanka : Rtn = Me.Txt_GenkaTanka
                Case SyneLinIndex.Txt_GenkaKin : Rtn = Me.Txt_GenkaKin
                Case SyneLinIndex.Txt_TeiseiGenkaKin : Rtn = Me.Txt_TeiseiGenkaKin
                Case SyneLinIndex.Txt_BaikaTanka : Rtn = Me.Txt_BaikaTanka
                Case SyneLinIndex.Txt_BaikaKin : Rtn = Me.Txt_BaikaKin
                Case SyneLinIndex.Txt_TeiseiBaikaKin : Rtn = Me.Txt_TeiseiBaikaKin
                Case SyneLinIndex.Txt_Bikou : Rtn = Me.Txt_Bikou

                Case SyneLinIndex.Txt_TaxGenkaKin1 : Rtn = Me.Txt_TaxGenkaKin1
                Case SyneLinIndex.Txt_TaxGenkaKin2 : Rtn = Me.Txt_TaxGenkaKin2
                Case SyneLinIndex.Txt_TaxGenkaKin3 : Rtn = Me.Txt_TaxGenkaKin3
                Case SyneLinIndex.Txt_TaxBaikaKin1 : Rtn = Me.Txt_TaxBaikaKin1
                Case SyneLinIndex.Txt_TaxBaikaKin2 : Rtn = Me.Txt_TaxBaikaKin2
                Case SyneLinIndex.Txt_TaxBaikaKin3 : Rtn = Me.Txt_TaxBaikaKin3

                Case SyneLinIndex.Txt_Memo : Rtn = Me.Txt_Memo
                Case SyneLinIndex.Txt_DataInputLastDay : Rtn = Me.Txt_DataInputLastDay
            End Select
            Return Rtn
        End Get
        Set(ByVal value As TextBox)
            ' Assigning changes only which TextBox the field refers to. This code neither adds the
            ' new box to Controls nor removes the old one, and an index with no Case is ignored
            ' without error.
            Select Case IntVal_Index
                Case SyneLinIndex.Txt_DAtamagaki_LinkNo : Me.Txt_DAtamagaki_LinkNo = value
                Case SyneLinIndex.Txt_GyouNo : Me.Txt_GyouNo = value
                Case SyneLinIndex.Txt_Goods_LinkNo : Me.Txt_Goods_LinkNo = value
                Case SyneLinIndex.Txt_HinName : Me.Txt_HinName = value
                Case SyneLinIndex.Txt_Kikaku : Me.Txt_Kikaku = value
                Case SyneLinIndex.Txt_GoodsCode : Me.Txt_GoodsCode = value
                Case SyneLinIndex.Txt_Color : Me.Txt_Color = value
                Case SyneLinIndex.Txt_IriSuu : Me.Txt_IriSuu = value
                Case SyneLinIndex.Txt_Size : Me.Txt_Size = value
                Case SyneLinIndex.Txt_CaseSuu : Me.Txt_CaseSuu = value
                Case SyneLinIndex.Txt_Unit : Me.Txt_Unit = value
                Case SyneLinIndex.Txt_TeiseiSuu : Me.Txt_TeiseiSuu = value
                Case SyneLinIndex.Txt_Suu : Me.Txt_Suu = value
                Case SyneLinIndex.Txt_Hikiai : Me.Txt_Hikiai = value
                Case SyneLinIndex.Txt_KBN : Me.Txt_KBN = value
                Case SyneLinIndex.Txt_GenkaTanka : Me.Txt_GenkaTanka = value
                Case SyneLinIndex.Txt_GenkaKin : Me.Txt_GenkaKin = value
                Case SyneLinIndex.Txt_TeiseiGenkaKin : Me.Txt_TeiseiGenkaKin = value
                Case SyneLinIndex.Txt_BaikaTanka : Me.Txt_BaikaTanka = value
                Case SyneLinIndex.Txt_BaikaKin : Me.Txt_BaikaKin = value
                Case SyneLinIndex.Txt_TeiseiBaikaKin : Me.Txt_TeiseiBaikaKin = value
                Case SyneLinIndex.Txt_Bikou : Me.Txt_Bikou = value

                Case SyneLinIndex.Txt_TaxGenkaKin1 : Me.Txt_TaxGenkaKin1 = value
                Case SyneLinIndex.Txt_TaxGenkaKin2 : Me.Txt_TaxGenkaKin2 = value
                Case SyneLinIndex.Txt_TaxGenkaKin3 : Me.Txt_TaxGenkaKin3 = value
                Case SyneLinIndex.Txt_TaxBaikaKin1 : Me.Txt_TaxBaikaKin1 = value
                Case SyneLinIndex.Txt_TaxBaikaKin2 : Me.Txt_TaxBaikaKin2 = value
                Case SyneLinIndex.Txt_TaxBaikaKin3 : Me.Txt_TaxBaikaKin3 = value

                Case SyneLinIndex.Txt_Memo : Me.Txt_Memo = value
                Case SyneLinIndex.Txt_DataInputLastDay : Me.Txt_DataInputLastDay = value
            End Select
        End Set
    End Property
    'cmb
    Public Property Ctrl_Cmb(ByVal IntVal_Index As SyneLinIndex) As ComboBox
        Get
            Dim Rtn As ComboBox = Nothing
            Select Case IntVal_Index
            End Select
            Return Rtn
        End Get
        Set(ByVal value As ComboBox)
            Select Case IntVal_Index
            End Select
        End Set
    End Property
    'Button
    Public Property Ctrl_Button(ByVal IntVal_ButtonKind As CYRIBEXButtonKind, ByVal IntVal_Index As SyneLinIndex) As Button
        Get
            Dim Rtn As Button = Nothing
            ' A button is found by kind first, then by box index. Only the goods link number box
            ' has buttons here, so Help or Write with Txt_Goods_LinkNo, or its aliases
            ' Ctrl_SyouhinCode and Index_SyouhinNo, yields a button, and every other pair returns
            ' Nothing.
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Goods_LinkNo : Rtn = Me.Btn_Help_Goods_LinkNo
                    End Select
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                    End Select

                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Goods_LinkNo : Rtn = Me.Btn_Write_Goods_LinkNo
                    End Select
            End Select
            Return Rtn
        End Get
        Set(ByVal value As Button)
            ' Both button fields appear in the Handles clause of Btn_Click, so assigning a new
            ' button here moves that Click wiring to it. The Is checks in Btn_Click then compare
            ' against the new button, so a replaced button keeps raising the row events.
            Select Case IntVal_ButtonKind
                Case CYRIBEXButtonKind.Button_Help
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Goods_LinkNo : Me.Btn_Help_Goods_LinkNo = value
                    End Select
                Case CYRIBEXButtonKind.Button_DayHelp
                    Select Case IntVal_Index
                    End Select
                Case CYRIBEXButtonKind.Button_Write
                    Select Case IntVal_Index
                        Case SyneLinIndex.Txt_Goods_LinkNo : Me.Btn_Write_Goods_LinkNo = value
                    End Select
            End Select
        End Set
    End Property


    '------------------------------------------------------------------------
    ' コントロール イベント
    '------------------------------------------------------------------------

    Private Sub CYRIBEXInputLine_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' BlnCls_BorderLine is read at paint time, so the border matches whichever of BorderLine,
        ' Enter or Leave set the flag before the latest repaint.
        Try
            ' Framework Border
            If BlnCls_BorderLine = True Then
                ' ClientRectangle is the whole control, so the border encloses the whole row even
                ' when only part of it is invalidated.
                ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, _
                                        Cls_BorderColor, ButtonBorderStyle.Solid)
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Refresh invalidates the row and its children and repaints them at once, so the border is
    ''' redrawn at the new position. With the border off, no repaint is forced.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Move(sender As Object, e As EventArgs) Handles Me.Move
        Try
            If BlnCls_BorderLine = True Then
                Me.Refresh()
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Enter fires when focus moves into the row or one of its child boxes from outside the row,
    ''' not on moves between boxes of the same row. As a result, the border and label color change
    ''' once per visit to the row.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        Try
            ' The flag must be set before Refresh, because Refresh paints immediately and Paint
            ' reads the flag. In the reverse order, the border would show one focus change late.
            If BlnCls_FocusChangeBorderLine = True Then
                BlnCls_BorderLine = True
                Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor = True Then
                Lbl_GyouNo.ForeColor = Cls_ActivedGyoNoColor
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors Enter: the border flag is cleared and the label takes DeactivedGyoNoColor. After
    ''' focus leaves, the row looks as if BorderLine were False, whatever its earlier setting.
    ''' </summary>
    Private Sub CYRIBEXInputLine_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        Try
            If BlnCls_FocusChangeBorderLine = True Then
                BlnCls_BorderLine = False
                Me.Refresh()
            End If
            If BlnCls_FocusChaneGyoNoColor = True Then
                Lbl_GyouNo.ForeColor = Cls_DeactivedGyoNoColor
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Both buttons share this handler. The row, not the button, is passed as sender, so a form
    ''' subscribed to many rows learns from sender which row was clicked and can read its
    ''' AtamagakiID or GyoNo. The EventArgs e is passed through unchanged.
    ''' </summary>
    Private Sub Btn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Help_Goods_LinkNo.Click, _
                                                                               Btn_Write_Goods_LinkNo.Click
        Try
            ' Help is checked first, and each click raises exactly one row event, Help or Write,
            ' matching the button field that sent it.
            If sender Is Btn_Help_Goods_LinkNo Then
                RaiseEvent Control_Help_ButtonClick(Me, e)
            ElseIf sender Is Btn_Write_Goods_LinkNo Then
                RaiseEvent Control_Write_ButtonClick(Me, e)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
