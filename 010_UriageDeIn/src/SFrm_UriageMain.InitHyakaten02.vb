Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "百貨店２号のコントロール初期処理"

    ''' <summary>
    ''' 百貨店２号コントロールの初期処理
    ''' </summary>
    ''' <param name="ClsRef_DKind">デフォルトでは、Cls_DKindになります。</param>
    ''' <remarks></remarks>
    Private Sub InitControl_Hyakaten02(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' Any exception raised below stops the setup at that point and is shown to the user in an
        ' error message box. Boxes, indices and list entries already written into ClsRef_DKind
        ' stay as they are, and nothing is rethrown to the caller.
        Try
            '********************************************************************
            '内部で使用する変数
            '********************************************************************
            Dim LocalClass_NSDPgSystemInfo_DenpyouStyle As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
            ' Only one settings object is created further down, and it is reused for every entry
            ' of the move list. Each pass overwrites just the members it sets, so values can carry
            ' over between entries.
            Dim LocalInfo_DenpyouCtrlSetting As NSD_PG_DenpyouCtrlSettingInfo
            ' Indexed by header field number. Only text box fields get an empty ArrayList, and the
            ' whole array is then handed with the header slot map to Set_AddChangeGetTextBox after
            ' the header loop.
            Dim AddTableNameMeisai As ArrayList()
            Dim DtlTableNameMeisai As ArrayList()
            ' Indexed by detail column number, 0 through 23. It is filled lazily in the same way
            ' as AddTableNameMeisai and then goes to Set_AddChangeGetTextBox together with the
            ' detail slot map.
            Dim AddSubTableNameBody As ArrayList()

            '複数取得テーブル名情報格納用変数（ヘッダー部分）
            Dim ITableItem_Header As NSDSystemTableWrite.NSDTableItemIndexInfo
            ' Input item lists are read by field number, and each item's Int_ControlKind decides
            ' whether that field gets a text box at all.
            Dim IInputItem_Header As NSDSystemTableWrite.NSDTableItemInputInfo
            '複数取得テーブル名情報格納用変数（フッター部分）
            Dim ITableItem_Footer As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim IInputItem_Footer As NSDSystemTableWrite.NSDTableItemInputInfo
            '複数取得テーブル名情報格納用変数（明細行）
            Dim ITableItem_Siire As NSDSystemTableWrite.NSDTableItemIndexInfo
            ' The variable name aside, this pair is loaded from MtblNo_UriageMeisai and is indexed
            ' by detail column number, so every row shares the same entries.
            Dim IInputItem_Siire As NSDSystemTableWrite.NSDTableItemInputInfo
            '複数取得テーブル名情報格納用変数（明細部分）
            Dim ITableItem_Detail As NSDControlMove.NSD_CM_MoveInfo_List

            '現在の処理行数カウント用
            Dim IntCount As Integer
            '現在の処理行数カウント用
            Dim IntCountX As Integer
            ' Zero-based detail row. It advances each time the column number wraps past
            ' IntMeisaiAllCount.
            Dim IntMeisaiRow As Integer
            '現在の処理行数カウント用
            Dim IntCountY As Integer
            'ヘッダー・明細・フッターのテキストボックス数
            Dim IntHeaderTextCount As Integer
            ' The text box counts size Cls_TextBox and supply the offsets that turn a detail
            ' column slot into a box index for a given row.
            Dim IntMeisaiTextCount As Integer
            Dim IntFooterTextCount As Integer
            'ヘッダー・明細・フッターの全項目数
            Dim IntHeaderAllCount As Integer
            ' The All values are last field numbers rather than counts. They serve as inclusive
            ' loop bounds and as array upper bounds.
            Dim IntMeisaiAllCount As Integer
            Dim IntFooterAllCount As Integer
            'テキストボックス総数
            Dim IntTextBoxCount As Integer
            '美箱ヘッダー、美箱フッター、伝票ヘッダーフッターシェアード定数
            Dim Const_TblFKind As Integer = 2
            '明細部分シェアード定数
            Dim Const_TblMKind As Integer = 1
            '各コントロールが利用しているテーブル番号判断用変数
            Dim IntTable As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            ' Field numbers, input items and slot maps for the detail columns are read from this
            ' table.
            Dim MtblNo_UriageMeisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' This stays Tbl_Unknown throughout, and the footer counts and lists below are read
            ' with it.
            Dim MtblNo_Siire As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            ' These locals refer to the form's header control set, its array of detail row control
            ' sets and its footer control set, so the loops reach the controls through short
            ' names.
            Dim ClsLocal_NsdD_Head_Hyakaten02 As RalmeLia.NSDD_Head_Hyakaten02
            Dim ClsLocal_NsdD_Meisai_Hyakaten02() As RalmeLia.NSDD_Meisai_Hyakaten02
            Dim ClsLocal_NsdD_Footer_Hyakaten02 As RalmeLia.NSDD_Footer_Hyakaten02

            '伝票ヘッダー情報を用いて、伝票票種別を取得する。
            Dim DenpyouHeaderKindNo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND
            '機能変数 -START
            ClsLocal_NsdD_Head_Hyakaten02 = NsdD_Head_Hyakaten02
            ' The detail loop still indexes the form field Cls_InputMeisai_Hyakaten02 directly.
            ' Both names refer to the same array, so either gives the same row control set.
            ClsLocal_NsdD_Meisai_Hyakaten02 = Cls_InputMeisai_Hyakaten02
            ' The detail row limit is the number of row control sets on the form.
            ClsRef_DKind.Int_MaxMeisaiCount = ClsLocal_NsdD_Meisai_Hyakaten02.Length
            ClsLocal_NsdD_Footer_Hyakaten02 = NsdD_Footer_Hyakaten02
            LocalClass_NSDPgSystemInfo_DenpyouStyle = New ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
            ' The kind reported by ClsRef_DKind selects which entry of Cls_DayPcDateInfo supplies
            ' the date style used for the tax and billing date indices.
            DenpyouHeaderKindNo = ClsRef_DKind.Get_DenpyouHeaderKind
            '伝票ヘッダー情報に値があれば
            If DenpyouHeaderKindNo <> NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown Then
                ' The style object is replaced only when the header kind is known. Otherwise the
                ' date indices below go into the fresh default instance.
                LocalClass_NSDPgSystemInfo_DenpyouStyle = ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(DenpyouHeaderKindNo)
            End If
            '機能変数 -END
            '基本情報 -START

            'グループボックスの文字色を黒に設定
            InitCtrol_SetForeColorBlack(GB_Hyakaten02)
            ' All four group boxes are given black text before any box is bound to them.
            InitCtrol_SetForeColorBlack(GB_Head_Hyakaten02)
            InitCtrol_SetForeColorBlack(GB_Meisai_Hyakaten02)
            InitCtrol_SetForeColorBlack(GB_Footer_Hyakaten02)

            'テーブル名設定用ArrayList初期処理
            ReDim AddTableNameMeisai(46)
            ' The upper bound 46 matches the last field number handled in the header loop, and 23
            ' matches the last detail column.
            ReDim AddSubTableNameBody(23)
            ReDim DtlTableNameMeisai(0)

            '複数取得テーブル用情報取得（テキストボックス数）
            IntHeaderTextCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntTable, Const_TblFKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' This is the count for one detail row. The array size multiplies it by
            ' IntCls_MaxMeisaiGyouCount for the same kind constant.
            IntMeisaiTextCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MtblNo_UriageMeisai, Const_TblFKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' The footer count is read with MtblNo_Siire, and it enters the array size after all
            ' detail rows.
            IntFooterTextCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MtblNo_Siire, Const_TblFKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '複数取得テーブル用情報取得（全項目数）
            IntHeaderAllCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntTable, Const_TblFKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' IntMeisaiAllCount is the last detail column number, so one row spans
            ' IntMeisaiAllCount + 1 field numbers, skipped fields included.
            IntMeisaiAllCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MtblNo_UriageMeisai, Const_TblFKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntFooterAllCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MtblNo_Siire, Const_TblFKind, NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' The default indexer of ClsPub_SystemTableWrite returns the per-field input items for
            ' a table and kind constant.
            IInputItem_Header = ClsPub_SystemTableWrite(IntTable, Const_TblFKind)
            ' TableCtrlIndex maps a field number to its text box slot. The header loop uses that
            ' slot directly as the index into Cls_TextBox.
            ITableItem_Header = ClsPub_SystemTableWrite.TableCtrlIndex(IntTable, Const_TblFKind)
            IInputItem_Siire = ClsPub_SystemTableWrite(MtblNo_UriageMeisai, Const_TblFKind)
            ' The slots from this map are per row. The detail loop adds the header and earlier-row
            ' offsets to them.
            ITableItem_Siire = ClsPub_SystemTableWrite.TableCtrlIndex(MtblNo_UriageMeisai, Const_TblFKind)
            IInputItem_Footer = ClsPub_SystemTableWrite(MtblNo_Siire, Const_TblFKind)
            ITableItem_Footer = ClsPub_SystemTableWrite.TableCtrlIndex(MtblNo_Siire, Const_TblFKind)

            '複数取得テーブルの１行|列目を格納する際の要素数（ヘッダー部は表の１行目にある。）
            IntTextBoxCount = IntHeaderTextCount + IntMeisaiTextCount * IntCls_MaxMeisaiGyouCount(Const_TblFKind) + IntFooterTextCount
            ' ReDim without Preserve drops any boxes held from an earlier call.
            ReDim ClsRef_DKind.Cls_TextBox(IntTextBoxCount - 1)
            ' An existing list is reused and the boxes below are appended to it.
            If ClsRef_DKind.Cls_TextBoxList Is Nothing Then
                ClsRef_DKind.Cls_TextBoxList = New ArrayList
            End If
            ' This is the field number counter for the header loop. It is also the Select key that
            ' binds each field to its control.
            IntCountY = 0
            ' InsCtrl is not cleared per field the way InsCtrlList is. It is passed to SetObjCtrol
            ' with a group box, and then attached to the current box through AddLabelCtrl whenever
            ' it is not Nothing.
            Dim InsCtrl As Object = Nothing
            Dim InsCtrlList As Object = Nothing
            ' This standard index goes into each box's TableInfo. In the detail loop it takes the
            ' box index of each row's column 0.
            Dim IntSTxt As Integer = 0

            '日付コントロールのインデックス番号
            ReDim ClsRef_DKind.Int_HeaderTextIndexList(IntHeaderAllCount)
            ' This sizes slots 0 to 2 on ClsRef_DKind itself. The date fields below write into the
            ' style object's own IntCls_SetDay2_TextBoxIndex.
            ReDim ClsRef_DKind.IntCls_SetDay2_TextBoxIndex(2)

            '既定値設定中に日付クリア処理が発動している場合の対策
            Init_Calc_HeaderInfo(ClsRef_DKind, 0)

            ' The bound is inclusive, so IntCountY runs from 0 through IntHeaderAllCount.
            ' IntHeaderAllCount is the last field number, not a count.
            Do Until IntCountY > IntHeaderAllCount
                ' A field that is not a text box gets no NSDTextBox and no slot, but it still uses
                ' up a field number.
                If IInputItem_Header.Items(IntCountY).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    ' The skip path still advances the field number, so Int_HeaderTextIndexList
                    ' keeps the default 0 for a skipped field.
                    IntCountY += 1
                    Continue Do
                End If

                'テーブル毎にコントロールのインデックス番号を格納できるようにする。
                If AddTableNameMeisai(IntCountY) Is Nothing Then AddTableNameMeisai(IntCountY) = New ArrayList

                'テキストボックス配列へのインスタンス化
                Dim CtrlIndex As Integer = ITableItem_Header.Items(IntCountY)

                '日付コントロールかどうか、の判定フラグ
                Dim BlnDateCheck As Boolean = False

                'テキストボックスインスタンス化（テーブル順）
                ClsRef_DKind.Cls_TextBox(CtrlIndex) = New NSDTextBox
                ' The header loop passes the running field number IntCountY as the field argument,
                ' along with the slot, the kind constant and the header table.
                InitControl_OneTextBox(ClsRef_DKind, CtrlIndex, IntCountY, Const_TblFKind, IntTable)

                ' TableInfo records the table, the box's own slot and the standard index, so a box
                ' can be traced back to its table and row start.
                Dim ClsTextBoxTableInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                ClsTextBoxTableInfo.TableNo = IntTable
                ClsTextBoxTableInfo.TIndex = CtrlIndex
                ' IntSTxt is changed only in the detail loop, so every header and footer box gets
                ' 0 here.
                ClsTextBoxTableInfo.StdIndex = IntSTxt
                ClsRef_DKind.Cls_TextBox(CtrlIndex).TableInfo = ClsTextBoxTableInfo

                ' Maps a header field number to its box slot. The array was sized to
                ' IntHeaderAllCount + 1, so every field up to the inclusive bound has an entry.
                ClsRef_DKind.Int_HeaderTextIndexList(IntCountY) = CtrlIndex

                'コントロールインデックス番号を初期化=-1は、該当ヘッダーコントロール無し。
                Dim IntControlIndex_HCtrlText As RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex = -1
                ' Cases 3 to 46 set exactly one of these two indices. Fields 0 to 2 leave both at
                ' -1, so the shared binding block after the Select is skipped for them.
                Dim IntControlIndex_FCtrlText As RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex = -1

                '特別処理B
                Dim IntNameCtrlIndex As Integer = -1

                Dim KeyCodeList() As System.Windows.Forms.Keys = Nothing
                '初期値設定対象フラグ
                Dim BlnCommonTextBox As Boolean = False
                'お金計算が必要なテキストボックス（外消費税計算が必要なテキストボックスはこのフラグをTrueにする。）
                Dim BlnMoneySetKanma_Flag As Boolean = False
                ' The money flag and the format string both start off, so only the cases that set
                ' them give a box comma formatting.
                Dim MoneyChangeFormatStr As String = Nothing
                ' This is cleared on every field so that the extra label attached for fields 28
                ' and 29 does not carry over to later fields.
                InsCtrlList = Nothing

                'Visualコントロールとテキストボックスを紐づけする。
                Select Case IntCountY
                    ' Fields 0 to 2 are bound straight to named form controls and labels rather
                    ' than to the header control set.
                    Case 0
                        'コントロールとの紐づけ
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Txt_JisyaDenpyouNo
                            .SetLabel = Lbl_DenpyouNo
                            SetObjCtrol(InsCtrl, GB_Denpyou)
                            ' LostFocusDataChange is set directly here. Header and footer set
                            ' boxes get it only through the money flag.
                            .LostFocusDataChange = True
                        End With
                        ' The slot of this box is kept on the kind object, so other code can find
                        ' the own document number box without scanning the array.
                        ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = CtrlIndex
                        '初期値設定対象フラグをONにする。
                        BlnCommonTextBox = True

                    ' Field 1 is bound to Txt_Customer, and its search list uses the form buttons
                    ' Btn_Help_Customer and Btn_Write_Customer.
                    Case 1
                        'コントロールとの紐づけ
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Txt_Customer
                            .SetLabel = Lbl_Customer
                            SetObjCtrol(InsCtrl, GB_Customer)
                            .LostFocusDataChange = True
                        End With
                        '検索リスト設定が無ければ、検索リスト登録処理を行う。
                        If BlnCls_SetCustomerHelpList = False Then
                            ' The flag is declared outside this method, so it survives between
                            ' calls. Only the first call registers the search list with False as
                            ' the last argument and assigns the three function keys.
                            Set_HelpList(ClsRef_DKind, CtrlIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, NSDSystemTable.TableNo.Tbl_Unknown, Btn_Help_Customer, Btn_Write_Customer, True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)
                            ' The search list, write screen and delete keys are assigned to the
                            ' customer box on the first call only.
                            SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_HELPList)
                            SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_ShowWritePg)
                            SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_Delete)
                            '検索リスト設定フラグをONにする。
                            BlnCls_SetCustomerHelpList = True
                        Else
                            ' Later calls pass the same tables and buttons with True as the last
                            ' argument, and they set no function keys.
                            Set_HelpList(ClsRef_DKind, CtrlIndex, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, NSDSystemTable.TableNo.Tbl_Unknown, Btn_Help_Customer, Btn_Write_Customer, True, True, NSDSystemTable.TableNo.Tbl_Unknown, True)
                        End If
                        '初期値設定対象フラグをONにする。
                        BlnCommonTextBox = True

                    Case 2
                        'コントロールとの紐づけ
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Txt_CustomerName
                            ' The name box shares Lbl_Customer and GB_Customer with the customer
                            ' code box of field 1.
                            .SetLabel = Lbl_Customer
                            SetObjCtrol(InsCtrl, GB_Customer)
                        End With
                        '初期値設定対象フラグをONにする。
                        BlnCommonTextBox = True

                    ' Cases 3 to 24 only pick a header control set index. The block after the
                    ' Select then binds the text box and label from the header set.
                    Case 3
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_DenpyouKbn
                    Case 4
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_TorihikiKbn
                    Case 5
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Date
                        ' Ctrl_Button returns the header set's Button_DateToRe button for the same
                        ' index as the date box, and Set_DateButton ties it to this slot.
                        Set_DateButton(ClsRef_DKind, CtrlIndex, ClsLocal_NsdD_Head_Hyakaten02.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_DateToRe, RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Date))
                        ' The date indices are written into the style object that the tax date
                        ' setup receives after the loop.
                        LocalClass_NSDPgSystemInfo_DenpyouStyle.IntCls_SetDay_TextBoxIndex = CtrlIndex
                        ' Slot 0 of the style's second-day array holds this date box. Slot 1 gets
                        ' the Date2 box in field 6.
                        LocalClass_NSDPgSystemInfo_DenpyouStyle.IntCls_SetDay2_TextBoxIndex(0) = CtrlIndex
                        ' Int_SeikyuTaisyouDay 0 picks this date as the billing check day and 1
                        ' picks the second date. Int_TaxTaisyouDay 0, 1 and 2 pick this date, the
                        ' second date and the footer billing date in the same way.
                        Select Case LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_SeikyuTaisyouDay
                            ' Any Int_SeikyuTaisyouDay value other than 0 and 1 is matched by
                            ' neither field 5 nor field 6, so Int_SeikyuCheckDayIndex keeps
                            ' whatever the style object already held.
                            Case 0
                                LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_SeikyuCheckDayIndex = CtrlIndex
                            Case Else
                                '消費税込み計算対象外
                        End Select
                        ' Fields 5, 6 and 36 each test Int_TaxTaisyouDay against a different
                        ' value, so at most one of them writes Int_TaxCheckDayIndex.
                        Select Case LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay
                            Case 0
                                LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_TaxCheckDayIndex = CtrlIndex
                            Case Else
                                '消費税込み計算対象外
                        End Select

                        ' The date box gets the search list key in addition to its reset button.
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_HELPList)
                    Case 6
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Date2
                        Set_DateButton(ClsRef_DKind, CtrlIndex, ClsLocal_NsdD_Head_Hyakaten02.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_DateToRe, RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Date2))
                        ' The Date2 box fills slot 1, next to the field 5 box in slot 0.
                        LocalClass_NSDPgSystemInfo_DenpyouStyle.IntCls_SetDay2_TextBoxIndex(1) = CtrlIndex
                        Select Case LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_SeikyuTaisyouDay
                            Case 1
                                LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_SeikyuCheckDayIndex = CtrlIndex
                            Case Else
                                '消費税込み計算対象外
                        End Select
                        Select Case LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay
                            Case 1
                                LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_TaxCheckDayIndex = CtrlIndex
                            Case Else
                                '消費税込み計算対象外
                        End Select
                        ' Like field 5, the second date box gets the search list key.
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_HELPList)

                    Case 7
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_CustomerCode
                    Case 8
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_CustomerName
                    Case 9
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_BumonCode
                    Case 10
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_BumonName
                    Case 11
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_TantousyaCode
                    Case 12
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_TantousyaName
                    Case 13
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Bikou1
                    Case 14
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Bikou2
                    Case 15
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Bikou3
                    ' The order of cases in the Select does not matter here. Field 24 belongs to
                    ' the header control set like fields 3 to 23.
                    Case 24
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Tantousyakakunin
                    Case 16
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_ChekLAST1_1
                    Case 17
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Syouhizei
                    Case 18
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_SeikyuNo
                    Case 19
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_ChekLAST1_2
                    Case 20
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Syouhizei1
                    Case 21
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_ChekLAST2_1
                    Case 22
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Syouhizei2
                    Case 23
                        'コントロールとの紐づけ
                        IntControlIndex_HCtrlText = RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex.Index_Footer1

                    ' Cases 25 to 46 pick a footer control set index instead, so the footer branch
                    ' of the binding block is used.
                    Case 25
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_HatyuuGoukei
                    Case 26
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_TeiseiGoukei
                    ' The quantity total shows one decimal place, so 1234.5 shows as "1,234.5".
                    ' Its extra label is attached through InsCtrlList.
                    Case 28
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_HatyuuSuu
                        ' In the footer branch, the money flag also turns on LostFocusDataChange
                        ' for this box.
                        BlnMoneySetKanma_Flag = True
                        MoneyChangeFormatStr = "#,0.0"

                        SetObjCtrol(InsCtrlList, Lbl_Hyakaten02_HatyuuSuu)
                    Case 29
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_TeiseiSuu
                        ' Field 29 gets its own label through InsCtrlList, but it keeps the money
                        ' flag off and has no format string.
                        SetObjCtrol(InsCtrlList, Lbl_Hyakaten02_TeiseiSuu)
                    Case 30
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_GenkaKin
                        ' Money totals have no decimals, so 1234567 shows as "1,234,567".
                        BlnMoneySetKanma_Flag = True
                        MoneyChangeFormatStr = "#,0"

                        ' The footer amounts are recorded for tax totals as follows: GenkaKin to
                        ' index 1_1, GenkaKin_Keigen to 1_2, BaikaKin_Keigen to 2_1,
                        ' BaikaKin_TaxCut to 2_2. BaikaKin and GenkaKin_TaxCut go to the two
                        ' display indices.
                        ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_1 = CtrlIndex
                    Case 31
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_BaikaKin
                        BlnMoneySetKanma_Flag = True
                        MoneyChangeFormatStr = "#,0"

                        ClsRef_DKind.IntCls_TaxDispIndex = CtrlIndex
                    Case 32
                        'コントロールとの紐づけ（軽減税率軽減対応 軽減）
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_GenkaKin_Keigen
                        BlnMoneySetKanma_Flag = True
                        MoneyChangeFormatStr = "#,0"

                        ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_2 = CtrlIndex
                    Case 33
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_BaikaKin_Keigen
                        BlnMoneySetKanma_Flag = True
                        MoneyChangeFormatStr = "#,0"

                        ClsRef_DKind.IntCls_HeaderTaxMoneyIndex2_1 = CtrlIndex
                    Case 34
                        'コントロールとの紐づけ（軽減税率軽減対応 軽減）
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_GenkaKin_TaxCut
                        BlnMoneySetKanma_Flag = True
                        MoneyChangeFormatStr = "#,0"

                        ClsRef_DKind.IntCls_TaxCutDispIndex = CtrlIndex
                    Case 35
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_BaikaKin_TaxCut
                        BlnMoneySetKanma_Flag = True
                        MoneyChangeFormatStr = "#,0"

                        ClsRef_DKind.IntCls_HeaderTaxMoneyIndex2_2 = CtrlIndex
                    ' GoukeiBikou is bound like the other footer fields, but it keeps the money
                    ' flag off.
                    Case 27
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_GoukeiBikou
                    Case 36
                        'コントロールとの紐づけ
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_SeikyuYMD
                        ' The footer set supplies the date reset button for the billing date, in
                        ' the same way the header set does for fields 5 and 6.
                        Set_DateButton(ClsRef_DKind, CtrlIndex, ClsLocal_NsdD_Footer_Hyakaten02.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_DateToRe, RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_SeikyuYMD))
                        ' Int_SeikyuDayIndex is set for field 36 whatever Int_TaxTaisyouDay holds.
                        LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_SeikyuDayIndex = CtrlIndex
                        ' Only an Int_TaxTaisyouDay of 2 makes this footer date the tax check day.
                        Select Case LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_TaxTaisyouDay
                            Case 2
                                LocalClass_NSDPgSystemInfo_DenpyouStyle.Int_TaxCheckDayIndex = CtrlIndex
                            Case Else
                                '消費税込み計算対象外
                        End Select
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_HELPList)
                    Case 37
                        ' Fields 37 to 42 only record their box index. Their money flag stays
                        ' False, so they get no comma format.
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_TaxGenkaKin1
                        ClsRef_DKind.IntCls_Header_TaxGenkaKin1_Index = CtrlIndex
                    Case 38
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_TaxGenkaKin2
                        ClsRef_DKind.IntCls_Header_TaxGenkaKin2_Index = CtrlIndex
                    Case 39
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_TaxGenkaKin3
                        ClsRef_DKind.IntCls_Header_TaxGenkaKin3_Index = CtrlIndex
                    Case 40
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_TaxBaikaKin1
                        ClsRef_DKind.IntCls_Header_TaxBaikaKin1_Index = CtrlIndex
                    Case 41
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_TaxBaikaKin2
                        ClsRef_DKind.IntCls_Header_TaxBaikaKin2_Index = CtrlIndex
                    Case 42
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_TaxBaikaKin3
                        ClsRef_DKind.IntCls_Header_TaxBaikaKin3_Index = CtrlIndex
                    ' Fields 43 to 46 are bound to footer controls and record nothing else on the
                    ' kind object.
                    Case 43
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_Yobi1
                    Case 44
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_Yobi2
                    Case 45
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_Yobi3
                    Case 46
                        IntControlIndex_FCtrlText = RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex.Index_Yobi4
                    ' A text box field numbered above 46 ends the whole header loop here. Its box
                    ' was already created and stored at CtrlIndex, but it is not bound or added to
                    ' Cls_TextBoxList, and no later field is processed.
                    Case Else
                        Exit Do
                End Select

                'テキストボックスにヘッダー、フッター情報を設定する
                If IntControlIndex_HCtrlText <> -1 Then
                    ' Header branch: the text box and label come from the header control set at
                    ' the chosen index, replacing whatever InitControl_OneTextBox left.
                    With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                        .SetTextBox = ClsLocal_NsdD_Head_Hyakaten02.Ctrl_Txt(IntControlIndex_HCtrlText)
                        If IntNameCtrlIndex <> -1 Then
                            .SetComboBox = ClsLocal_NsdD_Head_Hyakaten02.Ctrl_Cmb(CType(IntNameCtrlIndex, RalmeLia.NSDD_Head_Hyakaten02.SyneLinIndex))
                            .SelectKeyCodes = KeyCodeList
                        End If
                        ' The label is read with the same index as the text box, so each header
                        ' box gets its own label.
                        .SetLabel = ClsLocal_NsdD_Head_Hyakaten02.Ctrl_Label(IntControlIndex_HCtrlText)

                        'お金計算が必要なテキストボックスにフラグを設定。
                        .MoneySetKanma = BlnMoneySetKanma_Flag
                        'お金計算書式を設定
                        .MoneyChangeFormat = MoneyChangeFormatStr
                        ' Money boxes always get LostFocusDataChange. Other boxes are left as they
                        ' are.
                        If BlnMoneySetKanma_Flag = True Then .LostFocusDataChange = True

                        ' The header branch ends by passing GB_Head_Hyakaten02 to SetObjCtrol.
                        SetObjCtrol(InsCtrl, GB_Head_Hyakaten02)

                    End With
                ElseIf IntControlIndex_FCtrlText <> -1 Then

                    ' The footer branch mirrors the header branch. It reads the text box and label
                    ' from the footer set and passes GB_Footer_Hyakaten02 to SetObjCtrol.
                    With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                        .SetTextBox = ClsLocal_NsdD_Footer_Hyakaten02.Ctrl_Txt(IntControlIndex_FCtrlText)
                        If IntNameCtrlIndex <> -1 Then
                            .SetComboBox = ClsLocal_NsdD_Footer_Hyakaten02.Ctrl_Cmb(CType(IntNameCtrlIndex, RalmeLia.NSDD_Footer_Hyakaten02.SyneLinIndex))
                            .SelectKeyCodes = KeyCodeList
                        End If
                        .SetLabel = ClsLocal_NsdD_Footer_Hyakaten02.Ctrl_Label(IntControlIndex_FCtrlText)

                        'お金計算が必要なテキストボックスにフラグを設定。
                        .MoneySetKanma = BlnMoneySetKanma_Flag
                        'お金計算書式を設定
                        .MoneyChangeFormat = MoneyChangeFormatStr
                        If BlnMoneySetKanma_Flag = True Then .LostFocusDataChange = True

                        SetObjCtrol(InsCtrl, GB_Footer_Hyakaten02)
                    End With
                End If


                ' Both extra controls are attached with False as the second argument. The
                ' InsCtrlList label goes on after the group control.
                If InsCtrl IsNot Nothing Then ClsRef_DKind.Cls_TextBox(CtrlIndex).AddLabelCtrl(InsCtrl, False)

                If InsCtrlList IsNot Nothing Then ClsRef_DKind.Cls_TextBox(CtrlIndex).AddLabelCtrl(InsCtrlList, False)

                '入力制御用設定を行う
                InitControl_OneTextBoxItem(ClsRef_DKind, CtrlIndex, IntCountY, IInputItem_Header, BlnDateCheck)

                ' Boxes are appended in field order, so the header and footer boxes come before
                ' all detail boxes in the list.
                ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(CtrlIndex))

                '標準コントロールインデックス設定処理
                InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(CtrlIndex))

                '初期値設定欄なら初期値設定コントロールへ追加する。
                InitControl_SetCommonTextBoxInfo(ClsRef_DKind, BlnCommonTextBox, CtrlIndex)

                ' This increment is reached only for a bound field. Skipped fields advance on the
                ' Continue Do path, and Case Else leaves the loop.
                IntCountY += 1
            Loop

            '入仕先・物件・手入力テキストボックスの「項目グリッド・行背景色・前景色変化」登録処理
            Call Set_AddChangeGetTextBox(ClsRef_DKind, AddTableNameMeisai, ITableItem_Header)

            '消費税込み日付設定処理 -START
            InitControl_SetDayPcDateInfo(ClsRef_DKind, LocalClass_NSDPgSystemInfo_DenpyouStyle)
            '消費税込み日付設定処理 -END

            '削除・発注数、訂正数・・・封鎖処理
            '数量グリッドをクリックしないと、数量入力出来ない
            Dim IntTeiseiSuu_TextBoxIndex As Integer = -1
            ' Both quantity indices start at -1 before any detail row is seen.
            Dim IntHatyuuSuu_TextBoxIndex As Integer = -1

            ' The detail loop keeps a running field number, a column within the row, and a row
            ' number.
            IntCountY = IntHeaderAllCount + 1
            ' Example with IntHeaderAllCount 46, IntMeisaiAllCount 23 and 10 rows: the loop covers
            ' field numbers 47 through 46 + 24 * 10 = 286. That is 240 fields, or 24 per row.
            IntCountX = 0
            IntMeisaiRow = 0

            ' The number of boxes in the list at this point is kept in IntCount. This equals
            ' IntHeaderTextCount only when the list was empty on entry and every header text box
            ' was added.
            IntCount = ClsRef_DKind.Cls_TextBoxList.Count

            ' Called with the row count and the last detail field number before the loop writes
            ' Int_MeisaiTextIndexList and the per-row tax index arrays.
            InitControl_MeisaiReDim(ClsRef_DKind, IntCls_MaxMeisaiGyouCount(Const_TblFKind), IntMeisaiAllCount)
            '明細部分の行毎の情報
            ClsRef_DKind.Cls_MeisaiInfo = New NSD_DenpyoDataInfo.NSD_DenpyouMeisaiCtrlInfo(IntCls_MaxMeisaiGyouCount(Const_TblFKind))

            '複数取得テーブル情報をそれぞれのテキストボックスに紐づけ（明細部分）
            Do Until IntCountY > IntHeaderAllCount + (IntMeisaiAllCount + 1) * IntCls_MaxMeisaiGyouCount(Const_TblFKind)
                ' Past the last column, the column wraps to 0 and the row advances. This check
                ' sits at the top of the loop, so the skip path for non-text fields wraps as well.
                If IntCountX > IntMeisaiAllCount Then IntCountX = 0 : IntMeisaiRow += 1
                ' Every row shares the same column definitions, so only the column number is
                ' looked up here.
                If IInputItem_Siire.Items(IntCountX).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    ' On the skip path the column and the field number advance together, and the
                    ' next pass wraps the column if it has passed the last one.
                    IntCountY += 1
                    IntCountX += 1
                    Continue Do
                End If

                'テーブル毎にコントロールのインデックス番号を格納できるようにする。
                If AddSubTableNameBody(IntCountX) Is Nothing Then AddSubTableNameBody(IntCountX) = New ArrayList

                'テキストボックス配列へのインスタンス化
                Dim CtrlIndex As Integer = ITableItem_Siire.Items(IntCountX)
                ' The detail box index is the column's slot, plus all header boxes, plus one row
                ' of detail boxes for each earlier row. Example: slot 5, IntHeaderTextCount 30,
                ' IntMeisaiTextCount 20, row 2 gives 5 + 30 + 20 * 2 = 75.
                CtrlIndex += (IntHeaderTextCount + IntMeisaiTextCount * IntMeisaiRow)

                '日付コントロールかどうか、の判定フラグ
                Dim BlnDateCheck As Boolean = False

                'テキストボックスインスタンス化（テーブル順）
                ClsRef_DKind.Cls_TextBox(CtrlIndex) = New NSDTextBox
                ' Unlike the header loop, this passes the column number, so every row gets the
                ' same per-column input settings.
                InitControl_OneTextBox(ClsRef_DKind, CtrlIndex, IntCountX, Const_TblFKind, MtblNo_UriageMeisai)

                '標準テキストボックスインデックスを取得する処理
                '現状でDT不要。
                Select Case IntCountX
                    Case 0
                        ' Column 0 comes first in each row, so every later box of the row takes
                        ' this box index as StdIndex. If column 0 is not a text box, the value
                        ' left by the previous row is kept.
                        IntSTxt = CtrlIndex
                    Case Else
                        '標準テキストボックスではない
                End Select

                ' The detail TableInfo names MtblNo_UriageMeisai and the full box index, not the
                ' column slot.
                Dim ClsTextBoxTableInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                ClsTextBoxTableInfo.TableNo = MtblNo_UriageMeisai
                ClsTextBoxTableInfo.TIndex = CtrlIndex
                ClsTextBoxTableInfo.StdIndex = IntSTxt
                ClsRef_DKind.Cls_TextBox(CtrlIndex).TableInfo = ClsTextBoxTableInfo

                ' Row and column together address one box. InitControl_MeisaiReDim sized this
                ' array before the loop.
                ClsRef_DKind.Int_MeisaiTextIndexList(IntMeisaiRow, IntCountX) = CtrlIndex

                'コントロールインデックス番号を初期化
                Dim IntControlIndex_MCtrlText As Integer = -1
                'Visualコントロールとテキストボックスを紐づけする。
                Select Case IntCountX
                    ' Clearing both indices at the start of each row means the quantity setup
                    ' never pairs boxes from different rows. Until columns 5 and 7 are reached, -1
                    ' is passed for the missing ones.
                    Case 0
                        '最終発注数量・発注数量のリセット（不要な行に関する情報取得後に更新する。）
                        IntTeiseiSuu_TextBoxIndex = -1
                        IntHatyuuSuu_TextBoxIndex = -1
                        'コントロールとの紐づけ
                        IntControlIndex_MCtrlText = 0
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            ' In every case the control set index equals the column number, so
                            ' column n binds text box n of the row's control set.
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With

                        ' Column 0 marks where the row starts, column 1 holds its row number,
                        ' column 2 is where input starts, and column 23 marks where the row ends.
                        ClsRef_DKind.Cls_MeisaiInfo.SetStartText(IntMeisaiRow, CtrlIndex, ClsRef_DKind.Cls_TextBox(CtrlIndex))

                    Case 1
                        IntControlIndex_MCtrlText = 1
                        '表示用行番号情報セット
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With
                        ' Column 1's box is registered as this row's row number box in
                        ' Cls_MeisaiInfo.
                        ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(IntMeisaiRow, ClsRef_DKind.Cls_TextBox(CtrlIndex))
                    Case 2
                        IntControlIndex_MCtrlText = 2
                        '行単位情報を取得するのに必要な情報をセットする。
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            ' From column 2 on, detail boxes take the shared column labels, so the
                            ' same label object is attached to that column in every row.
                            .SetLabel = Lbl_Hyakaten02_GoodsNo
                        End With
                        SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        ' Entry for a row starts at column 2. Columns 0 and 1 lie before it.
                        ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(IntMeisaiRow, ClsRef_DKind.Cls_TextBox(CtrlIndex))

                        ' Unlike the customer search list, the goods search list and its function
                        ' keys are registered again for every row, with that row's own buttons.
                        Set_HelpList(ClsRef_DKind, CtrlIndex, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, NSDSystemTable.TableNo.Tbl_Tanka, Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Help, RalmeLia.NSDD_Meisai_Hyakaten02.SyneLinIndex.Index_GoodsNo), Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Button_Write, RalmeLia.NSDD_Meisai_Hyakaten02.SyneLinIndex.Index_GoodsNo), True, True, NSDSystemTable.TableNo.Tbl_Unknown, False)
                        ' The goods box gets five keys: search list, both write screens, delete
                        ' and insert.
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_HELPList)
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_ShowWritePg)
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_ShowWritePg2)
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_Delete)
                        SetFKey(ClsRef_DKind.Cls_TextBox(CtrlIndex), Cls_FKey.Int_Key_INSERT)
                    Case 3
                        IntControlIndex_MCtrlText = 3
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .SetLabel = Lbl_Hyakaten02_SyouhinCode
                        End With
                        SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                    Case 4
                        IntControlIndex_MCtrlText = 4
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .SetLabel = Lbl_Hyakaten02_HinName
                        End With
                        SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                    Case 5
                        IntControlIndex_MCtrlText = 5
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            ' Column 5 gets the money flag and LostFocusDataChange set directly.
                            ' The header loop instead derives LostFocusDataChange from the flag.
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            ' Detail quantity shows one decimal place, so 12.5 shows as "12.5".
                            .MoneyChangeFormat = "#,0.0"
                            .SetLabel = Lbl_Hyakaten02_HatyuuSuu
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                        ' Kept for the InitControl_SetTeiseiSuu call at the end of this pass and
                        ' of the following columns in the same row.
                        IntHatyuuSuu_TextBoxIndex = CtrlIndex
                    Case 6
                        IntControlIndex_MCtrlText = 6
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .SetLabel = Lbl_Hyakaten02_Unit
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                    Case 7
                        IntControlIndex_MCtrlText = 7
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .SetLabel = Lbl_Hyakaten02_TeiseiSuu
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                            ' Column 7 completes the pair, so from here to column 23 the call
                            ' after the Select gets both indices for this row.
                            IntTeiseiSuu_TextBoxIndex = CtrlIndex
                        End With
                    Case 8
                        IntControlIndex_MCtrlText = 8
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .SetLabel = Lbl_Hyakaten02_Syougou
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                    Case 9
                        IntControlIndex_MCtrlText = 9
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            ' Unit cost shows two decimal places, so 1234.5 shows as "1,234.50".
                            .MoneyChangeFormat = "#,0.00"
                            .SetLabel = Lbl_Hyakaten02_GenkaTanka
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                    ' Columns 10, 11, 13 and 14 each store their box index into a per-row tax
                    ' money array, indexed by row, that InitControl_MeisaiReDim sized before the
                    ' loop.
                    Case 10
                        IntControlIndex_MCtrlText = 10
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            ' Money columns use "#,0" with no decimals, while quantity and unit
                            ' cost keep one and two places.
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Hyakaten02_TeiseiGenkaKin
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                        'テキストボックス配列（消費税増加額計算実行用配列）に追加
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_2(IntMeisaiRow) = CtrlIndex
                    Case 11
                        IntControlIndex_MCtrlText = 11
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Hyakaten02_GenkaKin
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                        'テキストボックス配列（消費税増加額計算実行用配列）に追加
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_1(IntMeisaiRow) = CtrlIndex

                    Case 12
                        IntControlIndex_MCtrlText = 12
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            ' BaikaTanka uses "#,0", while GenkaTanka in column 9 keeps two
                            ' decimal places.
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Hyakaten02_BaikaTanka
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                    Case 13
                        IntControlIndex_MCtrlText = 13
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Hyakaten02_TeiseiBaikaKin
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                        'テキストボックス配列（消費税増加額計算実行用配列）に追加
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex2_1(IntMeisaiRow) = CtrlIndex
                    Case 14
                        IntControlIndex_MCtrlText = 14
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .MoneySetKanma = True
                            .LostFocusDataChange = True
                            .MoneyChangeFormat = "#,0"
                            .SetLabel = Lbl_Hyakaten02_BaikaKin
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                        'テキストボックス配列（消費税増加額計算実行用配列）に追加
                        ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex2_2(IntMeisaiRow) = CtrlIndex
                    Case 15
                        IntControlIndex_MCtrlText = 15
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                            .SetLabel = Lbl_Hyakaten02_Bikou
                            SetObjCtrol(InsCtrl, GB_Meisai_Hyakaten02)
                        End With
                    ' Columns 16 to 22 are bound to their row set text box only, with no label,
                    ' group control or format.
                    Case 16
                        IntControlIndex_MCtrlText = 16
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With
                    Case 17
                        IntControlIndex_MCtrlText = 17
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With
                    Case 18
                        IntControlIndex_MCtrlText = 18
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With
                    Case 19
                        IntControlIndex_MCtrlText = 19
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With
                    Case 20
                        IntControlIndex_MCtrlText = 20
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With
                    Case 21
                        IntControlIndex_MCtrlText = 21
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With
                    Case 22
                        IntControlIndex_MCtrlText = 22
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With
                    Case 23
                        IntControlIndex_MCtrlText = 23
                        With ClsRef_DKind.Cls_TextBox(CtrlIndex)
                            .SetTextBox = Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText)
                        End With
                        ' Column 23 closes the row in Cls_MeisaiInfo with its box index and box,
                        ' pairing with SetStartText from column 0.
                        ClsRef_DKind.Cls_MeisaiInfo.SetEndText(IntMeisaiRow, CtrlIndex, ClsRef_DKind.Cls_TextBox(CtrlIndex))
                    Case Else
                        ' A text box column above 23 ends the detail loop. The box already created
                        ' at CtrlIndex is neither bound nor listed, and no later row is processed.
                        Exit Do
                End Select

                ' BlnCheck goes into the call as True, and the Visible setting reads it after the
                ' call returns.
                Dim BlnCheck As Boolean = True
                'コントロール使用可否設定
                Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText).Enabled = ClsPub_SystemTableWrite.IsDenpyouInputTextBox(MtblNo_UriageMeisai, IntCountX, 0, BlnCheck, -1)
                '数量テキストボックス以外を表示する。
                Cls_InputMeisai_Hyakaten02(IntMeisaiRow).Ctrl_Txt(IntControlIndex_MCtrlText).Visible = BlnCheck

                ' Detail boxes with a group control get it attached here. InsCtrlList is never
                ' assigned in this loop.
                If InsCtrl IsNot Nothing Then ClsRef_DKind.Cls_TextBox(CtrlIndex).AddLabelCtrl(InsCtrl, False)

                If InsCtrlList IsNot Nothing Then ClsRef_DKind.Cls_TextBox(CtrlIndex).AddLabelCtrl(InsCtrlList, False)


                '入力制御用設定を行う
                InitControl_OneTextBoxItem(ClsRef_DKind, CtrlIndex, IntCountX, IInputItem_Siire, BlnDateCheck)

                ' Detail boxes are appended row by row and column by column, after all header and
                ' footer boxes.
                ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(CtrlIndex))

                InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(CtrlIndex))

                ' This runs after every column. Both quantity indices of a row are known only from
                ' column 7 onward.
                InitControl_SetTeiseiSuu(ClsRef_DKind, IntTeiseiSuu_TextBoxIndex, IntHatyuuSuu_TextBoxIndex)

                ' The running field number drives only the loop bound. Box indices come from the
                ' column slot and the row.
                IntCountY += 1
                IntCountX += 1
            Loop


            '検索リスト設定処理（明細部分）※使用するのはマスタ検索リストのみ
            Call Set_AddChangeGetTextBox(ClsRef_DKind, AddSubTableNameBody, ITableItem_Siire)

            'データ移動情報設定
            If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing Then ClsRef_DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
            ' Move info and the control list are created only when missing, so a later call adds
            ' to the ones already there.
            If ClsRef_DKind.Cls_CtrlList Is Nothing Then ClsRef_DKind.Cls_CtrlList = New ArrayList
            ' A single settings object carries ClsRef_DKind into each
            ' InitControl_SetDenpyouCtrlInfo call.
            LocalInfo_DenpyouCtrlSetting = New NSD_PG_DenpyouCtrlSettingInfo
            LocalInfo_DenpyouCtrlSetting.Cls_DKind = ClsRef_DKind

            ' The move list is read with the detail kind constant, while field names below are
            ' read with the header and footer kind constant.
            ITableItem_Detail = ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo(NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, Const_TblMKind)

            '１データに対して使用するコントロール数分のインデックス（テキスト・チェック）をカウントさせる変数
            Dim ISpot_CtrlIndex_Main(IntMeisaiAllCount) As Integer

            ' Entries are handled in list order. For detail entries that order decides the row, as
            ' the appearance counter below relies on.
            For IntCountZ As Integer = 0 To ITableItem_Detail.List.Length - 1
                Dim InsTableField As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing

                Dim InsTableInfo As NSDControlMove.NSD_CM_MoveInfo = ITableItem_Detail.List(IntCountZ)
                Dim IntTable_Header As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                ' IndexNo is the field number within the entry's table. It is used both to read
                ' the field info and to look up the slot.
                Dim IndexNo As Integer = InsTableInfo.IntCls_IndexNo

                ' Footer entries also belong to the header table, which is why they look up slots
                ' through the header index. A style outside these three leaves the table as
                ' Tbl_Unknown.
                Select Case InsTableInfo.IntCls_HeaderMeisaiStyle
                    ' Header and footer entries both map to Tbl_UriageDenpyou, and detail entries
                    ' map to Tbl_UriageMeisai.
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                        IntTable_Header = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        IntTable_Header = NSDSystemTable.TableNo.Tbl_UriageMeisai
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        IntTable_Header = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                End Select

                ' The field info is read with the header and footer kind constant. InsTableField
                ' goes in as Nothing and is read afterwards for its control kind and skip group.
                ClsPub_SystemTableWrite.GetTableFieldName(IntTable_Header, IndexNo, InsTableField, Const_TblFKind)

                ' Header and footer entries keep 0. Detail entries get the 1-based appearance
                ' count of their column slot.
                Dim IntSkipNo As Integer = 0

                With LocalInfo_DenpyouCtrlSetting
                    Dim IntCtrlIndex As Integer = 0
                    Select Case InsTableInfo.IntCls_HeaderMeisaiStyle
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header, NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                            ' Header and footer slots are already box indices, as in the header
                            ' loop, so no offset is added.
                            IntCtrlIndex = ITableItem_Header.Items(IndexNo)
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                            ' The detail slot is per column. It is turned into the box index for
                            ' one row just below.
                            IntCtrlIndex = ITableItem_Siire.Items(IndexNo)
                            ' Counts how often each detail column slot has appeared in the move
                            ' list. The nth appearance is taken as row n - 1, so the list must
                            ' name each detail column once per row, with rows in order.
                            ISpot_CtrlIndex_Main(IntCtrlIndex) += 1
                            ' IntSkipNo takes the count after the increment, so the first
                            ' appearance of a slot passes 1.
                            IntSkipNo = ISpot_CtrlIndex_Main(IntCtrlIndex)
                            ' Converts a column slot into a detail box index: all header text
                            ' boxes, plus one row of detail text boxes for each earlier appearance.
                            ' Example: IntHeaderTextCount 30, IntMeisaiTextCount 20, slot 5 seen
                            ' for the third time gives 5 + 30 + 2 * 20 = 75. This agrees with the
                            ' index built in the detail loop.
                            IntCtrlIndex += (IntHeaderTextCount + ((ISpot_CtrlIndex_Main(IntCtrlIndex) - 1) * IntMeisaiTextCount))
                    End Select

                    ' The same settings object is reused on every pass. Only one of the text and
                    ' check box indices is written each time, and the other keeps its value from
                    ' an earlier entry.
                    Select Case InsTableField.Int_ControlKind
                        ' The control kind chooses which index member receives IntCtrlIndex and
                        ' sets the matching control style.
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                            .Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                            .Int_TxtBoxIndex = IntCtrlIndex
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                            .Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                            ' Check box entries store the same computed index as a check box index
                            ' instead of a text box index.
                            .Int_CheckBoxIndex = IntCtrlIndex
                    End Select

                    ' No tab page is attached to any entry.
                    .Ctrl_TabPage = Nothing
                    ' The skip group comes from the field info, while the source field number
                    ' comes from the move entry.
                    .Int_SkipGroupNo = InsTableField.Int_SkipGroupNo
                    .Int_SIndex = InsTableInfo.IntCls_IndexNo

                End With

                ' The move count comes from the entry, and the whole entry is handed on with it.
                LocalInfo_DenpyouCtrlSetting.Int_AfterMoveCount1 = InsTableInfo.IntCls_AfterMoveCount
                LocalInfo_DenpyouCtrlSetting.Cls_CM_MInfo = InsTableInfo

                ' InitControl_SetDenpyouCtrlInfo receives the settings, the field info and
                ' IntSkipNo for each entry in turn.
                InitControl_SetDenpyouCtrlInfo(LocalInfo_DenpyouCtrlSetting, InsTableField, IntSkipNo)

            Next

            With ClsRef_DKind.Cls_CtrlMoveInfo
                ' Txt_Search01 is the control before the first entry, and P_End_Hyakaten02 is the
                ' control after the last one.
                .Cls_FirstBeforeCtrl = Txt_Search01
                .Cls_LastNextCtrl = P_End_Hyakaten02
                ' The MoveAndReturn flag is set for the last control before the skip list is
                ' built.
                .BlnCls_LastNextCtrl_MoveAndReturn = True
            End With
            ' This runs last, once every move entry and both boundary controls are in place.
            LocalInfo_DenpyouCtrlSetting.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception
            ' The message box shows only the exception text, with OK, the error icon and this form
            ' as owner.
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub


#End Region

End Class
