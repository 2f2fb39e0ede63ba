' Shows a dialog for editing one customer group's calculation and print settings, and writes the
' edited values back into the same group item object. The caller sets SelectGroupItem and,
' optionally, InfoText before showing the dialog. On load, SetCtrl(True) fills the combo boxes and
' check boxes from the item's calculation/print info. On OK, SetCtrl(False) copies the control
' values back into that info, so after OK the caller reads the results through SelectGroupItem.
' Cancel closes the dialog without that copy.
Option Strict On
Option Explicit On

Public Class Dialog_CalcPrint
    ''' <summary>
    ''' The group item being edited; it holds a reference rather than a copy, so edits made on OK
    ''' land in the caller's object.
    ''' </summary>
    Dim Cls_GroupItem As CYRIBEXSystemTable.NSDCustomerGroupItem_Info = Nothing
    ''' <summary>
    ''' Optional message for Lbl_Info; an empty string keeps the default height and OK caption.
    ''' </summary>
    Dim StrCls_InfoText As String = ""

    ''' <summary>
    ''' Any exception from the click logic is swallowed, so a failure never escapes the event
    ''' handler.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' SetCtrl(False) runs before Close so the item already holds the edited values when ShowDialog
    ''' returns. Errors inside SetCtrl are caught there, so the dialog still returns OK even if the
    ''' save stops partway.
    ''' </summary>
    Private Sub OK_Button_Click_Sub()
        Try
            SetCtrl(False)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Cancel_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The save step is not called here. However, if the item had no calculation/print info, Load
    ''' may already have filled it with defaults.
    ''' </summary>
    Private Sub Cancel_Button_Click_Sub()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#Region "定義値"
    ''' <summary>
    ''' Must be set before the form loads, because SetCtrl(True) reads this object without a null
    ''' check; a Nothing here ends the load silently through the catch.
    ''' </summary>
    Public Property SelectGroupItem As CYRIBEXSystemTable.NSDCustomerGroupItem_Info
        Set(value As CYRIBEXSystemTable.NSDCustomerGroupItem_Info)
            Cls_GroupItem = value
        End Set
        Get
            Return Cls_GroupItem
        End Get
    End Property
    ''' <summary>
    ''' A non-empty value enlarges the form and relabels OK when the dialog loads.
    ''' </summary>
    Public Property InfoText As String
        Set(value As String)
            StrCls_InfoText = value
        End Set
        Get
            Return StrCls_InfoText
        End Get
    End Property
#End Region
    Private Sub Dialog_CalcPrint_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            '初期表示
            Call Init_PGControl(Me)

            ' Only a non-empty info text switches the form to its taller layout and renames the OK
            ' button.
            If StrCls_InfoText <> "" Then
                '情報が含まれている場合
                Me.Height = 477
                OK_Button.Text = "設定を保存"
            End If

            ' Fills the controls before the control state is captured and scaled below, so the
            ' captured state includes the loaded values and the new height.
            Call SetCtrl(True)

            'コントロールの状態をセット
            Using ControlState As New CYRIBEXClass.NSD_ControlStateInfo
                ' The display size rate is stored in shared program state, so other forms see the
                ' value computed here.
                ControlState.GetInitState(Me)
                '表示サイズを設定
                Call ControlState.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                '表示サイズの比率を設定
                SngPub_DispSizeRate = ControlState.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
            End Using
            '画面位置
            Using WinControl As New CYRIBEXClass.NSD_WindowsStartPosition
                '中央起動
                WinControl.SetPosition(Me, CYRIBEXClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' True loads the controls from the item's calculation/print info; any other value writes the
    ''' controls back into it. Every combo box follows one pattern: when its Bln_Check flag is
    ''' False, an extra final item is added, the label and combo are disabled, and that extra item
    ''' is selected.
    ''' </summary>
    Private Sub SetCtrl(ByVal BlnVal_Set As Boolean)
        Try
            Select Case BlnVal_Set
                Case True
                    ' Defaults are requested from the shared customer group table, based on the
                    ' customer style, before any field below is read.
                    If Cls_GroupItem.Cls_CalcPrintInfo Is Nothing Then
                        ClsPub_Table.MyCustomerGroupInfo.SetInitCalcPrintInfo(Cls_GroupItem.Int_CustomerStyle, Cls_GroupItem.Cls_CalcPrintInfo)
                    End If

                    With Cmb_Hasuu
                        .Items.Clear()
                        .Items.Add("切り捨て")
                        .Items.Add("四捨五入")
                        .Items.Add("切り上げ")
                        .Items.Add("入力&登録設定で設定")
                        ' Example: with Bln_CheckHasuu False there are five items, so the index 4
                        ' used further down exists; with it True there are only four items, and
                        ' the stored style selects one of them.
                        If Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckHasuu = False Then
                            .Items.Add("設定なし")
                        End If
                    End With
                    Lbl_Hasuu.Enabled = Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckHasuu
                    Cmb_Hasuu.Enabled = Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckHasuu
                    If Cmb_Hasuu.Enabled = True Then
                        ' The stored enum value is used directly as the item position, so its
                        ' values must line up with the order of the items added above.
                        Cmb_Hasuu.SelectedIndex = CInt(Cls_GroupItem.Cls_CalcPrintInfo.Int_HasuuStyle)
                    Else
                        ' Index 4 is the fifth item, which is present only because the flag is
                        ' False in this branch.
                        Cmb_Hasuu.SelectedIndex = 4
                    End If

                    With Cmb_TotalTeisei
                        .Items.Clear()
                        .Items.Add("訂正のみを集計")
                        .Items.Add("訂正数と数量を集計")
                        If Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckTotalTeisei = False Then
                            .Items.Add("訂正数なし")
                        End If
                    End With
                    Lbl_TotalTeisei.Enabled = Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckTotalTeisei
                    Cmb_TotalTeisei.Enabled = Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckTotalTeisei
                    If Cmb_TotalTeisei.Enabled = True Then
                        Cmb_TotalTeisei.SelectedIndex = CInt(Cls_GroupItem.Cls_CalcPrintInfo.Int_TotalTeiseiCalcStyle)
                    Else
                        ' Index 2 is the extra third item added when Bln_CheckTotalTeisei is
                        ' False.
                        Cmb_TotalTeisei.SelectedIndex = 2
                    End If


                    With Cmb_S_Suu
                        .Items.Clear()
                        .Items.Add("少数点以下の値が0は印刷しない")
                        .Items.Add("少数点以下の値が0のときも印刷する")
                        If Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckSuuDecimalPointZero = False Then
                            .Items.Add("少数点以下の値なし")
                        End If
                    End With
                    Lbl_S_Suu.Enabled = Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckSuuDecimalPointZero
                    Cmb_S_Suu.Enabled = Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckSuuDecimalPointZero
                    If Cmb_S_Suu.Enabled = True Then
                        Cmb_S_Suu.SelectedIndex = CInt(Cls_GroupItem.Cls_CalcPrintInfo.Int_CheckSuuDecimalPointZeroStyle)
                    Else
                        Cmb_S_Suu.SelectedIndex = 2
                    End If

                    With Cmb_Tanka
                        .Items.Clear()
                        .Items.Add("少数点以下の値が0は印刷しない")
                        .Items.Add("少数点以下の値が0のときも印刷する")
                        If Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckTankaDecimalPointZero = False Then
                            .Items.Add("少数点以下の値なし")
                        End If
                    End With
                    Lbl_Tanka.Enabled = Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckTankaDecimalPointZero
                    Cmb_Tanka.Enabled = Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckTankaDecimalPointZero
                    If Cmb_Tanka.Enabled = True Then
                        Cmb_Tanka.SelectedIndex = CInt(Cls_GroupItem.Cls_CalcPrintInfo.Int_CheckTankaDecimalPointZeroStyle)
                    Else
                        Cmb_Tanka.SelectedIndex = 2
                    End If

                    ' The decimal group box is disabled only when both the quantity and unit-price
                    ' combos are disabled.
                    If Cmb_S_Suu.Enabled = False Then
                        If Cmb_Tanka.Enabled = False Then
                            GB_SyouSuu.Enabled = False
                        End If
                    End If


                    Chk_OverFlow.Checked = Cls_GroupItem.Cls_CalcPrintInfo.Bln_OverFlow


                    ' A check box that is not allowed is forced to unchecked, so saving writes
                    ' False for that option.
                    If Cls_GroupItem.Cls_CalcPrintInfo.Bln_Check_AutoSettingTeiseiAri = True Then
                        Chk_AutoSettingTeiseiAri.Checked = Cls_GroupItem.Cls_CalcPrintInfo.Bln_AutoSettingTeiseiAri
                    Else
                        Chk_AutoSettingTeiseiAri.Checked = False
                        Chk_AutoSettingTeiseiAri.Enabled = False
                    End If

                    If Cls_GroupItem.Cls_CalcPrintInfo.Bln_Check_CheckTeiseiEqualSuu = True Then
                        Chk_CheckTeiseiEqualSuu.Checked = Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckTeiseiEqualSuu
                    Else
                        Chk_CheckTeiseiEqualSuu.Checked = False
                        Chk_CheckTeiseiEqualSuu.Enabled = False
                    End If

                    ' Only the Style_KashiInfo customer style changes the label and the first
                    ' combo item; the remaining items are shared by all styles.
                    Select Case Cls_GroupItem.Int_CustomerStyle
                        Case CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KashiInfo
                            Lbl_Setting_Money_Bikou.Text = "賞味期限と備考の優先順位"
                        Case Else
                            Lbl_Setting_Money_Bikou.Text = "訂正金額と備考の優先順位"
                    End Select
                    With Cmb_Setting_Money_Bikou
                        .Items.Clear()
                        Select Case Cls_GroupItem.Int_CustomerStyle
                            Case CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KashiInfo
                                .Items.Add("賞味期限優先")
                            Case Else
                                .Items.Add("金額優先")
                        End Select
                        .Items.Add("備考優先")
                        .Items.Add("両方をセット")
                        ' Index 3 is the fourth item, which is added only in this branch.
                        If Cls_GroupItem.Cls_CalcPrintInfo.Bln_Check_Setting_Money_Bikou = False Then
                            .Items.Add("指定なし")
                            .SelectedIndex = 3
                            Lbl_Setting_Money_Bikou.Enabled = False
                            .Enabled = False
                        Else
                            ' Here loading maps enum names to positions, but the save path below
                            ' casts the position straight back. The round trip holds only where
                            ' SETTING_MONEY and SETTING_BIKOU equal 0 and 1.
                            Select Case Cls_GroupItem.Cls_CalcPrintInfo.Int_Setting_Money_Bikou
                                Case CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                                    .SelectedIndex = 0
                                Case CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_BIKOU
                                    .SelectedIndex = 1
                                Case Else
                                    .SelectedIndex = 2
                            End Select

                        End If
                    End With


                    Lbl_Info.Text = StrCls_InfoText
                Case Else
                    ' Each selected index is cast back to its enum. A disabled combo therefore
                    ' saves the position of its extra final item (for example 4 for rounding), not
                    ' a value the user chose.
                    Cls_GroupItem.Cls_CalcPrintInfo.Int_HasuuStyle = CType(Cmb_Hasuu.SelectedIndex, CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle)
                    Cls_GroupItem.Cls_CalcPrintInfo.Int_TotalTeiseiCalcStyle = CType(Cmb_TotalTeisei.SelectedIndex, CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_TotalTeiseiStyle)
                    Cls_GroupItem.Cls_CalcPrintInfo.Int_CheckSuuDecimalPointZeroStyle = CType(Cmb_S_Suu.SelectedIndex, CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle)
                    Cls_GroupItem.Cls_CalcPrintInfo.Int_CheckTankaDecimalPointZeroStyle = CType(Cmb_Tanka.SelectedIndex, CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle)
                    Cls_GroupItem.Cls_CalcPrintInfo.Bln_OverFlow = Chk_OverFlow.Checked

                    Cls_GroupItem.Cls_CalcPrintInfo.Bln_AutoSettingTeiseiAri = Chk_AutoSettingTeiseiAri.Checked
                    Cls_GroupItem.Cls_CalcPrintInfo.Bln_CheckTeiseiEqualSuu = Chk_CheckTeiseiEqualSuu.Checked
                    Cls_GroupItem.Cls_CalcPrintInfo.Int_Setting_Money_Bikou = CType(Cmb_Setting_Money_Bikou.SelectedIndex, CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO)
                    ' When the cast position equals SETTING_UNKNOWN, SETTING_MONEY_AND_BIKOU is
                    ' stored instead, so that value never reaches the item from this dialog.
                    If Cls_GroupItem.Cls_CalcPrintInfo.Int_Setting_Money_Bikou = CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_UNKNOWN Then
                        Cls_GroupItem.Cls_CalcPrintInfo.Int_Setting_Money_Bikou = CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY_AND_BIKOU
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub
End Class
