' Pushes values into slip controls, runs help-list searches and takes back their results, and
' computes header tax totals from the slip lines. A help-list OK either reloads the form from the
' returned search keys (Btn_HelpList_Click_Sub) or, through HelpListResultEvent, fills controls
' from the picked record via the shared Cls_InpuCommon and then replays TextBox_LostFocus_Sub on
' the calling box. Calc_Tax takes the slip kind selected in Cmb_DenpyouKind and picks rates from
' customer info or the dated tax table. It then sums line amounts per rate code, rounds with
' GetTaxHasuuCheckValue and writes the header boxes. Init_Calc_HeaderInfo must size
' Cls_HeaderClacInfo before the two Init_Calc_Set methods fill it by style. Every method catches
' and discards its exceptions, so a failure can leave controls partly updated with no notice.
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets the control at IntVal_ChangeNo in ClsRef_DInfo.Cls_CtrlList from a string. Controls of
    ''' any other type are left untouched, and any exception is discarded, so the caller gets no
    ''' sign that nothing changed.
    ''' </summary>
    Private Sub ChangeCtrlConditions(ByRef ClsRef_DInfo As NSD_PG_Text_DenpyoInfo, _
                                     ByVal IntVal_ChangeNo As Integer, _
                                     ByVal StrVal_ChangeValue As String)
        Try

            Dim Cls_ObjectCtrl As Object

            Cls_ObjectCtrl = ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo)

            If TypeOf Cls_ObjectCtrl Is CYRIBEXTextBox Then

                Dim Cls_SetTextBox As CYRIBEXTextBox

                Cls_SetTextBox = DirectCast(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), CYRIBEXTextBox)

                Cls_SetTextBox.SetTextBox.Text = StrVal_ChangeValue

                ' Assigning Text alone would skip the work done when the user leaves the box, so
                ' the lost-focus routine is replayed to make code-set text act like typed text.
                Call TextBox_LostFocus_Sub(Cls_SetTextBox)

            ElseIf TypeOf Cls_ObjectCtrl Is CYRIBEXCheckBox Then

                Dim Cls_CalcInfo As New CYRIBEXClass.NSD_CalcInfo

                Dim Cls_SetCheckBox As CYRIBEXCheckBox

                Cls_SetCheckBox = DirectCast(ClsRef_DInfo.Cls_CtrlList(IntVal_ChangeNo), CYRIBEXCheckBox)

                ' The string is turned into a Boolean by CBoolean on a fresh NSD_CalcInfo. Unlike
                ' the text-box branch, no follow-up handler runs after the check state changes.
                Cls_SetCheckBox.SetCheckBox.Checked = Cls_CalcInfo.CBoolean(StrVal_ChangeValue)

            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' ヘルプ一覧の検索一覧を開く（各コントロールから呼び出し）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_HelpList_Click_Sub(Optional ByRef BlnRef_SelectData As Boolean = False)

        ' BlnRef_SelectData becomes True only when the dialog returns OK. On cancel or on an
        ' exception it keeps whatever the caller passed in.
        Try

            ' The Using block disposes the dialog on every exit path, including an exception after
            ' ShowDialog, so the SearchKeyList it returns is copied before the block ends.
            Using ClsLocal_Help As New SFrm_HelpList

                With ClsLocal_Help

                    'タイトル
                    .Title = StrCls_MyTableListName & "一覧"

                    'ファイル情報
                    .FileInfo = Cls_FileInfo

                    '検索番号
                    .SearchInfoNo = IntCls_SearchInfoNo

                    '検索に利用する項目か確認するための金額・消費税・消費税対象額の確認は、行わない
                    .UseKind = False

                    '文字のフォントサイズを設定
                    .FontSizeRate = SngCls_FontRate

                    '伝票種別による選択を許可する
                    .DataStyleFieldName = StrPub_Field_Name_DenpyouKind

                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                        ' Both skip flags are raised only for the duration of the form reset.
                        ' Finally lowers them even if Btn_New_Click_Sub throws, because a flag
                        ' left True would keep suppressing that processing for later events.
                        BlnCls_Skip_Msg_NUD_DispData_ValueChanged = True

                        'OKなら検索キーを取得する
                        BlnCls_Skip_CheckNewDataUseReadData = True

                        Try

                            ' The form is cleared with both arguments False before the new search
                            ' result is loaded, so nothing from the previously shown record
                            ' remains.
                            Btn_New_Click_Sub(False, False)

                        Catch ex As Exception

                        Finally

                            BlnCls_Skip_CheckNewDataUseReadData = False

                            BlnCls_Skip_Msg_NUD_DispData_ValueChanged = False

                        End Try

                        ' Array.Clone makes a new array holding the same key elements, so the list
                        ' stays usable after the dialog is disposed.
                        Cls_SearchKeyList = DirectCast(.SearchKeyList.Clone, CYRIBEXDataFile.NSD_DATA_SearchKeyInfo())

                        With NUD_DispData

                            'データの総数を設定する
                            Call SetLbl_MaxDataCount(Cls_SearchKeyList.Length)

                            ' A NumericUpDown raises ValueChanged only when its value actually
                            ' changes. When it already shows 1, the first record is therefore
                            ' displayed directly; otherwise assigning 1 raises the event.
                            If .Value = 1 Then

                                Call Disp_SearchData(CYRIBEXClass.NSD_PG_SearchDataNoStyle.Data_First, 0, -1)

                            Else

                                .Value = 1

                            End If

                            ' Focus goes to the slip-number box only when the search returned
                            ' exactly one record.
                            If Cls_SearchKeyList IsNot Nothing AndAlso
                                Cls_SearchKeyList.Length = 1 AndAlso
                                Cls_TextBox_JDenpyouNo IsNot Nothing Then

                                Cls_TextBox_JDenpyouNo.Focus()

                            End If

                        End With

                        BlnRef_SelectData = True

                    End If

                End With

            End Using

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' When sender's dialog form carries a month calendar in its Tag, that dialog is disposed and
    ''' replaced with a fresh Dialog_Calender, so the next open starts from a new calendar. Other
    ''' Tag types are left alone. A sender that is not a CYRIBEXTextBox makes CType throw, and the
    ''' exception is discarded.
    ''' </summary>
    Private Sub SubFormClose(ByVal sender As Object)

        Try

            With CType(sender, CYRIBEXTextBox)

                If .SetDialogForm IsNot Nothing Then

                    If .SetDialogForm.Tag IsNot Nothing Then

                        If TypeOf .SetDialogForm.Tag Is SyneLin.CYRIBEXCalendar.CYRIBEXMonthCalendar Then
                            Call Dispose_SubForm(CType(sender, CYRIBEXTextBox))

                            .SetDialogForm = New SyneLin.Dialog_Calender
                            ' The new dialog's own Month_Calender is stored as the Tag, which
                            ' keeps the form in the shape the Tag check above and Dispose_SubForm
                            ' look for.
                            .SetDialogForm.Tag = DirectCast(.SetDialogForm, SyneLin.Dialog_Calender).Month_Calender

                        End If

                    End If

                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Disposes the text box's dialog form and sets the property to Nothing, so the IsNot Nothing
    ''' checks in SubFormClose find no form afterwards.
    ''' </summary>
    Private Sub Dispose_SubForm(ByRef ClsRef_TextBox As CYRIBEXTextBox)
        Try
            With ClsRef_TextBox

                If .SetDialogForm IsNot Nothing Then

                    If .SetDialogForm.Tag IsNot Nothing AndAlso _
                    TypeOf ClsRef_TextBox.SetDialogForm.Tag Is SyneLin.CYRIBEXCalendar.CYRIBEXMonthCalendar Then

                        ' A month calendar held in the Tag is disposed separately and the Tag
                        ' cleared before the form is disposed. A Tag of any other type is left in
                        ' place and disposed of by nobody here.
                        With DirectCast(.SetDialogForm.Tag, SyneLin.CYRIBEXCalendar.CYRIBEXMonthCalendar)
                            .Dispose()
                        End With
                        .SetDialogForm.Tag = Nothing

                    End If

                    .SetDialogForm.Dispose()
                    .SetDialogForm = Nothing

                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Handles a help list's result. On OK, a pick from the Cls_HelpList(Tbl_OtodokeInfo) instance
    ''' fills delivery controls from the first key's record number. Any other help list routes the
    ''' pick through Cls_InpuCommon.SetData_AnyCtrl and then replays lost-focus on the calling box.
    ''' On Cancel nothing is filled.
    ''' </summary>
    Private Sub HelpListResultEvent(ByVal sender As Object, ByVal e As SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE)

        Try

            Select Case e

                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_OK

                    Dim TableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_ServerKanri
                    Dim StyleIndex As Integer = 0
                    Dim SourceRecodeNo As Long = 0
                    Dim SourceIndexNo As Integer = 0
                    Dim MainTableNo As Integer = -1

                    '得意先業務用送り先一覧からの戻り
                    With DirectCast(sender, SFrm_HelpList)

                        ' Object.Equals compares the sender with the stored dialog instance by
                        ' reference, so only that exact help-list object takes this branch.
                        If Object.Equals(sender, Cls_HelpList(NSDSystemTable.TableNo.Tbl_OtodokeInfo)) Then

                            '得意先業務用送り先一覧の場合

                            Call SetControl_CustomerInfo_Gyousai_Otodokesaki(.SearchKeyList(0).Int64_RecodeNo)

                        Else

                            ' Cls_InpuCommon.MainTableNo is decided by precedence, with later
                            ' sources overwriting earlier ones: SourceTableNo first, then
                            ' LinkSourceTableNo unless it is -1, then CallSourceMainTableNo unless
                            ' it is -1.
                            TableNo = CType(.SourceTableNo, CYRIBEXSystemTable.TableNo)
                            'CYRIBEXInputCommonクラスのインスタンスに値を設定
                            Cls_InpuCommon.MainTableNo = TableNo
                            'ヘルプ一覧の場合
                            If .LinkSourceTableNo <> -1 Then
                                'ヘルプ一覧のリンク元呼び出し元テーブル番号が取得できていれば、これをメインテーブル番号として設定する
                                Cls_InpuCommon.MainTableNo = CType(.LinkSourceTableNo, CYRIBEXSystemTable.TableNo)
                            End If
                            '選択された情報の主テーブルのレコード番号
                            SourceRecodeNo = .SearchKeyList(0).Int64_RecodeNo

                            'インデックス番号
                            SourceIndexNo = CType(.Caller, CYRIBEXTextBox).IndexNo

                            'ヘルプ一覧を呼び出したテキストボックスのスタイル番号
                            StyleIndex = CType(.Caller, CYRIBEXTextBox).StyleNo
                            ' A caller box with no style reports -1, which is mapped to style 0
                            ' before the value goes to SetData_AnyCtrl.
                            If StyleIndex = -1 Then
                                StyleIndex = 0
                            End If

                            'テキスト情報クラスのアドレス
                            Cls_InpuCommon.OneDenpyouCtrlInfo = DirectCast(CType(.Caller, CYRIBEXTextBox).ParentInfo, CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

                            ' StdIndex is set only when the caller box has TableInfo. Otherwise
                            ' Cls_InpuCommon keeps whatever StdIndex an earlier pick left there.
                            If CType(.Caller, CYRIBEXTextBox).TableInfo IsNot Nothing Then

                                Dim Cls_PG_Info As CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo
                                Cls_PG_Info = CType(CType(.Caller, CYRIBEXTextBox).TableInfo, CYRIBEX_PG_CtrlInfo.NSD_PG_TableInfo)
                                'テーブルインデックスの設定
                                Cls_InpuCommon.StdIndex = Cls_PG_Info.StdIndex

                            End If

                            ' The raw CallSourceMainTableNo, which may be -1, is what
                            ' SetData_AnyCtrl receives as its last argument. The TableNo argument
                            ' stays the dialog's SourceTableNo whatever MainTableNo became.
                            MainTableNo = .CallSourceMainTableNo
                            If .CallSourceMainTableNo <> -1 Then
                                Cls_InpuCommon.MainTableNo = CType(MainTableNo, CYRIBEXSystemTable.TableNo)
                            End If

                            'ヘルプ一覧から取得した情報からコントロールへ設定
                            Call Cls_InpuCommon.SetData_AnyCtrl(SourceRecodeNo, _
                                                                CType(TableNo, Integer), _
                                                                StyleIndex, SourceIndexNo, _
                                                                MainTableNo)
                            ' The picked record fills the slip (goods line, customer) as a typed
                            ' number does when its box is left.
                            CType(.Caller, CYRIBEXTextBox).GotLostTextChange = True
                            Call TextBox_LostFocus_Sub(.Caller)

                        End If

                    End With

                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_Cancel
                    '何もしない

            End Select

            ' Clearing Caller after both OK and Cancel drops the reference to the calling box. An
            ' exception inside the OK branch jumps past this line, so Caller is then left set.
            DirectCast(sender, SFrm_HelpList).Caller = Nothing

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sizes Cls_HeaderClacInfo to IntVal_MaxIndex + 1 slots and gives each slot a new
    ''' NSD_DenpyouCalcInfo. For example, 2 gives slots 0, 1 and 2. This must run before the two
    ''' setters below, which index the array by style.
    ''' </summary>
    Private Sub Init_Calc_HeaderInfo(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_MaxIndex As Integer)

        Try

            ReDim ClsRef_DKind.Cls_HeaderClacInfo(IntVal_MaxIndex)

            For i As Integer = 0 To IntVal_MaxIndex

                ClsRef_DKind.Cls_HeaderClacInfo(i) = New CYRIBEX_DenpyoDataInfo.NSD_DenpyouCalcInfo

            Next


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stores one total box per style. A second call for the same style replaces the earlier box. A
    ''' style outside the range sized by Init_Calc_HeaderInfo throws, and the exception is
    ''' discarded.
    ''' </summary>
    Private Sub Init_Calc_SetHeaderTotalTextInfo(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                           ByVal IntVal_Style As Integer, _
                                           ByRef ClsRef_TextBox As CYRIBEXTextBox)

        Try

            ClsRef_DKind.Cls_HeaderClacInfo(IntVal_Style).Cls_TotalText = ClsRef_TextBox

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Unlike the total setter, which overwrites a single slot, this hands the box to AddCalcItem
    ''' on the style's entry, so each call registers one more item box.
    ''' </summary>
    Private Sub Init_Calc_SetHeaderAddItemTextInfo(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                              ByVal IntVal_Style As Integer, _
                                              ByRef ClsRef_TextBox As CYRIBEXTextBox)

        Try

            ClsRef_DKind.Cls_HeaderClacInfo(IntVal_Style).AddCalcItem(ClsRef_TextBox)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 内税計算を行う
    ''' </summary>
    Private Sub Calc_Tax()

        ' Declared outside Try so that Finally can reach and release them whether or not the
        ' calculation fails.
        Dim ClsLocal_CYRIBEXDate As CYRIBEXDate = Nothing
        Dim ClsLocal_CYRIBEXDateDiff As CYRIBEXDate.NSDDateDiff = Nothing

        Try

            ClsLocal_CYRIBEXDate = New CYRIBEXDate
            ClsLocal_CYRIBEXDateDiff = New CYRIBEXDate.NSDDateDiff

            Dim ClsLocal_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            ClsLocal_DKind = DirectCast(Cmb_DenpyouKind.SelectedItem, CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

            Dim ClsLocal_TaxInfo As ClsSystemMain.NSDPgSystemTaxItemInfo = New ClsSystemMain.NSDPgSystemTaxItemInfo

            Dim BlnLocal_SetData As Boolean = False

            ' Cut is the rounding style whenever no customer info is loaded.
            Dim IntLocal_HasuuStyle As CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle = CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_Cut

            If ClsPrv_CustomerCommonInfo IsNot Nothing Then

                '税端数処理を取得する
                IntLocal_HasuuStyle = ClsPrv_CustomerCommonInfo.Int_TaxHasuu

            End If

            ' A nonzero customer rate is used for all three rate slots, and only this path sets
            ' BlnLocal_SetData. When rates come from the dated table, the two display boxes at the
            ' end are therefore cleared rather than filled.
            If ClsPrv_CustomerCommonInfo IsNot Nothing AndAlso _
                ClsPrv_CustomerCommonInfo.Sng_TaxRitu <> 0 Then

                '得意先情報中の消費税率を設定する
                ClsLocal_TaxInfo.Sng_Ritu1 = ClsPrv_CustomerCommonInfo.Sng_TaxRitu
                ClsLocal_TaxInfo.Sng_Ritu2 = ClsPrv_CustomerCommonInfo.Sng_TaxRitu
                ClsLocal_TaxInfo.Sng_Ritu3 = ClsPrv_CustomerCommonInfo.Sng_TaxRitu

                BlnLocal_SetData = True

            Else

                '伝票に設定されている日付より消費税の税率を取得する

                Dim StrLocal_ValidODate As String = ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxCheckDayIndex).SetTextBox.Text

                If ClsLocal_CYRIBEXDate.IsDateData(StrLocal_ValidODate) Then

                    Dim ValidODate As Date = ClsLocal_CYRIBEXDate.GetDateTime(StrLocal_ValidODate)

                    ' Every entry whose date is on or before the slip date overwrites the rates,
                    ' so the last qualifying entry in table order wins. With the table in
                    ' ascending date order, that is the newest rate in force. With no valid slip
                    ' date, the rates keep the values a new CYRIBEXPgSystemTaxItemInfo starts
                    ' with.
                    For i As Integer = 0 To ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item.Length - 1

                        Dim ClsPubLocal_TaxInfo As ClsSystemMain.NSDPgSystemTaxItemInfo = ClsPub_PgInfo.Cls_SystemInfo.Cls_TaxInfo.Cls_Item(i)

                        ' Table entries whose date string does not parse are skipped and never
                        ' affect the rates.
                        If ClsLocal_CYRIBEXDate.IsDateData(ClsPubLocal_TaxInfo.Str_YMD) Then

                            Dim ValidOYMD As Date = ClsLocal_CYRIBEXDate.GetDateTime(ClsPubLocal_TaxInfo.Str_YMD)

                            If ClsLocal_CYRIBEXDateDiff.DateDiff(DateInterval.Day, ValidOYMD, ValidODate) >= 0 Then

                                ClsLocal_TaxInfo.Sng_Ritu1 = ClsPubLocal_TaxInfo.Sng_Ritu1
                                ClsLocal_TaxInfo.Sng_Ritu2 = ClsPubLocal_TaxInfo.Sng_Ritu2
                                ClsLocal_TaxInfo.Sng_Ritu3 = ClsPubLocal_TaxInfo.Sng_Ritu3

                            End If

                        End If

                    Next

                End If

            End If

            ' Rows hold the two kinds of line amount: row 0 from the MeisaiTaxMoneyIndex1 boxes,
            ' row 1 from the MeisaiTaxMoneyIndex2 boxes. Columns 0 to 2 hold rate codes 11, 12 and
            ' 13. Dec_HeaderTaxOutTotal keeps one rounded tax sum per row.
            Dim Dec_HeaderTotal(1, 2) As Decimal
            Dim Dec_HeaderTaxOutTotal(1) As Decimal
            Dim StrLocal_Value As String
            Dim DecLocal_MeisaiMoney As Decimal
            Dim DecLocal_MeisaiTax As Decimal

            ' IntCls_TaxRituNo and the four line-index arrays are read with the same i, so they
            ' must all be at least as long as IntCls_TaxRituNo. A rate code of -1 leaves that line
            ' out entirely.
            For i As Integer = 0 To ClsLocal_DKind.IntCls_TaxRituNo.Length - 1

                If ClsLocal_DKind.IntCls_TaxRituNo(i) <> -1 Then

                    '消費税率の種類ごとに、各行の消費税を合計する

                    DecLocal_MeisaiMoney = 0
                    ' Both amounts are reset for every line, so a blank or non-numeric line adds 0
                    ' rather than the previous line's value.
                    DecLocal_MeisaiTax = 0

                    If ClsLocal_DKind.IntCls_MeisaiTaxMoneyIndex1_1(i) <> -1 Then

                        StrLocal_Value = ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_MeisaiTaxMoneyIndex1_1(i)).SetTextBox.Text

                        If IsNumeric(StrLocal_Value) Then
                            DecLocal_MeisaiMoney = CDec(StrLocal_Value)
                        End If

                        ' The second box, when it exists and holds a number, replaces the first
                        ' box's value rather than adding to it.
                        If ClsLocal_DKind.IntCls_MeisaiTaxMoneyIndex1_2(i) <> -1 Then

                            StrLocal_Value = ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_MeisaiTaxMoneyIndex1_2(i)).SetTextBox.Text
                            If IsNumeric(StrLocal_Value) Then
                                DecLocal_MeisaiMoney = CDec(StrLocal_Value)
                            End If

                        End If

                    End If

                    If ClsLocal_DKind.IntCls_MeisaiTaxMoneyIndex2_1(i) <> -1 Then

                        StrLocal_Value = ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_MeisaiTaxMoneyIndex2_1(i)).SetTextBox.Text
                        If IsNumeric(StrLocal_Value) Then
                            DecLocal_MeisaiTax = CDec(StrLocal_Value)
                        End If

                        If ClsLocal_DKind.IntCls_MeisaiTaxMoneyIndex2_2(i) <> -1 Then

                            StrLocal_Value = ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_MeisaiTaxMoneyIndex2_2(i)).SetTextBox.Text
                            If IsNumeric(StrLocal_Value) Then
                                DecLocal_MeisaiTax = CDec(StrLocal_Value)
                            End If

                        End If

                    End If

                    ' Any rate code other than 11, 12 or 13 is read but never added to a column.
                    Select Case ClsLocal_DKind.IntCls_TaxRituNo(i)

                        Case 11

                            Dec_HeaderTotal(0, 0) += DecLocal_MeisaiMoney
                            Dec_HeaderTotal(1, 0) += DecLocal_MeisaiTax

                        Case 12

                            Dec_HeaderTotal(0, 1) += DecLocal_MeisaiMoney
                            Dec_HeaderTotal(1, 1) += DecLocal_MeisaiTax

                        Case 13

                            Dec_HeaderTotal(0, 2) += DecLocal_MeisaiMoney
                            Dec_HeaderTotal(1, 2) += DecLocal_MeisaiTax

                    End Select

                End If

            Next

            If Dec_HeaderTotal(0, 0) = 0 Then

            Else
                ' The rate is converted to Decimal and applied to the total before rounding.
                ' Example: a total of 1,234 at rate 8 gives 98.72, which
                ' becomes 98 when cut and 99 when rounded or rounded up.
                Dec_HeaderTotal(0, 0) = Dec_HeaderTotal(0, 0) * (CDec(ClsLocal_TaxInfo.Sng_Ritu1) / 100)
            End If

            ' Rounding is applied once to each column total, and the rounded values are then
            ' summed. With Cut, column taxes of 98.72 and 50.5 give 98 + 50 = 148, whereas cutting
            ' their sum of 149.22 would give 149.
            Dec_HeaderTotal(0, 0) = GetTaxHasuuCheckValue(IntLocal_HasuuStyle, Dec_HeaderTotal(0, 0))

            ' The Decimal is written to Text by implicit conversion to a string. A zero column
            ' still writes 0, so every header tax box is refreshed on each run.
            ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_Header_TaxGenkaKin1_Index).SetTextBox.Text = Dec_HeaderTotal(0, 0)
            Dec_HeaderTaxOutTotal(0) += Dec_HeaderTotal(0, 0)

            If Dec_HeaderTotal(0, 1) = 0 Then
            Else
                Dec_HeaderTotal(0, 1) = Dec_HeaderTotal(0, 1) * (CDec(ClsLocal_TaxInfo.Sng_Ritu2) / 100)
            End If

            Dec_HeaderTotal(0, 1) = GetTaxHasuuCheckValue(IntLocal_HasuuStyle, Dec_HeaderTotal(0, 1))

            ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_Header_TaxGenkaKin2_Index).SetTextBox.Text = Dec_HeaderTotal(0, 1)
            Dec_HeaderTaxOutTotal(0) += Dec_HeaderTotal(0, 1)

            If Dec_HeaderTotal(0, 2) = 0 Then
            Else
                Dec_HeaderTotal(0, 2) = Dec_HeaderTotal(0, 2) * (CDec(ClsLocal_TaxInfo.Sng_Ritu3) / 100)
            End If

            Dec_HeaderTotal(0, 2) = GetTaxHasuuCheckValue(IntLocal_HasuuStyle, Dec_HeaderTotal(0, 2))

            ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_Header_TaxGenkaKin3_Index).SetTextBox.Text = Dec_HeaderTotal(0, 2)
            Dec_HeaderTaxOutTotal(0) += Dec_HeaderTotal(0, 2)

            If Dec_HeaderTotal(1, 0) = 0 Then
            Else
                Dec_HeaderTotal(1, 0) = Dec_HeaderTotal(1, 0) * (CDec(ClsLocal_TaxInfo.Sng_Ritu1) / 100)
            End If

            Dec_HeaderTotal(1, 0) = GetTaxHasuuCheckValue(IntLocal_HasuuStyle, Dec_HeaderTotal(1, 0))

            ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_Header_TaxBaikaKin1_Index).SetTextBox.Text = Dec_HeaderTotal(1, 0)
            Dec_HeaderTaxOutTotal(1) += Dec_HeaderTotal(1, 0)

            If Dec_HeaderTotal(1, 1) = 0 Then
            Else
                Dec_HeaderTotal(1, 1) = Dec_HeaderTotal(1, 1) * (CDec(ClsLocal_TaxInfo.Sng_Ritu2) / 100)
            End If

            Dec_HeaderTotal(1, 1) = GetTaxHasuuCheckValue(IntLocal_HasuuStyle, Dec_HeaderTotal(1, 1))

            ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_Header_TaxBaikaKin2_Index).SetTextBox.Text = Dec_HeaderTotal(1, 1)
            Dec_HeaderTaxOutTotal(1) += Dec_HeaderTotal(1, 1)

            If Dec_HeaderTotal(1, 2) = 0 Then
            Else
                Dec_HeaderTotal(1, 2) = Dec_HeaderTotal(1, 2) * (CDec(ClsLocal_TaxInfo.Sng_Ritu3) / 100)
            End If

            Dec_HeaderTotal(1, 2) = GetTaxHasuuCheckValue(IntLocal_HasuuStyle, Dec_HeaderTotal(1, 2))

            ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_Header_TaxBaikaKin3_Index).SetTextBox.Text = Dec_HeaderTotal(1, 2)
            Dec_HeaderTaxOutTotal(1) += Dec_HeaderTotal(1, 2)

            ' The tax display box is written only when the slip kind names one and enables it. It
            ' shows the row-1 sum when a second header money box exists, and the row-0 sum
            ' otherwise.
            If ClsLocal_DKind.IntCls_TaxDispIndex <> -1 AndAlso _
                ClsLocal_DKind.BlnCls_SetTaxDispIndex Then

                If BlnLocal_SetData Then

                    If ClsLocal_DKind.IntCls_HeaderTaxMoneyIndex2_1 <> -1 Then
                        ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxDispIndex).SetTextBox.Text = Dec_HeaderTaxOutTotal(1)
                    Else
                        ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxDispIndex).SetTextBox.Text = Dec_HeaderTaxOutTotal(0)
                    End If

                Else
                    ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxDispIndex).SetTextBox.Text = ""
                End If

                ' The box's own lost-focus routine is run on text set here only when the box asks
                ' for it through LostFocusDataChange.
                If ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxDispIndex).LostFocusDataChange Then
                    ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxDispIndex).SetText_LostFocus(ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxDispIndex).SetTextBox)
                End If

            End If

            ' Dec_HeaderTotal(0, 0) is reused as scratch here because its tax value has already
            ' been written out. The header amount minus the matching row's tax sum is shown; for
            ' example, a header of 1,234 with a row tax sum of 91 shows 1,143. With neither header
            ' money box present, it shows 0 minus the row-0 tax sum.
            If ClsLocal_DKind.IntCls_TaxCutDispIndex <> -1 AndAlso _
                ClsLocal_DKind.BlnCls_SetTaxCutDispIndex Then

                Dec_HeaderTotal(0, 0) = 0

                If ClsLocal_DKind.IntCls_HeaderTaxMoneyIndex2_1 <> -1 Then

                    StrLocal_Value = ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_HeaderTaxMoneyIndex2_1).SetTextBox.Text
                    If IsNumeric(StrLocal_Value) Then
                        Dec_HeaderTotal(0, 0) = CDec(StrLocal_Value)
                    End If

                    If ClsLocal_DKind.IntCls_HeaderTaxMoneyIndex2_2 <> -1 Then

                        StrLocal_Value = ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_HeaderTaxMoneyIndex2_2).SetTextBox.Text
                        If IsNumeric(StrLocal_Value) Then
                            Dec_HeaderTotal(0, 0) = CDec(StrLocal_Value)
                        End If

                    End If

                    ' The row-1 tax sum is subtracted because the header amount came from the
                    ' second set of header boxes; the ElseIf branch below pairs the first set with
                    ' the row-0 sum.
                    Dec_HeaderTotal(0, 0) = Dec_HeaderTotal(0, 0) - Dec_HeaderTaxOutTotal(1)

                ElseIf ClsLocal_DKind.IntCls_HeaderTaxMoneyIndex1_1 <> -1 Then

                    StrLocal_Value = ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_HeaderTaxMoneyIndex1_1).SetTextBox.Text
                    If IsNumeric(StrLocal_Value) Then
                        Dec_HeaderTotal(0, 0) = CDec(StrLocal_Value)
                    End If

                    If ClsLocal_DKind.IntCls_HeaderTaxMoneyIndex1_2 <> -1 Then

                        StrLocal_Value = ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_HeaderTaxMoneyIndex1_2).SetTextBox.Text
                        If IsNumeric(StrLocal_Value) Then
                            Dec_HeaderTotal(0, 0) = CDec(StrLocal_Value)
                        End If

                    End If

                    Dec_HeaderTotal(0, 0) = Dec_HeaderTotal(0, 0) - Dec_HeaderTaxOutTotal(0)

                End If

                ' As with the tax display box, a result is shown only when customer rates were
                ' used; otherwise the box is emptied.
                If BlnLocal_SetData Then
                    ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxCutDispIndex).SetTextBox.Text = Dec_HeaderTotal(0, 0)
                Else
                    ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxCutDispIndex).SetTextBox.Text = ""
                End If

                If ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxCutDispIndex).LostFocusDataChange Then
                    ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxCutDispIndex).SetText_LostFocus(ClsLocal_DKind.Cls_TextBox(ClsLocal_DKind.IntCls_TaxCutDispIndex).SetTextBox)
                End If

            End If

        Catch ex As Exception

        Finally

            ClsLocal_CYRIBEXDate = Nothing
            ClsLocal_CYRIBEXDateDiff = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Turns a computed tax into whole units according to the rounding style. Any style other than
    ''' 4Down5Up or Up cuts toward zero. For -98.72 this gives -99 with 4Down5Up, -99 with Up and
    ''' -98 with Cut.
    ''' </summary>
    Private Function GetTaxHasuuCheckValue(ByVal IntVal_TaxHasuu As CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle, _
                                           ByVal DecVal_Value As Decimal) As Decimal

        GetTaxHasuuCheckValue = 0

        Try

            Select Case IntVal_TaxHasuu

                Case CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                    ' １円未満四捨五入
                    GetTaxHasuuCheckValue = Math.Round(DecVal_Value, MidpointRounding.AwayFromZero)
                Case CYRIBEXSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_Up
                    ' １円未満切り上げ
                    If Fix(DecVal_Value) <> DecVal_Value Then
                        ' Adding the sign after Fix moves the value away from zero, so 98.72
                        ' becomes 99 and -98.72 becomes -99. Whole values are returned unchanged
                        ' so that 98 does not become 99.
                        GetTaxHasuuCheckValue = Fix(DecVal_Value) + Math.Sign(DecVal_Value)
                    Else
                        GetTaxHasuuCheckValue = DecVal_Value
                    End If
                Case Else
                    ' １円未満切り捨て
                    GetTaxHasuuCheckValue = Fix(DecVal_Value)

            End Select

        Catch ex As Exception

        End Try


    End Function

    ''' <summary>
    ''' Shows the print hint in the first status label and clears the second label whenever the
    ''' print button gains focus.
    ''' </summary>
    Private Sub Btn_Print_GotFocus(sender As Object, e As EventArgs) Handles Btn_Print.GotFocus

        Try

            ToolStripStatusLabel1.Text = "伝票を印刷します。"
            ToolStripStatusLabel2.Text = Nothing

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Button clicks always pass False to Btn_Print_Click_Sub; any exception from printing is
    ''' discarded here.
    ''' </summary>
    Private Sub Btn_Print_Click(sender As Object, e As EventArgs) Handles Btn_Print.Click

        Try

            Btn_Print_Click_Sub(False)

        Catch ex As Exception

        End Try

    End Sub

End Class
