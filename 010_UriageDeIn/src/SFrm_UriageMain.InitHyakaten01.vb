' Builds the Hyakaten01 slip's input controls and records them in the caller's slip-kind object,
' so later code can find each box by table item, by slot or by row. It first fills the
' Cmb_BaikaStandardKin combo box. It then sizes one shared text box array from the system table's
' field counts and walks the header table items 0 to 41, where items 22 to 41 are bound to
' footer-area controls. Next it walks the row table items 0 to 24 once per row, wrapping each text
' box item in an NSDTextBox tied to its form control, label, group, number format and function
' keys. The header loop must finish before the day info is bound, and both loops must finish
' before the move list is turned into per-control settings. Any exception stops the setup part way
' and shows its message.
Imports ShainInfo = NSDSystemTable.NSDMyCompany_Info.NSDMyInfo_Shain
Imports BumonInfo = NSDSystemTable.NSDMyCompany_Info.NSDMyInfo_Bumon
Imports MyNameInfo = Menu.NSDSystemTable.NSDMyCompany_Info.CYRIBEXMyInfo_MyName
Imports DenpyouKeiyakuKindInfo = NSDSystemTable.NSDMyCompany_Info.NSDMyInfo_DenpyouKeiyakuInfo
Imports MyNameKindInfo = NSDSystemTable.NSDMyCompany_Info.NSDMyInfo_DenpyouKindInfo


Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region " コントロールの初期設定 "
    ''' <summary>
    ''' ClsRef_DKind is the object this method fills. Every array, list and recorded index it gets
    ''' here is read later through this one reference, so the caller must keep using the same
    ''' instance.
    ''' </summary>
    Private Sub InitControl_Hyakaten01(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' Any exception ends the setup with an error message. Fields built before the error stay
        ' as they are.
        Try
            '処理年月日クラス　数値の0〜9は使用

            Dim EDenpyouKind2 As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten

            'NSDControlTableの設定データを更新
            Dim IntDTableNo As Integer = 1 '細目用
            ' The move list at the end is read with this table number, 0. Every field count, item
            ' table and index table above it uses IntDTableNo, which is 1.
            Dim IntDTableNo2 As Integer = 0 '細目用

            '初期設定(対象伝票のテーブルにあるテキストボックス数を取得)
            Dim IntCommonHeaderTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou '共通情報のテーブル

            ' Row items come from the row table, while header and footer items both come from the
            ' header table. In the header loop, items 22 to 41 only pick footer-area controls;
            ' they are still header table items.
            Dim IntCommonMeisaiTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai '共通情報のテーブル

            ' The footer table number is Tbl_Unknown. Its text box count is still added into the
            ' total slot count below, so the array size depends on what the system table returns
            ' for that number.
            Dim IntCommonFooterTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            ' ClsCHeader and ClsCFooter hold the form's header and footer control sets. Ctrl_Txt,
            ' Ctrl_Label, Ctrl_Cmb and Ctrl_Button on them are indexed by their SyneLinIndex
            ' values, not by table item numbers.
            Dim ClsCHeader As RalmeLia.NSDD_Head_Hyakaten01 = NsdD_Head_Hyakaten01
            ' There is one row control set per visible row. The row loop indexes this array by
            ' IntMeisaiRow, so it must have at least IntCls_MaxMeisaiGyouCount(IntDTableNo)
            ' entries, or the lookup throws and the Catch ends the setup.
            Dim ClsCMeisai As RalmeLia.NSDD_Meisai_Hyakaten01() = Cls_InputMeisai_Hyakaten01
            ' Int_MaxMeisaiCount comes from the number of row control sets on the form. The row
            ' loop's bound comes from IntCls_MaxMeisaiGyouCount instead.
            ClsRef_DKind.Int_MaxMeisaiCount = ClsCMeisai.Length '最大細目数を格納
            Dim ClsCFooter As RalmeLia.NSDD_Footer_Hyakaten01 = NsdD_Footer_Hyakaten011
            Dim ClsDayInfo As New ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
            ' D_Unknown means no day info is linked, and ClsDayInfo stays a fresh default
            ' instance. Cases 5, 6 and 31 write into whichever instance ClsDayInfo holds, and that
            ' instance is handed to InitControl_SetDayPcDateInfo after the header loop.
            Dim EHeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = ClsRef_DKind.Get_DenpyouHeaderKind

            If EHeaderKind <> NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown Then
                ' The day settings for this header kind come from the program's system info. Their
                ' Int_SeikyuTaisyouDay and Int_TaxTaisyouDay values decide which date box becomes
                ' the check-day box in cases 5, 6 and 31.
                ClsDayInfo = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(EHeaderKind)

            End If

            '各コントロールのフォーカステキストボックスを設定

            'GroupBox部分
            InitCtrol_SetForeColorBlack(GB_Hyakaten01)
            ' The outer group and the header, row and footer groups are each passed to
            ' InitCtrol_SetForeColorBlack before any box is built.
            InitCtrol_SetForeColorBlack(GB_Head_Hyakaten01)
            InitCtrol_SetForeColorBlack(GB_Meisai_Hyakaten01)
            InitCtrol_SetForeColorBlack(GB_Footer_Hyakaten01)


            ' Fills the combo box that header item 3 is bound to further down, so it must be
            ' filled before the header loop runs.
            With ClsCHeader.Ctrl_Cmb(RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Cmb_BaikaStandardKin)
                '基準金額ComboBox

                'コンボボックスをクリア
                .Items.Clear()
                ' ClsNDKind holds the current entry of the large-kind list while the loop tests
                ' its header style.
                Dim ClsNDKind As MyNameInfo

                ' An empty list for this kind skips the loop and leaves the combo box empty. Each
                ' entry is tested in list order, so the combo keeps that order.
                For Int As Integer = 0 To Cls_LargeDenpyouKind(EDenpyouKind2).Count - 1
                    ClsNDKind = Cls_LargeDenpyouKind(EDenpyouKind2).Item(Int)

                    ' Only entries whose UriageDenpyouHeaderStyle is D_Hyakaten01 are added. Each
                    ' added item stores the entry's name and Int, its position in the whole
                    ' large-kind list. Int is not the position in the combo. Example: if only list
                    ' entries 2 and 5 match, the combo has two items carrying 2 and 5.
                    If ClsNDKind.UriageDenpyouHeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01 Then

                        ClsCHeader.Ctrl_Cmb(RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Cmb_BaikaStandardKin).Items.Add(New NSD_PG_CtrlInfo.NSD_PG_Denpyou_StyleInfo(ClsNDKind.DenpyouName, Int))

                    End If
                    ' Clears the loop variable before the next entry is read.
                    ClsNDKind = Nothing
                Next

                ' Selects the first matching entry. This relies on at least one entry having
                ' matched above.
                .SelectedIndex = 0
            End With

            ' Runs the shared combo setup on the filled combo box, inside the header group, with
            ' Nothing as the third argument.
            InitControl_ComboBox(ClsCHeader.Ctrl_Cmb(RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Cmb_BaikaStandardKin), GB_Head_Hyakaten01, Nothing)

            'テキストボックスの数を取得
            Dim ClsHeader(41) As ArrayList

            ' Each element belongs to one row item number, 0 to 24, and is shared by all rows. The
            ' array only covers 25 items, so a row item above 24 reaches Case Else, which ends the
            ' row loop before the array is indexed.
            Dim ClsMeisai(24) As ArrayList

            ' The counts and highest indexes come from the same system table the loops read. The
            ' text box counts size the slot array. The max indexes are the loop bounds, and each
            ' counts every item, not just text boxes.
            Dim IntHeaderTextBoxCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntCommonHeaderTableNo, IntDTableNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntMeisaiTextBoxCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntCommonMeisaiTableNo, IntDTableNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntFooterTextBoxCount As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntCommonFooterTableNo, IntDTableNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntHeaderMaxIndex As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntCommonHeaderTableNo, IntDTableNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '総項目数を取得
            Dim IntMeisaiMaxIndex As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntCommonMeisaiTableNo, IntDTableNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            Dim IntFooterMaxIndex As Integer = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntCommonFooterTableNo, IntDTableNo, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            '_______________

            Dim ClsItems As NSDSystemTableWrite.NSDTableItemInputInfo = Mdl_Common.ClsPub_SystemTableWrite(IntCommonHeaderTableNo, IntDTableNo)

            ' The index table gives each header item its text box slot. The header loop and the
            ' move-list loop both read it with a header item number.
            Dim ClsCIndex As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(IntCommonHeaderTableNo, IntDTableNo)

            Dim ClsItems2 As NSDSystemTableWrite.NSDTableItemInputInfo = Mdl_Common.ClsPub_SystemTableWrite(IntCommonMeisaiTableNo, IntDTableNo)
            ' Row counterpart of ClsCIndex. Its value is the box position within one row, before
            ' the row's offset is added.
            Dim ClsCIndex2 As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(IntCommonMeisaiTableNo, IntDTableNo)

            ' The footer table's item and index info. The loops below do not read ClsItems3 or
            ' ClsCIndex3.
            Dim ClsItems3 As NSDSystemTableWrite.NSDTableItemInputInfo = Mdl_Common.ClsPub_SystemTableWrite(IntCommonFooterTableNo, IntDTableNo)
            Dim ClsCIndex3 As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(IntCommonFooterTableNo, IntDTableNo)

            ' The total slot count. Header slots come first, then one block of
            ' IntMeisaiTextBoxCount per row, then the footer count.
            Dim IntAllTextBoxCount As Integer
            'テキストボックス数を取得

            IntAllTextBoxCount = IntHeaderTextBoxCount + (IntMeisaiTextBoxCount * IntCls_MaxMeisaiGyouCount(IntDTableNo)) + IntFooterTextBoxCount

            ' ReDim without Preserve, so any earlier boxes in this array are dropped on each call.
            ' A total of 0 gives an empty array, and then the first slot written throws.
            ReDim ClsRef_DKind.Cls_TextBox(0 To (IntAllTextBoxCount) - 1)


            ' The list is only created when missing, so boxes added by an earlier call stay in it.
            ' Boxes are added in visiting order, not slot order.
            If ClsRef_DKind.Cls_TextBoxList Is Nothing = True Then ClsRef_DKind.Cls_TextBoxList = New ArrayList

            Dim IntMeisaiStartStdIndex As Integer

            ' GrpOb holds the group that AddLabelCtrl links to the current box. It is not reset
            ' per item, so each case must set it or it keeps the last value.
            Dim GrpOb As Object
            ' GrpOb2 holds an extra heading label for footer amount and quantity items 25 to 30.
            ' It is cleared per header box at the top of that box's setup. It is not cleared in
            ' the row loop, so row boxes get whatever the last header box left in it.
            Dim GrpOb2 As Object

            ' i and IntMeisaiRow start at 0 by default. i keeps counting across both loops, while
            ' j restarts at 0 for each row.
            Dim i As Integer
            Dim j As Integer
            Dim IntMeisaiRow As Integer


            Dim IntMeisaiStartStdIndex2 As Integer

            ' Set in case 5 and again in case 6 from the same day-info value, then compared with 0
            ' or 1.
            Dim IntSeikyuDay As Integer
            ' Sized so that every field index from 0 to IntHeaderMaxIndex fits. Each entry maps
            ' field i to its slot.
            ReDim ClsRef_DKind.Int_HeaderTextIndexList(IntHeaderMaxIndex)
            ' Resized to three entries, 0 to 2, with no earlier values kept.
            ReDim ClsRef_DKind.IntCls_SetDay2_TextBoxIndex(2)
            ' Runs with 0 before any header box exists.
            Init_Calc_HeaderInfo(ClsRef_DKind, 0)

            ' The header walk. i moves forward by one on both branches, so each item is visited
            ' once in table order.
            Do While True

                ' The bound is inclusive: items 0 to IntHeaderMaxIndex are visited. A text box
                ' item above 41 reaches Case Else, and that ends the whole header loop.
                If i > IntHeaderMaxIndex Then Exit Do
                'コントロールが存在しない=図に見えるデータではない
                If ClsItems.Items(i).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    i += 1

                Else
                    ' These lists are only created here, not filled. Set_AddChangeGetTextBox
                    ' receives the whole array after the loop, and a Nothing entry means item i
                    ' was not a text box.
                    If ClsHeader(i) Is Nothing = True Then
                        '項目が見つかった場合(バラバラな可能性もあり)
                        ClsHeader(i) = New ArrayList

                    End If

                    ' The slot decides where the box lives in Cls_TextBox. Two items with the same
                    ' slot would overwrite one box.
                    Dim IntHeaderSlot As Integer = ClsCIndex.Items(i)

                    Dim BlnSetHelpList As Boolean = False
                    '自社伝票番号付与
                    ClsRef_DKind.Cls_TextBox(IntHeaderSlot) = New NSDTextBox
                    ' Called before any case code, so the case code can change what this common
                    ' setup wrote.
                    InitControl_OneTextBox(ClsRef_DKind, IntHeaderSlot, i, IntDTableNo, NSDSystemTable.TableNo.Tbl_UriageDenpyou)

                    Dim ClsTInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                    ClsTInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    ClsTInfo.TIndex = IntHeaderSlot
                    ' In the header loop IntMeisaiStartStdIndex is still its default of 0, because
                    ' it is only assigned in the row loop. Every header box gets StdIndex 0.
                    ClsTInfo.StdIndex = IntMeisaiStartStdIndex
                    ClsRef_DKind.Cls_TextBox(IntHeaderSlot).TableInfo = ClsTInfo
                    ' Records which slot holds item i, so item-based lookups can find the box
                    ' later.
                    ClsRef_DKind.Int_HeaderTextIndexList(i) = IntHeaderSlot

                    ' -1 means no control picked. Each case sets at most one of EHeaderIndex and
                    ' EFooterIndex, and items 0 to 2 set neither because they bind their controls
                    ' directly.
                    Dim EHeaderIndex As RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex = -1
                    Dim EFooterIndex As RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex = -1
                    ' Only case 3 sets IntKeyIndex. The same number is used as a combo index on
                    ' the header control set.
                    Dim IntKeyIndex As Integer = -1 'キーが割り当てられているコンボボックス
                    Dim EKeycode As Keys() = Nothing 'キーコードが代入されている
                    Dim BlnKanmaSet As Boolean = False '通貨形式を使用の場合 文字列の中に「,」が追加される
                    Dim StrSetKanmaChangeFormat As String = Nothing '通過形式の指定

                    GrpOb2 = Nothing

                    '部門以降のコントロールのインデックスを格納
                    '戻りやすい様に順番を並ぶ

                    '最初のフォーカスを設定
                    Dim BlnInputFocusIndex As Boolean = False

                    ' Picks the control and extras for item i. Items 0 to 21 use header-area
                    ' controls and items 22 to 41 use footer-area controls, all with header table
                    ' item numbers.
                    Select Case i
                        '_____________________

                        Case 0 '自社伝票番号
                            '自社伝票番号
                            With ClsRef_DKind.Cls_TextBox(IntHeaderSlot)
                                '自社伝票番号
                                .SetTextBox = Txt_JisyaDenpyouNo
                                'ラベル追加
                                .SetLabel = Lbl_DenpyouNo
                                ' Links the box to the slip-number group instead of the Hyakaten01
                                ' header group.
                                SetObjCtrol(GrpOb, GB_Denpyou)

                                '変更があった場合更新
                                .LostFocusDataChange = True
                            End With
                            '自社伝票番号の項目を記録
                            ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = IntHeaderSlot
                            'データ入力時にフォーカスを移動させる
                            BlnInputFocusIndex = True


                        ' Items 0 to 2 are the only header items that set BlnInputFocusIndex,
                        ' which goes to InitControl_SetCommonTextBoxInfo.
                        Case 1 '顧客コード
                            ''顧客コード
                            With ClsRef_DKind.Cls_TextBox(IntHeaderSlot)
                                '顧客コード
                                .SetTextBox = Txt_Customer
                                'ラベル追加
                                .SetLabel = Lbl_Customer
                                SetObjCtrol(GrpOb, GB_Customer)
                                '変更があった場合更新
                                .LostFocusDataChange = True
                            End With
                            ' BlnCls_SetCustomerHelpList is a form-level flag, so it lasts between
                            ' calls. Only the first call passes False as the last Set_HelpList
                            ' argument, attaches the help, write-form and delete keys, and sets
                            ' the flag. Later calls pass True and attach no keys.
                            If BlnCls_SetCustomerHelpList = False Then
                                Set_HelpList(ClsRef_DKind, IntHeaderSlot, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, NSDSystemTable.TableNo.Tbl_Unknown, Btn_Help_Customer, Btn_Write_Customer, True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)
                                SetFKey(ClsRef_DKind.Cls_TextBox(IntHeaderSlot), Cls_FKey.Int_Key_HELPList)
                                SetFKey(ClsRef_DKind.Cls_TextBox(IntHeaderSlot), Cls_FKey.Int_Key_ShowWritePg)
                                SetFKey(ClsRef_DKind.Cls_TextBox(IntHeaderSlot), Cls_FKey.Int_Key_Delete)
                                BlnCls_SetCustomerHelpList = True
                            Else
                                Set_HelpList(ClsRef_DKind, IntHeaderSlot, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, NSDSystemTable.TableNo.Tbl_Unknown, Btn_Help_Customer, Btn_Write_Customer, True, True, NSDSystemTable.TableNo.Tbl_Unknown, True)
                            End If

                            'データ入力時にフォーカスを移動させる
                            BlnInputFocusIndex = True

                        ' The customer name box uses the same label and group as the customer code
                        ' box, so both are linked to GB_Customer.
                        Case 2 '顧客名
                            With ClsRef_DKind.Cls_TextBox(IntHeaderSlot)
                                '顧客名
                                .SetTextBox = Txt_CustomerName
                                'ラベル追加
                                .SetLabel = Lbl_Customer
                                SetObjCtrol(GrpOb, GB_Customer)

                            End With
                            'データ入力時にフォーカスを移動させる
                            BlnInputFocusIndex = True

                        ' Binds this box to the Cmb_BaikaStandardKin combo filled above. The nine
                        ' keys D0 to D8 go to SelectKeyCodes in the header branch below.
                        Case 3 '売上担当者

                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Cmb_BaikaStandardKin
                            IntKeyIndex = EHeaderIndex
                            ' New Keys(8) declares upper bound 8, which gives nine elements, D0
                            ' through D8.
                            EKeycode = New Keys(8) {Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8}
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntHeaderSlot), Cls_FKey.Int_Key_HELPList)

                        Case 4 '担当者を表書き

                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_PersonName


                        ' Example of how the day setting picks a box: Int_SeikyuTaisyouDay of 0
                        ' makes this start date box the bill check-day box, and 1 picks the end
                        ' date box in case 6. For tax, 0, 1 and 2 pick the start date, end date
                        ' and case 31 boxes.
                        Case 5 '開始日
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_StartDate

                            '日付クリックイベントの追加
                            Set_DateButton(ClsRef_DKind, IntHeaderSlot, ClsCHeader.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Start, RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_StartDate))
                            ' Also records this slot as entry 0 of ClsDayInfo's
                            ' IntCls_SetDay2_TextBoxIndex. The end date box fills entry 1.
                            ClsDayInfo.IntCls_SetDay_TextBoxIndex = IntHeaderSlot
                            'ファンクションキーからの日付変更を行う場合はFkey追加
                            ClsDayInfo.IntCls_SetDay2_TextBoxIndex(0) = IntHeaderSlot

                            IntSeikyuDay = ClsDayInfo.Int_SeikyuTaisyouDay


                            ' Only when the setting is 0. Any other value leaves
                            ' Int_SeikyuCheckDayIndex for case 6 to set.
                            If IntSeikyuDay = 0 Then
                                ClsDayInfo.Int_SeikyuCheckDayIndex = IntHeaderSlot

                            End If
                            ' Each Case block is its own scope, so ITaxTaisyouDay can be declared
                            ' again in case 6.
                            Dim ITaxTaisyouDay As Integer = ClsDayInfo.Int_TaxTaisyouDay

                            If ITaxTaisyouDay = 0 Then
                                '請求対象日で呼び出し
                                ClsDayInfo.Int_TaxCheckDayIndex = IntHeaderSlot
                            End If
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntHeaderSlot), Cls_FKey.Int_Key_HELPList)


                        Case 6 '請求対象終了日 終了日が変更になった時に請求日と消費税計算日を再計算する
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_EndDate
                            '日付クリックイベントの追加
                            Set_DateButton(ClsRef_DKind, IntHeaderSlot, NsdD_Head_Hyakaten01.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Start, RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_EndDate))


                            ' Stores the end date box as entry 1, next to the start date at entry
                            ' 0.
                            ClsDayInfo.IntCls_SetDay2_TextBoxIndex(1) = IntHeaderSlot
                            '請求日算出
                            IntSeikyuDay = ClsDayInfo.Int_SeikyuTaisyouDay


                            ' A setting of 1 picks the end date box. Values other than 0 or 1
                            ' leave the bill check-day index unset by this method.
                            If IntSeikyuDay = 1 Then
                                ClsDayInfo.Int_SeikyuCheckDayIndex = IntHeaderSlot
                            End If
                            Dim ITaxTaisyouDay As Integer = ClsDayInfo.Int_TaxTaisyouDay

                            ' A tax setting of 1 picks this box. A setting of 2 is handled in case
                            ' 31.
                            If ITaxTaisyouDay = 1 Then
                                '請求対象日で呼び出し
                                ClsDayInfo.Int_TaxCheckDayIndex = IntHeaderSlot
                            End If

                            SetFKey(ClsRef_DKind.Cls_TextBox(IntHeaderSlot), Cls_FKey.Int_Key_HELPList)


                        ' Items 7 to 21 only choose a header control. Label, format and group are
                        ' then set in the shared header branch below.
                        Case 7 '外税区分
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_SotoZeiKubunBi


                        Case 8 '計上日
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_KeijyouBi

                        Case 9 '集計対象開始日
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_KaisyaStartDate


                        Case 10 '集計対象終了日
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_KaisyaEndDate

                        Case 11 '請求書発行日
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_SeikyusyoHakoubi


                        Case 12
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_Yobi1

                        Case 13
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_Yobi2

                        Case 14 '大分類
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_HeaderKindBi


                        Case 15 '見出し

                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_MidashiBi


                        Case 16 '見積金額

                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_MitumoriKingaku

                        Case 17
                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_Yobi3

                        Case 18 '金額

                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Kingaku

                        Case 19 '配送日

                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_DeliveryDate

                        Case 20 '納品書号数

                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_NouhinNo

                        Case 21 '消費税集計区分

                            EHeaderIndex = RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex.Txt_ShouhizeiKubunBi


                        ' From item 22 on, boxes are bound to footer-area controls, but slots
                        ' still come from the header index table.
                        Case 22 'フリー入力欄

                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_FreeArea

                        Case 23
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Yobi1

                        Case 24
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Yobi2

                        Case 25 '納品数
                            ' Quantity field. In .NET custom numeric format, "#,0.##" shows at
                            ' most two decimals and drops trailing zeros, so 1234.5 shows as
                            ' 1,234.5 and 1234 as 1,234.
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_NouhinSuu
                            BlnKanmaSet = True

                            '数量の場合は小数点を表示
                            StrSetKanmaChangeFormat = "#,0.##"
                            '_______________見出し
                            SetObjCtrol(GrpOb2, Lbl_Hyakaten01_NouhinSuu)

                        Case 26 '訂正納品数
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_TeiseiNouhinSuu
                            BlnKanmaSet = True

                            '数量の場合は小数点を表示
                            StrSetKanmaChangeFormat = "#,0.##"
                            '_______________見出し
                            SetObjCtrol(GrpOb2, Lbl_Hyakaten01_TeiseiNouhinSuu)

                        Case 27 '現価金額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_GenkaKin
                            BlnKanmaSet = True
                            ' Amount fields use "#,0", which groups thousands and shows no
                            ' decimals. For example, 1234567 shows as 1,234,567.
                            StrSetKanmaChangeFormat = "#,0"
                            ' The four header money slots are stored as pairs. 1_1 and 1_2 are the
                            ' GenkaKin and TeiseiGenkaKin boxes, and 2_1 and 2_2 are the BaikaKin
                            ' and TeiseiBaikaKin boxes. The row loop stores the same four fields
                            ' per row under the same names.
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_1 = IntHeaderSlot

                            '_______________見出し
                            SetObjCtrol(GrpOb2, Lbl_Hyakaten01_GenkaKin)

                        Case 28 '訂正現価金額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_TeiseiGenkaKin
                            BlnKanmaSet = True
                            StrSetKanmaChangeFormat = "#,0"
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_2 = IntHeaderSlot
                            '_______________見出し
                            SetObjCtrol(GrpOb2, Lbl_Hyakaten01_TeiseiGenkaKin)

                        Case 29 '売価金額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_BaikaKin
                            BlnKanmaSet = True
                            StrSetKanmaChangeFormat = "#,0"
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex2_1 = IntHeaderSlot
                            '_______________見出し
                            SetObjCtrol(GrpOb2, Lbl_Hyakaten01_BaikaKin)

                        Case 30 '訂正売価金額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_TeiseiBaikaKin
                            BlnKanmaSet = True
                            StrSetKanmaChangeFormat = "#,0"
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex2_2 = IntHeaderSlot
                            '_______________見出し
                            SetObjCtrol(GrpOb2, Lbl_Hyakaten01_TeiseiBaikaKin)

                        Case 31 '売上計上日
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_UriageDate

                            '日付クリックイベントの追加
                            Set_DateButton(ClsRef_DKind, IntHeaderSlot, ClsCFooter.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Start, RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_UriageDate))
                            ' The sales date box always becomes Int_SeikyuDayIndex, whatever the
                            ' day settings are.
                            ClsDayInfo.Int_SeikyuDayIndex = IntHeaderSlot

                            ' A tax setting of 2 makes this footer date box the tax check-day box,
                            ' instead of one of the two header date boxes.
                            If ClsDayInfo.Int_TaxTaisyouDay = 2 Then
                                '請求対象日で呼び出し ※請求書発行日対象のコントロールのインデックスを指定
                                ClsDayInfo.Int_TaxCheckDayIndex = IntHeaderSlot
                            End If
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntHeaderSlot), Cls_FKey.Int_Key_HELPList)


                        ' Items 32 to 37 each record their slot in a named ClsRef_DKind field, so
                        ' calculation code can reach these boxes directly. They get no comma
                        ' format here.
                        Case 32 '消費税計算用　外税額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_GenkaKin2
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin1_Index = IntHeaderSlot

                        Case 33 '消費税計算用　外税額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_TeiseiGenkaKin2
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin2_Index = IntHeaderSlot

                        Case 34 '消費税計算用　外税額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_GenkaKin3
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin3_Index = IntHeaderSlot

                        Case 35 '消費税計算用　外税額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_BaikaKin2
                            ClsRef_DKind.IntCls_Header_TaxBaikaKin1_Index = IntHeaderSlot

                        Case 36 '消費税計算用　外税額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_TeiseiBaikaKin2
                            ClsRef_DKind.IntCls_Header_TaxBaikaKin2_Index = IntHeaderSlot

                        Case 37 '消費税計算用　外税額
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_BaikaKin3
                            ClsRef_DKind.IntCls_Header_TaxBaikaKin3_Index = IntHeaderSlot

                        Case 38 '数量1
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_NouhinSuu2

                        Case 39 '数量2
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_NouhinSuu3


                        Case 40 '数量3
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Kazu

                        Case 41 '数量4
                            EFooterIndex = RalmeLia.NSDD_Footer_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_KazuTeisei

                        ' Any text box item above 41 leaves the whole header loop at once, so
                        ' later header items get no box. The lines after End Select are skipped
                        ' for it too.
                        Case Else
                            Exit Do
                    End Select
                    ' The header branch binds the text box, optional combo, label, comma format
                    ' and group from the header control set. The footer branch does the same from
                    ' the footer control set.
                    If EHeaderIndex <> -1 Then
                        With ClsRef_DKind.Cls_TextBox(IntHeaderSlot)
                            .SetTextBox = ClsCHeader.Ctrl_Txt(EHeaderIndex)
                            ' Only case 3 sets a key index, so only that box gets a combo and key
                            ' codes.
                            If IntKeyIndex <> -1 Then
                                .SetComboBox = ClsCHeader.Ctrl_Cmb(IntKeyIndex)
                                .SelectKeyCodes = EKeycode
                            End If
                            'ラベル追加
                            .SetLabel = ClsCHeader.Ctrl_Label(EHeaderIndex)
                            ' Boxes without comma format get False and a Nothing format, which
                            ' overwrites what earlier setup might have set.
                            .MoneySetKanma = BlnKanmaSet
                            '「,」を追加した時に再設定する文字列の書式
                            .MoneyChangeFormat = StrSetKanmaChangeFormat
                            ' Comma-format boxes always refresh on focus loss. Other boxes keep
                            ' whatever LostFocusDataChange already held.
                            If BlnKanmaSet = True Then
                                .LostFocusDataChange = True
                            End If

                            ' Every header-area box from item 3 on is linked to the Hyakaten01
                            ' header group.
                            SetObjCtrol(GrpOb, GB_Head_Hyakaten01)

                        End With

                    ElseIf EFooterIndex <> -1 Then
                        With ClsRef_DKind.Cls_TextBox(IntHeaderSlot)
                            .SetTextBox = ClsCFooter.Ctrl_Txt(EFooterIndex)
                            ' No footer case sets IntKeyIndex, so this block does not run for any
                            ' item handled here.
                            If IntKeyIndex <> -1 Then
                                .SetComboBox = ClsCFooter.Ctrl_Cmb(IntKeyIndex)
                                .SelectKeyCodes = EKeycode
                            End If
                            'ラベル追加
                            .SetLabel = ClsCFooter.Ctrl_Label(EFooterIndex)
                            .MoneySetKanma = BlnKanmaSet
                            '「,」を追加した時に再設定する文字列の書式
                            .MoneyChangeFormat = StrSetKanmaChangeFormat
                            If BlnKanmaSet = True Then
                                .LostFocusDataChange = True
                            End If

                            ' Every footer-area box is linked to the footer group, whatever GrpOb
                            ' held before.
                            SetObjCtrol(GrpOb, GB_Footer_Hyakaten01)

                        End With
                    End If

                    ' GrpOb is set on every path through the cases, so each header box gets one
                    ' group link. GrpOb2 adds a second link only for items 25 to 30.
                    If GrpOb Is Nothing = False Then
                        ClsRef_DKind.Cls_TextBox(IntHeaderSlot).AddLabelCtrl(GrpOb, False)

                    End If
                    If GrpOb2 Is Nothing = False Then
                        ClsRef_DKind.Cls_TextBox(IntHeaderSlot).AddLabelCtrl(GrpOb2, False)
                    End If
                    '____________________
                    InitControl_OneTextBoxItem(ClsRef_DKind, IntHeaderSlot, i, ClsItems, BlnSetHelpList)
                    ' Each text box goes into the list once, in table item order. Skipped items
                    ' add nothing.
                    ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IntHeaderSlot))

                    '標準書式情報を統一(各テキストボックスの標準フォントサイズ、場所などを記録)
                    InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntHeaderSlot))

                    '自社伝票番号とセキュリティは含まない。（常に固定位置だから）
                    InitControl_SetCommonTextBoxInfo(ClsRef_DKind, BlnInputFocusIndex, IntHeaderSlot)

                    ' The item number only advances after the box is fully set up. An exception
                    ' before this line ends setup with later items unbuilt.
                    i += 1
                End If
            Loop
            ' Hands over the per-item lists together with the header index table. The row items
            ' get the same call after the row loop.
            Set_AddChangeGetTextBox(ClsRef_DKind, ClsHeader, ClsCIndex)

            '処理の年月日のコントロールと実際の伝票の年月日を結びつける
            InitControl_SetDayPcDateInfo(ClsRef_DKind, ClsDayInfo)

            ' Slots of the current row's TeiseiNouhinSuu and NouhinSuu boxes. They are reset to -1
            ' at item 0 of each row.
            Dim TxtMeisaiseki_Teisei As Integer = -1
            Dim TxtMeisaisuu_Teisei As Integer = -1

            ' i continues past the last header item, and the loop bound below is written in terms
            ' of that offset.
            i = IntHeaderMaxIndex + 1
            '共通ススメのコントロールの各細目情報
            j = 0
            IntMeisaiRow = 0
            ' Every row box that sets no group of its own keeps this group through GrpOb.
            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)
            ' This is the number of boxes already in the list before any row box is added. It
            ' counts the header boxes plus anything the list held before this call. Row positions
            ' in the move list are based on the slot layout instead.
            IntMeisaiStartStdIndex2 = ClsRef_DKind.Cls_TextBoxList.Count


            '★細目のコントロールイベント設定
            InitControl_MeisaiReDim(ClsRef_DKind, IntCls_MaxMeisaiGyouCount(IntDTableNo), IntMeisaiMaxIndex)
            ' Replaced on each call, so start, input start, line number and end boxes recorded by
            ' an earlier call are dropped. The constructor gets the row count.
            ClsRef_DKind.Cls_MeisaiInfo = New NSD_DenpyoDataInfo.NSD_DenpyouMeisaiCtrlInfo(IntCls_MaxMeisaiGyouCount(IntDTableNo))
            ' The row walk. i and j move forward together on both branches, and the wrap test at
            ' the top starts each new row.
            Do While True

                ' i keeps counting on from the header, and each row holds IntMeisaiMaxIndex + 1
                ' items (0 to IntMeisaiMaxIndex). Example: with 41 and 24 and 5 rows, i runs
                ' from 42 to 41 + 25 * 5 = 166, which is 125 items, or 5 rows of 25.
                If i > IntHeaderMaxIndex + ((IntMeisaiMaxIndex + 1) * IntCls_MaxMeisaiGyouCount(IntDTableNo)) Then
                    Exit Do
                End If
                ' This check sits at the top of the loop, so j covers 0 to IntMeisaiMaxIndex
                ' inclusive before it wraps and IntMeisaiRow moves on to the next row.
                If j > IntMeisaiMaxIndex Then
                    j = 0
                    IntMeisaiRow += 1
                End If


                'コントロールが存在しない=図に見えるデータではない
                If ClsItems2.Items(j).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then

                    i += 1
                    j += 1

                Else
                    ' Created on the first row that reaches item j. Later rows reuse the same
                    ' list.
                    If ClsMeisai(j) Is Nothing = True Then
                        ClsMeisai(j) = New ArrayList

                    End If

                    '項目が見つかった場合(バラバラな可能性もあり)
                    Dim IntMeisaiSlot As Integer = ClsCIndex2.Items(j)
                    ' Turns the row-relative item index into a slot in Cls_TextBox. Header boxes
                    ' come first, then one block of IntMeisaiTextBoxCount boxes per row. Example:
                    ' with 30 header boxes, 20 boxes per row, row 2 and item index 5, the slot is
                    ' 5 + 30 + 20 * 2 = 75.
                    IntMeisaiSlot += IntHeaderTextBoxCount + (IntMeisaiTextBoxCount * IntMeisaiRow)
                    Dim BlnSetHelpList As Boolean = False
                    '自社伝票番号付与
                    ClsRef_DKind.Cls_TextBox(IntMeisaiSlot) = New NSDTextBox
                    ' Same common setup as the header loop, with the row item number j and the row
                    ' table.
                    InitControl_OneTextBox(ClsRef_DKind, IntMeisaiSlot, j, IntDTableNo, NSDSystemTable.TableNo.Tbl_UriageMeisai)


                    Select Case j
                        ' Item 0's slot becomes the StdIndex for every box of the same row. If
                        ' item 0 is not a text box, the value from the previous row, or 0 on the
                        ' first row, stays in use.
                        Case 0 'テキストボックスの開始インデックスを記録
                            IntMeisaiStartStdIndex = IntMeisaiSlot
                    End Select


                    Dim ClsTInfo2 As New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                    ClsTInfo2.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
                    ClsTInfo2.TIndex = IntMeisaiSlot
                    ClsTInfo2.StdIndex = IntMeisaiStartStdIndex
                    ClsRef_DKind.Cls_TextBox(IntMeisaiSlot).TableInfo = ClsTInfo2
                    ' Indexed by row and row item, so code can find, for example, item 5 of row 2
                    ' without computing the slot.
                    ClsRef_DKind.Int_MeisaiTextIndexList(IntMeisaiRow, j) = IntMeisaiSlot
                    Dim EMeisaiIndex As Integer = -1


                    Select Case j

                        '_____________________


                        Case 0 '品番
                            ' Resetting at the row's first item makes sure
                            ' InitControl_SetTeiseiSuu never sees slots left over from the
                            ' previous row. Until items 6 and 7 are reached it gets -1.
                            TxtMeisaiseki_Teisei = -1
                            TxtMeisaisuu_Teisei = -1

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_GoodsNo
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                            End With

                            ' Marks item 0 as the row's start box. Item 1 is the line number box
                            ' and item 2 the first input box, and item 24 closes the row.
                            ClsRef_DKind.Cls_MeisaiInfo.SetStartText(IntMeisaiRow, IntMeisaiSlot, ClsRef_DKind.Cls_TextBox(IntMeisaiSlot))

                        Case 1 '内訳No
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_UchiWakeNo
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)

                            End With
                            ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(IntMeisaiRow, ClsRef_DKind.Cls_TextBox(IntMeisaiSlot))

                        Case 2 '商品コード
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Goodsomote
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .SetLabel = Lbl_Hyakaten01_GoodsNo
                                .LostFocusDataChange = True
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)
                            ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(IntMeisaiRow, ClsRef_DKind.Cls_TextBox(IntMeisaiSlot))

                            ' Goods help uses the goods table plus the Tbl_Tanka table, and the
                            ' help and write buttons come from this row's own control set. Unlike
                            ' the customer box, this runs for every row with False and always
                            ' attaches its function keys.
                            Set_HelpList(ClsRef_DKind, IntMeisaiSlot, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, NSDSystemTable.TableNo.Tbl_Tanka, ClsCMeisai(IntMeisaiRow).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Help, RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Goodsomote), ClsCMeisai(IntMeisaiRow).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Write, RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Goodsomote), True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntMeisaiSlot), Cls_FKey.Int_Key_HELPList)

                            SetFKey(ClsRef_DKind.Cls_TextBox(IntMeisaiSlot), Cls_FKey.Int_Key_ShowWritePg)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntMeisaiSlot), Cls_FKey.Int_Key_ShowWritePg2)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntMeisaiSlot), Cls_FKey.Int_Key_Delete)

                            ' The item 2 box of each row gets the help, both write-form keys,
                            ' delete and insert.
                            SetFKey(ClsRef_DKind.Cls_TextBox(IntMeisaiSlot), Cls_FKey.Int_Key_INSERT)

                        Case 3 'A 細目No
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_A
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .SetLabel = Lbl_Hyakaten01_A
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)


                        Case 4 '品名
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_HinName

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .SetLabel = Lbl_Hyakaten01_HinName
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)

                        Case 5 '発注数

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_HatyuSu
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                ' Quantity boxes use "#,0.##", so 12 shows as 12 and 12.345 as
                                ' 12.35.
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0.##"
                                .SetLabel = Lbl_Hyakaten01_HatyuSuu
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)

                        Case 6 '訂正納品数

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_TeiseiNouhinSuu

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0.##"
                                .SetLabel = Lbl_Hyakaten01_TeiseiNouhinSuu
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)
                            ' Stored so InitControl_SetTeiseiSuu can pair this row's
                            ' TeiseiNouhinSuu box with its NouhinSuu box once item 7 has run.
                            TxtMeisaiseki_Teisei = IntMeisaiSlot

                        Case 7 '納品数

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_NouhinSuu

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0.##"
                                .SetLabel = Lbl_Hyakaten01_NouhinSuu
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)
                            ' From this item on, both slots of the current row are known when
                            ' InitControl_SetTeiseiSuu runs.
                            TxtMeisaisuu_Teisei = IntMeisaiSlot

                        Case 8 '単位
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Unit

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .SetLabel = Lbl_Hyakaten01_Unit
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)

                        Case 9 '現価単価

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_GenkaTanka

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)

                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                ' Unit prices use "#,0.00", which always shows two decimals, so
                                ' 1500 shows as 1,500.00.
                                .MoneyChangeFormat = "#,0.00"

                                .SetLabel = Lbl_Hyakaten01_GenkaTanka
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)

                        Case 10 '訂正現価金額

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_TeiseiGenkaKin

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0"


                                .SetLabel = Lbl_Hyakaten01_TeiseiGenkaKin
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)
                            ' Per-row slot of TeiseiGenkaKin, the row counterpart of the header's
                            ' 1_2 box. InitControl_MeisaiReDim is the sizing call run before this
                            ' loop.
                            ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_2(IntMeisaiRow) = IntMeisaiSlot


                        Case 11

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_GenkaKin
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0"

                                .SetLabel = Lbl_Hyakaten01_GenkaKin
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)
                            ' Per-row GenkaKin slot, matching the header's 1_1 box. 2_1 and 2_2
                            ' follow in items 15 and 14.
                            ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_1(IntMeisaiRow) = IntMeisaiSlot
                        Case 12 '控除

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Hikiai
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)

                                .SetLabel = Lbl_Hyakaten01_Hikiai
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)

                        Case 13 '売価単価

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_BaikaTanka
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)

                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0.00"

                                .SetLabel = Lbl_Hyakaten01_BaikaTanka
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)

                        Case 14 '訂正売価金額

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_TeiseiBaikaKin

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0"


                                .SetLabel = Lbl_Hyakaten01_TeiseiBaikaKin
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)
                            ' Per-row TeiseiBaikaKin slot, matching the header's 2_2 box.
                            ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex2_2(IntMeisaiRow) = IntMeisaiSlot

                        Case 15

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_BaikaKin


                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0"


                                .SetLabel = Lbl_Hyakaten01_BaikaKin

                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)

                            ' Per-row BaikaKin slot, matching the header's 2_1 box.
                            ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex2_1(IntMeisaiRow) = IntMeisaiSlot

                        Case 16 ''入数ラベル
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_D


                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)


                                .SetLabel = Lbl_Hyakaten01_D
                            End With
                            SetObjCtrol(GrpOb, GB_Meisai_Hyakaten01)

                        Case 17
                            ' Items 17 to 24 only bind their text box, with no label, format or
                            ' group of their own.
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_ShouhinNo
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                            End With


                        Case 18 '単位2
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Unit2

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                            End With

                        Case 19
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Jyan1

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                            End With

                        Case 20
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Jyan2

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                            End With

                        Case 21
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Jyan3

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                            End With

                        Case 22
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Jyan4

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                            End With

                        Case 23
                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Jyan5

                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                            End With

                        Case 24

                            EMeisaiIndex = RalmeLia.NSDD_Meisai_Hyakaten01.SyneLinIndex.Txt_Hyakaten01_Jyan6
                            With ClsRef_DKind.Cls_TextBox(IntMeisaiSlot)
                                .SetTextBox = ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)
                            End With
                            ' Item 24 is the last item of a row, so the row ends here. A different
                            ' IntMeisaiMaxIndex would need this marker moved.
                            ClsRef_DKind.Cls_MeisaiInfo.SetEndText(IntMeisaiRow, IntMeisaiSlot, ClsRef_DKind.Cls_TextBox(IntMeisaiSlot))

                        Case Else
                            ' A row item above 24 ends the whole row loop, so no later rows are
                            ' built.
                            Exit Do

                    End Select

                    ' Starts True. The visibility then depends on what IsDenpyouInputTextBox
                    ' leaves in this variable.
                    Dim BlnEnableStyle As Boolean = True


                    ' This acts on the raw form control for the row item, not on the NSDTextBox
                    ' wrapper. Header boxes get no such step in this method.
                    With ClsCMeisai(IntMeisaiRow).Ctrl_Txt(EMeisaiIndex)

                        ' The table decides, per row item number j, whether the box can take
                        ' input. Every row gets the same answer for the same item.
                        .Enabled = ClsPub_SystemTableWrite.IsDenpyouInputTextBox(IntCommonMeisaiTableNo, j, 0, BlnEnableStyle, -1)

                        .Visible = BlnEnableStyle

                    End With

                    ' Cases 0, 1 and 17 to 24 of the row loop set no group. Those fields get
                    ' whatever group GrpOb last held, which is the row group before the first row.
                    If GrpOb Is Nothing = False Then
                        ' Every row box gets the row group either from its own case or from the
                        ' value set before the loop.
                        ClsRef_DKind.Cls_TextBox(IntMeisaiSlot).AddLabelCtrl(GrpOb, False)

                    End If
                    If GrpOb2 Is Nothing = False Then
                        ' A non-Nothing GrpOb2 here can only come from the header loop, since the
                        ' row loop never assigns it.
                        ClsRef_DKind.Cls_TextBox(IntMeisaiSlot).AddLabelCtrl(GrpOb2, False)
                    End If

                    '____________________
                    InitControl_OneTextBoxItem(ClsRef_DKind, IntMeisaiSlot, j, ClsItems2, BlnSetHelpList)
                    ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IntMeisaiSlot))

                    '標準書式情報を統一(各テキストボックスの標準フォントサイズ、場所などを記録)
                    InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntMeisaiSlot))

                    ' Runs after every row box, not once per row. While the row's items 6 and 7
                    ' are still ahead, it gets -1 for the slots not yet seen.
                    InitControl_SetTeiseiSuu(ClsRef_DKind, TxtMeisaiseki_Teisei, TxtMeisaisuu_Teisei)

                    i += 1
                    j += 1
                End If
            Loop

            ' Hands over the per-item row lists with the row index table, after every row has been
            ' built.
            Set_AddChangeGetTextBox(ClsRef_DKind, ClsMeisai, ClsCIndex2)

            '最後に書式設定を設定する
            If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing = True Then
                ' Both objects are created only when missing, so move info and controls from an
                ' earlier call are kept and added to.
                ClsRef_DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
            End If
            If ClsRef_DKind.Cls_CtrlList Is Nothing = True Then
                ClsRef_DKind.Cls_CtrlList = New ArrayList
            End If

            'それぞれ設定
            'ヘッダーの作成
            Dim ClsPgDenpyouCtrlSetting As New NSD_PG_DenpyouCtrlSettingInfo
            ' One settings object is reused for every move entry. Fields not written for an entry
            ' keep the previous entry's values, so InitControl_SetDenpyouCtrlInfo must take what
            ' it needs on each call.
            ClsPgDenpyouCtrlSetting.Cls_DKind = ClsRef_DKind

            ' Reads the move list for the Hyakaten large kind in Uriage style with table number 0.
            ' It sets the order of focus moves and skip groups across header, row and footer
            ' controls.
            Dim ClsCtrlMInfo As NSDControlMove.NSD_CM_MoveInfo_List = ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo(NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, IntDTableNo2)

            Dim ClsCurrentMeisaiTableFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
            Dim IntMaxColIndex As Integer

            ' There is one counter per row field index, 0 to IntMeisaiMaxIndex. It must be
            ' declared outside the loop so counts build up across the whole move list.
            Dim IntMeisaiRowNo(IntMeisaiMaxIndex) As Integer '細目何行目に存在するか
            ' Each entry names a table item and whether it belongs to the header, row or footer
            ' area.
            For IKoumokuIndex As Integer = 0 To ClsCtrlMInfo.List.Length - 1
                ClsCurrentMeisaiTableFieldInfo = Nothing
                Dim ClsCMListInfo As NSDControlMove.NSD_CM_MoveInfo = ClsCtrlMInfo.List(IKoumokuIndex)

                ' Starts as Tbl_Unknown, so an entry with an unlisted style asks for a field in
                ' that table.
                Dim ETableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

                'テーブルの設定を取得
                Dim IntTableIndex As Integer = ClsCMListInfo.IntCls_IndexNo

                Select Case ClsCMListInfo.IntCls_HeaderMeisaiStyle
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                        ETableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        ETableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai

                    ' Footer entries read the header table, the same way the header loop gives
                    ' footer-area boxes header table items.
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        ETableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                End Select
                'テーブルのインデックスからコントロールの情報を取得
                ClsPub_SystemTableWrite.GetTableFieldName(ETableNo, IntTableIndex, ClsCurrentMeisaiTableFieldInfo, IntDTableNo)
                ' Stays 0 for header and footer entries. Row entries set it to their 1-based row
                ' number.
                IntMaxColIndex = 0

                Dim ClsPgDenpyouSetting As NSD_PG_DenpyouCtrlSettingInfo = ClsPgDenpyouCtrlSetting

                Dim IndexNo As Integer = 0
                Select Case ClsCMListInfo.IntCls_HeaderMeisaiStyle
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header, NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer

                        ' Header and footer entries use their slot directly, so a header item maps
                        ' to the same slot the header loop filled.
                        IndexNo = ClsCIndex.Items(IntTableIndex)
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai

                        IndexNo = ClsCIndex2.Items(IntTableIndex)
                        ' The nth time a row box position appears in the list, it is taken as that
                        ' box in row n - 1. Example: with 30 header boxes, 20 per row and position
                        ' 5, the first entry gives 5 + 30 + 0 = 35 and the second gives 5 + 30 +
                        ' 20 = 55, matching the row loop's slots for rows 0 and 1.
                        IntMeisaiRowNo(IndexNo) += 1
                        IntMaxColIndex = IntMeisaiRowNo(IndexNo)
                        '細目の位置を割り出す
                        IndexNo += IntHeaderTextBoxCount + ((IntMeisaiRowNo(IndexNo) - 1) * IntMeisaiTextBoxCount)


                End Select
                ' Only text box and check box fields set a style and index. Other kinds leave both
                ' from the previous entry.
                Select Case ClsCurrentMeisaiTableFieldInfo.Int_ControlKind
                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox '通常テキストボックス
                        ClsPgDenpyouSetting.Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        ClsPgDenpyouSetting.Int_TxtBoxIndex = IndexNo


                    Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox

                        ClsPgDenpyouSetting.Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        ClsPgDenpyouSetting.Int_CheckBoxIndex = IndexNo
                End Select

                ClsPgDenpyouSetting.Ctrl_TabPage = Nothing
                ' Controls with the same skip group number are handled as one group by the skip
                ' list built after the loop.
                ClsPgDenpyouSetting.Int_SkipGroupNo = ClsCurrentMeisaiTableFieldInfo.Int_SkipGroupNo
                ' Int_SIndex keeps the raw table item number, while Int_TxtBoxIndex or
                ' Int_CheckBoxIndex hold the resolved slot.
                ClsPgDenpyouSetting.Int_SIndex = ClsCMListInfo.IntCls_IndexNo


                ClsPgDenpyouCtrlSetting.Int_AfterMoveCount1 = ClsCMListInfo.IntCls_AfterMoveCount
                ClsPgDenpyouCtrlSetting.Cls_CM_MInfo = ClsCMListInfo
                ' Passes the field info and the row number, 0 for header and footer, with the
                ' settings filled for this entry.
                InitControl_SetDenpyouCtrlInfo(ClsPgDenpyouCtrlSetting, ClsCurrentMeisaiTableFieldInfo, IntMaxColIndex)


            Next
            '各伝票毎に違う
            With ClsRef_DKind.Cls_CtrlMoveInfo


                '細目の移動を行うコントロールインデックス指定

                'ほかのコントロールより先にコントロールにフォーカスがある時、Shift+Tabキーで最初にフォーカスが移動するコントロール
                .Cls_FirstBeforeCtrl = Txt_Search01

                '_______________
                .Cls_LastNextCtrl = P_END_Hyakaten01

                ' Set together with Cls_LastNextCtrl for moves past the last control.
                .BlnCls_LastNextCtrl_MoveAndReturn = True
            End With
            '_____________

            ClsPgDenpyouCtrlSetting.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception
            ' Shows the exception text in an error box owned by this form. Nothing built before
            ' the failure is undone.
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub
#End Region

End Class
