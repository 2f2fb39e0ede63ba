' Sets up the TypeE slip input screen by binding the form's header, detail-row and footer controls
' to NSDTextBox entries held by the slip-kind object passed in by reference. Counts and positions
' come from the table definitions through ClsPub_SystemTableWrite. Header and footer items are
' read from the header table, and detail items are read from the detail table once per detail row.
' Each text box is stored in ClsRef_DKind.Cls_TextBox at the slot given by an index map, and is
' also appended in build order to Cls_TextBoxList. The focus-move list is then built from move
' definitions that refer back to those slots, and the skip list is computed last.
Imports NSD_DenpyoDataInfo
Imports NSD_PG_CtrlInfo
Imports NSDControlMove
Imports NSDTextBox

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "Partial Method"

#Region "画面の初期化及び終了"

#Region "入力領域コントロール初期化"

    ''' <summary>
    ''' [入力領域コントロール初期化]TypeEの場合
    ''' </summary>
    ''' <param name="ClsRef_DKind">[IN/OUT]伝票種別情報を格納クラス参照渡し</param>
    Private Sub InitControl_TypeE(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

        Try

            'ヘッダー情報入力コントロール１行最大数
            Dim _HeadColumCount As Integer = 7
            ' _DenpyouStyle is passed only to DenpyouMeisaiMoveInfo. _HeadColumCount is the same 7
            ' given to every table lookup below, so all counts and index maps come from one
            ' layout.
            Dim _DenpyouStyle As Integer = 0

            'テーブルNo
            Dim HeaderTNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim MeisaiTNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            ' The footer table is Tbl_Unknown, so FooterTNo only feeds the footer counts. The
            ' footer items themselves are listed in the header table and are handled in the header
            ' loop as cases 17 to 32.
            Dim FooterTNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            'ヘッダー、明細、フッターのコントロール
            Dim HeadCtrl As RalmeLia.NSDD_Head_TypeE = NsdD_Head_TypeE1
            ' Cls_InputMeisai_TypeE holds one detail control set per row, and each row is
            ' addressed below as MeisaiCtrl(MA_Count).
            Dim MeisaiCtrl() As RalmeLia.NSDD_Meisai_TypeE = Cls_InputMeisai_TypeE

            ' The detail loop takes its row count from IntCls_MaxMeisaiGyouCount, so that count
            ' must not exceed this array length or MeisaiCtrl(MA_Count) goes out of range.
            ClsRef_DKind.Int_MaxMeisaiCount = MeisaiCtrl.Length

            Dim FooterCtrl As RalmeLia.NSDD_Footer_TypeE = NsdD_Footer_TypeE1

            '日付関連情報入力項目の表示、入力制御をするための情報をset
            Dim ClsNSD_PgSDS As New ClsSystemMain.NSDPgSystemInfo_DenpyouStyle
            Dim HeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = ClsRef_DKind.Get_DenpyouHeaderKind()

            ' When the header kind is known, the shared date settings for that kind replace the
            ' fresh instance; otherwise the fresh instance is kept. In both cases, cases 6 and 22
            ' write text box slots into it, and InitControl_SetDayPcDateInfo applies it after the
            ' header loop.
            If HeaderKind <> NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown Then
                ClsNSD_PgSDS = ClsPub_PgInfo.Cls_SystemInfo.Cls_DayPcDateInfo(HeaderKind)
            End If

            '各グループボックスのフォーカス文字色を黒にする
            InitCtrol_SetForeColorBlack(GB_TypeE)
            InitCtrol_SetForeColorBlack(GB_Head_TypeE)
            InitCtrol_SetForeColorBlack(GB_Meisai_TypeE)
            InitCtrol_SetForeColorBlack(GB_Footer_TypeE)

            '項目ごとのコントロールリスト
            Dim HCtrlList(32) As ArrayList
            ' HCtrlList has slots 0 to 32 and MCtrlList has slots 0 to 19, matching the highest
            ' Select Case values of the two loops. A slot gets an ArrayList only when the item at
            ' that position is a text box, and each array is later handed to
            ' Set_AddChangeGetTextBox.
            Dim MCtrlList(19) As ArrayList

            'ヘッダー、明細、フッターのコントロール数を求める
            'TextBox数
            Dim HTextBoxCount As Integer = _
            ClsPub_SystemTableWrite.GetTableFieldMaxCount(HeaderTNo, _
                                                          _HeadColumCount, _
                                                          NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                          NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Style_TextBoxCount counts only the text box items of a table, while the Style_All
            ' calls below count every item, labels included. The text box counts size Cls_TextBox
            ' and offset the detail rows, and the full counts bound the loops.
            Dim MTextBoxCount As Integer = _
            ClsPub_SystemTableWrite.GetTableFieldMaxCount(MeisaiTNo, _
                                                          _HeadColumCount, _
                                                          NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                          NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' FTextBoxCount is only added into TextBoxCount, to size the slot array.
            Dim FTextBoxCount As Integer = _
            ClsPub_SystemTableWrite.GetTableFieldMaxCount(FooterTNo, _
                                                          _HeadColumCount, _
                                                          NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                          NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            'ラベル含む
            'ヘッダー
            Dim HCount As Integer = _
            ClsPub_SystemTableWrite.GetTableFieldMaxCount(HeaderTNo, _
                                                          _HeadColumCount, _
                                                          NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, _
                                                          NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            '明細
            Dim MCount As Integer = _
            ClsPub_SystemTableWrite.GetTableFieldMaxCount(MeisaiTNo, _
                                                          _HeadColumCount, _
                                                          NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, _
                                                          NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            'フッター
            Dim FCount As Integer = _
            ClsPub_SystemTableWrite.GetTableFieldMaxCount(FooterTNo, _
                                                          _HeadColumCount, _
                                                          NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, _
                                                          NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            'ヘッダー
            Dim HInputTbl As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(HeaderTNo, _HeadColumCount)
            ' For each table, the input table gives per-item settings such as the control kind,
            ' and the index table maps an item position to its slot in Cls_TextBox. Both are
            ' indexed by the item position the loops walk.
            Dim HIndexTbl As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(HeaderTNo, _HeadColumCount)

            '明細
            Dim MInputTbl As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(MeisaiTNo, _HeadColumCount)
            Dim MIndexTbl As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(MeisaiTNo, _HeadColumCount)

            'フッター
            Dim FInputTbl As NSDSystemTableWrite.NSDTableItemInputInfo = ClsPub_SystemTableWrite(FooterTNo, _HeadColumCount)
            Dim FIndexTbl As NSDSystemTableWrite.NSDTableItemIndexInfo = ClsPub_SystemTableWrite.TableCtrlIndex(FooterTNo, _HeadColumCount)

            'テキストボックス生成数
            'ヘッダーのテキストボックス数 ＋ (明細のテキストボックス数 × 明細行数) ＋ フッターのテキストボックス数
            Dim TextBoxCount As Integer = HTextBoxCount + MTextBoxCount * IntCls_MaxMeisaiGyouCount(_HeadColumCount) + FTextBoxCount

            '生成するテキストボックスを保管する配列を作成(初期化)する
            ReDim ClsRef_DKind.Cls_TextBox(TextBoxCount - 1)
            'テキストボックスリストが作成されていない場合
            If ClsRef_DKind.Cls_TextBoxList Is Nothing Then
                ' Cls_TextBox was just reallocated without Preserve, so earlier entries are
                ' dropped. For example, 20 header boxes, plus 18 detail boxes times 5 rows, plus 2
                ' footer boxes gives 112 slots, 0 to 111. Cls_TextBoxList is created only when
                ' missing, so entries from an earlier call stay in it.
                ClsRef_DKind.Cls_TextBoxList = New ArrayList
            End If

            ' TextIndex walks item positions across both loops: 0 through HCount here, then on
            ' from HCount + 1 for the detail items.
            Dim TextIndex As Integer = 0
            Dim NowObj As Object = Nothing
            ' Both objects are passed to SetObjCtrol, and when not Nothing they are attached as
            ' extra label controls through AddLabelCtrl. LabelNowObj is cleared for each item;
            ' NowObj is not.
            Dim LabelNowObj As Object = Nothing

            '行のテキストボックスのスタート番号を設定する変数
            Dim Stard_TIndex As Integer = 0

            ' HCount acts as the last item position, not a count. Int_HeaderTextIndexList gets
            ' HCount + 1 entries, and the loop below runs TextIndex from 0 through HCount
            ' inclusive.
            ReDim ClsRef_DKind.Int_HeaderTextIndexList(HCount)
            ' IntCls_SetDay2_TextBoxIndex is reset to three zeroed slots, 0 to 2, on every call.
            ReDim ClsRef_DKind.IntCls_SetDay2_TextBoxIndex(2)

            Init_Calc_HeaderInfo(ClsRef_DKind, 0)

            'ヘッダー、フッターのtextBoxの初期化
            Do While TextIndex <= HCount

                'テキストボックス以外の項目の場合
                If HInputTbl.Items(TextIndex).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    ' Items of other control kinds only advance the position. They get no
                    ' Cls_TextBox slot, no list entry and no Select Case handling.
                    TextIndex += 1

                Else

                    If HCtrlList(TextIndex) Is Nothing Then
                        HCtrlList(TextIndex) = New ArrayList
                    End If

                    ' The slot comes from the header index map, so slots follow the map rather
                    ' than the item order. Header and footer items share this one slot range.
                    Dim IndexWork As Integer = HIndexTbl.Items(TextIndex)
                    ' LostFocusValueCheck starts False for each item and is passed on to
                    ' InitControl_OneTextBoxItem.
                    Dim LostFocusValueCheck As Boolean = False

                    'TextBoxのIndexに対応した情報を格納するクラスをset
                    ClsRef_DKind.Cls_TextBox(IndexWork) = New NSDTextBox

                    '各種情報を初期化する
                    '必須、入力スタイル、最大桁等
                    InitControl_OneTextBox(ClsRef_DKind, _
                                           IndexWork, _
                                           TextIndex, _
                                           _HeadColumCount, _
                                           NSDSystemTable.TableNo.Tbl_UriageDenpyou)
                    Dim TInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo

                    TInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    TInfo.TIndex = IndexWork
                    ' Header and footer items are both tagged with the header table number.
                    ' StdIndex is Stard_TIndex, which stays 0 through this loop because only the
                    ' detail loop updates it.
                    TInfo.StdIndex = Stard_TIndex

                    'ヘッダー　フッターのTableInfoをset
                    ClsRef_DKind.Cls_TextBox(IndexWork).TableInfo = TInfo

                    'ヘッダー項目の場合
                    ClsRef_DKind.Int_HeaderTextIndexList(TextIndex) = IndexWork

                    ' HeaderIndex and FooterIndex stay -1 for cases 0 to 2, which bind named form
                    ' controls directly. Cases 3 to 16 set HeaderIndex and cases 17 to 32 set
                    ' FooterIndex, which decides whether the branch after the Select binds from
                    ' HeadCtrl or from FooterCtrl.
                    Dim HeaderIndex As RalmeLia.NSDD_Head_TypeE.SyneLinIndex = -1
                    Dim FooterIndex As RalmeLia.NSDD_Footer_TypeE.SyneLinIndex = -1
                    Dim ComboBoxIndex As Integer = -1

                    '選択キー
                    Dim NowSelectKeys() As System.Windows.Forms.Keys = Nothing
                    ' Only cases 0 to 2 set CommonCheckFlg to True. It is handed to
                    ' InitControl_SetCommonTextBoxInfo at the end of the item.
                    Dim CommonCheckFlg As Boolean = False
                    'カンマ設定
                    Dim KanmaSetFlg As Boolean = False
                    'チェンジフォーマット
                    Dim ChangeFormat As String = Nothing

                    ' Cleared for each item so that a label chosen by case 18 or 19 is not
                    ' attached to the next item's text box.
                    LabelNowObj = Nothing

                    ' The Select is on the item position, so these case numbers must match the
                    ' item order in the header table definition.
                    Select Case TextIndex

                            '事業所伝票番号
                        Case 0
                            '各種情報をセットする
                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                ' Cases 0 to 2 bind named form controls and their own group boxes
                                ' instead of HeadCtrl slots, and cases 1 and 2 share Lbl_Customer.
                                .SetTextBox = Txt_JisyaDenpyouNo
                                .SetLabel = Lbl_DenpyouNo

                                SetObjCtrol(NowObj, GB_Denpyou)

                                ' LostFocusDataChange is set directly for cases 0 and 1. In the
                                ' shared header and footer branches it is set only when a comma
                                ' format applies.
                                .LostFocusDataChange = True
                            End With
                            ClsRef_DKind.IntCls_JisyaDenpyouNo_TextBoxIndex = IndexWork
                            CommonCheckFlg = True

                            '得意先コード
                        Case 1
                            '各種情報をセットする
                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = Txt_Customer
                                .SetLabel = Lbl_Customer

                                SetObjCtrol(NowObj, GB_Customer)

                                .LostFocusDataChange = True

                            End With

                            'F3キー押下時の検索処理
                            If Not Me.BlnCls_SetCustomerHelpList Then
                                ' The flag lives on the form, so only the first initialization
                                ' registers the help, write-program and delete keys for the
                                ' customer box. Later calls skip SetFKey and pass True instead of
                                ' False as the last Set_HelpList argument.
                                Set_HelpList(ClsRef_DKind, _
                                             IndexWork, _
                                             NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, _
                                             NSDSystemTable.TableNo.Tbl_Unknown, _
                                             Btn_Help_Customer, _
                                             Btn_Write_Customer, _
                                             True, _
                                             True, _
                                             NSDSystemTable.TableNo.Tbl_Unknown, _
                                             False)

                                SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_HELPList)
                                SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_ShowWritePg)
                                SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_Delete)

                                ' Set after the keys are registered, so every later call takes the
                                ' Else branch.
                                Me.BlnCls_SetCustomerHelpList = True

                            Else
                                Set_HelpList(ClsRef_DKind, _
                                         IndexWork, _
                                         NSDSystemTable.TableNo.Tbl_CustomerCommonInfo, _
                                         NSDSystemTable.TableNo.Tbl_Unknown, _
                                         Btn_Help_Customer, _
                                         Btn_Write_Customer, _
                                         True, _
                                         True, _
                                         NSDSystemTable.TableNo.Tbl_Unknown, _
                                         True)
                            End If

                            CommonCheckFlg = True

                            '得意先コード名称
                        Case 2
                            '各種情報をセットする
                            With ClsRef_DKind.Cls_TextBox(IndexWork)

                                .SetTextBox = Txt_CustomerName
                                .SetLabel = Lbl_Customer

                                SetObjCtrol(NowObj, GB_Customer)
                            End With

                            CommonCheckFlg = True

                            '日付
                        Case 3
                            ' Cases 3 and 4 only choose the HeadCtrl position; the shared branch
                            ' after the Select binds the text box and label.
                            HeaderIndex = RalmeLia.NSDD_Head_TypeE.SyneLinIndex.Kind_Txt_UriDay

                            '年号
                        Case 4
                            HeaderIndex = RalmeLia.NSDD_Head_TypeE.SyneLinIndex.Kind_Cmb_YearKind

                            '残高対象
                        Case 6

                            ' Besides the binding, case 6 attaches the date button of this
                            ' HeadCtrl position and registers this box as the day-setting box in
                            ' ClsNSD_PgSDS.
                            HeaderIndex = RalmeLia.NSDD_Head_TypeE.SyneLinIndex.Kind_Cmb_SeikyuZan

                            '日付ボタン追加
                            Set_DateButton(ClsRef_DKind, IndexWork, _
                                           HeadCtrl.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_DateButton, RalmeLia.NSDD_Head_TypeE.SyneLinIndex.Kind_Cmb_SeikyuZan))

                            ClsNSD_PgSDS.IntCls_SetDay_TextBoxIndex = IndexWork

                            ' When Int_SeikyuTaisyouDay is 0, this box becomes
                            ' Int_SeikyuCheckDayIndex. Int_TaxTaisyouDay chooses the tax check
                            ' box: 0 picks this box and 1 picks the case 22 box. Any other value
                            ' leaves the index as the shared settings had it.
                            If ClsNSD_PgSDS.Int_SeikyuTaisyouDay = 0 Then

                                ClsNSD_PgSDS.Int_SeikyuCheckDayIndex = IndexWork

                            End If

                            If ClsNSD_PgSDS.Int_TaxTaisyouDay = 0 Then

                                ClsNSD_PgSDS.Int_TaxCheckDayIndex = IndexWork

                            End If

                            'F2キー押下時入力処理
                            SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_HELPList)

                            '税区分
                        Case 10

                            ' Cases 5 and 7 to 16 store values of another enumeration in
                            ' HeaderIndex, and those values are used as HeadCtrl positions. Their
                            ' numeric values alone therefore decide which control is bound.
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_UriKong

                        Case 11
                            '請求分類
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_SeiSel

                        Case 12
                            '消費税計算区分
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_SyoZei

                        Case 13
                            '課税区分
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_KazeiSel
                        Case 7
                            '請求区分(伝票属性)
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_Gyousyu

                        Case 9
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_Hin
                        Case 8
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_Sale
                        Case 14
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_Medi
                        Case 15
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_PayHou
                        Case 16
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_PayJou
                        Case 5
                            '得意先区分
                            HeaderIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_HEADER_LARGE_KIND_NO.D_CusSel

                            'フッター情報
                        Case 17
                            ' Footer items are still listed in the header table, so they share the
                            ' header slot range and the header table tag. FooterIndex picks the
                            ' FooterCtrl text box and label.
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_HeadSuu

                        Case 18
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Nuki
                            KanmaSetFlg = True
                            ' "#,0" shows whole numbers with thousands separators, so 1234567
                            ' shows as 1,234,567. The flag and the format are copied onto the text
                            ' box in the footer branch, which also turns on LostFocusDataChange.
                            ChangeFormat = "#,0"
                            ' This label is attached through LabelNowObj as a second label, in
                            ' addition to whatever NowObj holds.
                            SetObjCtrol(LabelNowObj, Lbl_TypeE_Suu)
                        Case 19

                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_HeadTax_Kin1
                            KanmaSetFlg = True
                            ChangeFormat = "#,0"
                            ' Only case 19 both gets comma formatting and has its slot recorded on
                            ' ClsRef_DKind.
                            ClsRef_DKind.IntCls_HeaderTaxMoneyIndex1_1 = IndexWork

                            SetObjCtrol(LabelNowObj, Lbl_TypeE_Kin)

                        Case 20
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_HeadTax_Kin2
                        Case 21
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_HeadTax_Kin3
                        Case 22
                            '納品日
                            FooterIndex = RalmeLia.NSDD_Footer_TypeE.SyneLinIndex.Kind_Txt_NouDay

                            ' Like case 6, this attaches a date button, here from the FooterCtrl
                            ' position. This box always becomes Int_SeikyuDayIndex, and becomes
                            ' the tax check box only when Int_TaxTaisyouDay is 1.
                            Set_DateButton(ClsRef_DKind, IndexWork, _
                                           FooterCtrl.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_DateButton, RalmeLia.NSDD_Footer_TypeE.SyneLinIndex.Kind_Txt_NouDay))

                            ClsNSD_PgSDS.Int_SeikyuDayIndex = IndexWork
                            If ClsNSD_PgSDS.Int_TaxTaisyouDay = 1 Then

                                ClsNSD_PgSDS.Int_TaxCheckDayIndex = IndexWork
                            End If
                            'F2キー押下時入力処理
                            SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_HELPList)

                        Case 23
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_SeizouKak1

                            ' Cases 23 to 28 record the slots of the three SeizouKak boxes and the
                            ' three BaiKaKak boxes on ClsRef_DKind, each under its own property.
                            ClsRef_DKind.IntCls_Header_TaxGenkaKin1_Index = IndexWork

                        Case 24
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_SeizouKak2

                            ClsRef_DKind.IntCls_Header_TaxGenkaKin2_Index = IndexWork

                        Case 25
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_SeizouKak3

                            ClsRef_DKind.IntCls_Header_TaxGenkaKin3_Index = IndexWork

                        Case 26
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_BaiKaKak1

                            ClsRef_DKind.IntCls_Header_TaxBaikaKin1_Index = IndexWork

                        Case 27
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_BaiKaKak2

                            ClsRef_DKind.IntCls_Header_TaxBaikaKin2_Index = IndexWork

                        Case 28
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_BaiKaKak3

                            ClsRef_DKind.IntCls_Header_TaxBaikaKin3_Index = IndexWork

                        Case 29
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_CusTax1
                        Case 30
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_CusTax2
                        Case 31
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_Head_CusTax3
                        Case 32
                            FooterIndex = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_FOOTER_LALGE_KIND_NO.D_HeadTotal
                        Case Else
                            'フッター最後まで来た場合
                            Exit Do

                    End Select

                    'ヘッダー項目の場合
                    If HeaderIndex <> -1 Then
                        ' Binding for cases 3 to 16: the text box and label come from HeadCtrl at
                        ' HeaderIndex. When a case set the comma flag, LostFocusDataChange is
                        ' turned on as well.
                        With ClsRef_DKind.Cls_TextBox(IndexWork)
                            .SetTextBox = HeadCtrl.Ctrl_Txt(HeaderIndex)
                            '選択リストがある
                            If ComboBoxIndex <> -1 Then
                                .SetComboBox = HeadCtrl.Ctrl_Cmb(ComboBoxIndex)
                                .SelectKeyCodes = NowSelectKeys
                            End If
                            .SetLabel = HeadCtrl.Ctrl_Label(HeaderIndex)
                            .MoneySetKanma = KanmaSetFlg
                            .MoneyChangeFormat = ChangeFormat
                            If KanmaSetFlg Then
                                .LostFocusDataChange = True
                            End If
                            SetObjCtrol(NowObj, GB_Head_TypeE)

                        End With

                        'フッター項目の場合
                    ElseIf FooterIndex <> -1 Then

                        With ClsRef_DKind.Cls_TextBox(IndexWork)
                            ' The same binding for cases 17 to 32, taken from FooterCtrl at
                            ' FooterIndex. Here cases 18 and 19 supply the comma flag and the
                            ' format.
                            .SetTextBox = FooterCtrl.Ctrl_Txt(FooterIndex)
                            '選択リストがある
                            If ComboBoxIndex <> -1 Then
                                .SetComboBox = FooterCtrl.Ctrl_Cmb(ComboBoxIndex)
                                .SelectKeyCodes = NowSelectKeys
                            End If
                            .SetLabel = FooterCtrl.Ctrl_Label(FooterIndex)

                            .MoneySetKanma = KanmaSetFlg
                            .MoneyChangeFormat = ChangeFormat
                            If KanmaSetFlg Then
                                .LostFocusDataChange = True
                            End If
                            SetObjCtrol(NowObj, GB_Footer_TypeE)

                        End With

                    End If

                    'コントロールにラベル設定
                    If NowObj IsNot Nothing Then
                        ' Extra labels are attached with False as the second argument. NowObj is
                        ' attached first and LabelNowObj second, so one item can get two.
                        ClsRef_DKind.Cls_TextBox(IndexWork).AddLabelCtrl(NowObj, False)
                    End If
                    'コントロールラベル２設定
                    If LabelNowObj IsNot Nothing Then
                        ClsRef_DKind.Cls_TextBox(IndexWork).AddLabelCtrl(LabelNowObj, False)

                    End If

                    ' Per-item settings from HInputTbl are applied only after the text box and
                    ' labels are bound.
                    InitControl_OneTextBoxItem(ClsRef_DKind, _
                                               IndexWork, _
                                               TextIndex, _
                                               HInputTbl, _
                                               LostFocusValueCheck)

                    'リストに現在作成中のTextBoxオブジェクトを追加する
                    ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IndexWork))
                    ' The box was just appended to Cls_TextBoxList, whose order is build order
                    ' (header positions, then detail rows) rather than slot order.
                    InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IndexWork))

                    '共通処理　納品日等の入力処理
                    InitControl_SetCommonTextBoxInfo(ClsRef_DKind, CommonCheckFlg, IndexWork)

                    ' Only this path and the non-text-box path advance TextIndex.
                    TextIndex += 1
                End If

            Loop

            ' With the header loop done, Set_AddChangeGetTextBox receives the per-position lists
            ' and the header index map.
            Set_AddChangeGetTextBox(ClsRef_DKind, HCtrlList, HIndexTbl)

            ' ClsNSD_PgSDS is applied only now, after cases 6 and 22 have written their slots into
            ' it.
            InitControl_SetDayPcDateInfo(ClsRef_DKind, ClsNSD_PgSDS)

            '訂正行数のIndex
            Dim IntCls_TestTeisei As Integer = -1
            ' Both are reset to -1 at the start of each detail row (position 0) and passed to
            ' InitControl_SetTeiseiSuu after each detail text box.
            Dim IntCls_TestHiduke6 As Integer = -1

            ' Detail positions continue counting after the header's last position.
            TextIndex = HCount + 1

            ' MGyou_Index is the position within a detail row (0 to MCount) and MA_Count is the
            ' row number. Together they replace TextIndex in every lookup of the detail loop.
            Dim MGyou_Index As Integer = 0
            '明細行
            Dim MA_Count As Integer = 0

            'ヘッダー、フッターのテキストボックス数
            Dim PCIndexCount As Integer = ClsRef_DKind.Cls_TextBoxList.Count

            '明細の初期化
            InitControl_MeisaiReDim(ClsRef_DKind, IntCls_MaxMeisaiGyouCount(_HeadColumCount), MCount)

            ' PCIndexCount, taken just above, counts every entry in Cls_TextBoxList, including any
            ' kept from earlier calls. InitControl_MeisaiReDim runs before the detail loop, which
            ' writes per-row arrays such as Int_MeisaiTextIndexList. Cls_MeisaiInfo is recreated
            ' for the row count and collects each row's start, row-number, input-start and end
            ' boxes.
            ClsRef_DKind.Cls_MeisaiInfo = New NSD_DenpyoDataInfo.NSD_DenpyouMeisaiCtrlInfo(IntCls_MaxMeisaiGyouCount(_HeadColumCount))

            '明細のtextBoxの初期化
            Do While TextIndex <= HCount + (MCount + 1) * IntCls_MaxMeisaiGyouCount(_HeadColumCount)

                ' The loop makes (MCount + 1) times row-count passes; with MCount = 19 and 5 rows,
                ' TextIndex runs from HCount + 1 to HCount + 100. When the in-row position passes
                ' MCount it wraps to 0 and the row number goes up, so each row walks positions 0
                ' to MCount.
                If MGyou_Index > MCount Then

                    MGyou_Index = 0
                    MA_Count += 1

                End If

                'テキストボックス以外の項目の場合
                If MInputTbl.Items(MGyou_Index).Int_ControlKind <> NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                    ' Non-text-box positions advance both counters but take no slot.
                    TextIndex += 1
                    MGyou_Index += 1

                Else

                    If MCtrlList(MGyou_Index) Is Nothing Then
                        MCtrlList(MGyou_Index) = New ArrayList
                    End If

                    Dim IndexWork As Integer = MIndexTbl.Items(MGyou_Index)
                    ' Slot = map slot within the row, plus all header text boxes, plus the detail
                    ' text boxes of earlier rows. For example, map slot 3 in row 2 with 20 header
                    ' boxes and 18 detail boxes gives 3 + 20 + 36 = 59.
                    IndexWork += HTextBoxCount + MTextBoxCount * MA_Count
                    Dim LostFocusValueCheck As Boolean = False

                    'TextBoxのIndexに対応した情報を格納するクラスをset
                    ClsRef_DKind.Cls_TextBox(IndexWork) = New NSDTextBox

                    '各種情報を初期化する
                    '必須、入力スタイル、最大桁等
                    InitControl_OneTextBox(ClsRef_DKind, _
                                           IndexWork, _
                                           MGyou_Index, _
                                           _HeadColumCount, _
                                           NSDSystemTable.TableNo.Tbl_UriageMeisai)

                    Select Case MGyou_Index
                        Case 0
                            ' This runs before the TableInfo is built, so every box of a row gets
                            ' the slot of that row's position-0 box as its StdIndex.
                            Stard_TIndex = IndexWork

                    End Select

                    Dim TInfo As New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                    TInfo.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
                    TInfo.TIndex = IndexWork
                    TInfo.StdIndex = Stard_TIndex

                    '明細　TableInfoをset
                    ClsRef_DKind.Cls_TextBox(IndexWork).TableInfo = TInfo

                    ' Row and in-row position map to the slot, in the same way
                    ' Int_HeaderTextIndexList does for the header.
                    ClsRef_DKind.Int_MeisaiTextIndexList(MA_Count, MGyou_Index) = IndexWork

                    ' MeisaiIndex picks the text box inside the row's control set. Each case sets
                    ' it equal to the position, and it is also used below for Enabled and Visible.
                    Dim MeisaiIndex As Integer = -1

                    Select Case MGyou_Index

                        Case 0
                            ' Position 0 starts a row: the correction and date work indexes are
                            ' reset for the row, and the box is recorded as the row's start text.
                            IntCls_TestTeisei = -1
                            IntCls_TestHiduke6 = -1

                            MeisaiIndex = 0

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                ' Each detail case binds the text box of that row's own control
                                ' set, MeisaiCtrl(MA_Count), at the same in-row position.
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                            End With

                            '行の開始テキストを保持
                            ClsRef_DKind.Cls_MeisaiInfo.SetStartText(MA_Count, IndexWork, ClsRef_DKind.Cls_TextBox(IndexWork))

                        Case 1

                            MeisaiIndex = 1

                            With ClsRef_DKind.Cls_TextBox(IndexWork)

                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                            End With

                            '行番号保持
                            ClsRef_DKind.Cls_MeisaiInfo.SetGyouNoText(MA_Count, ClsRef_DKind.Cls_TextBox(IndexWork))
                        Case 2
                            '商品コード
                            MeisaiIndex = 2

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                                ' Cases 2 to 11 attach a form label that is the same for every
                                ' row, and pass the detail group box to SetObjCtrol.
                                .SetLabel = Lbl_TypeE_GoodsNo
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                            ' This box is recorded as the row's input start. Its help list
                            ' searches the goods table with Tbl_Tanka as the second table, and
                            ' uses the help and write buttons of this row.
                            ClsRef_DKind.Cls_MeisaiInfo.SetInputStartText(MA_Count, ClsRef_DKind.Cls_TextBox(IndexWork))
                            'F3キー押下時の検索処理
                            Set_HelpList(ClsRef_DKind, _
                         IndexWork, _
                         NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, _
                         NSDSystemTable.TableNo.Tbl_Tanka, _
                         MeisaiCtrl(MA_Count).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_HelpButton, RalmeLia.NSDD_Meisai_TypeE.SyneLinIndex.Kind_Cmb_GoodsCode), _
                         MeisaiCtrl(MA_Count).Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.Kind_WriteButton, RalmeLia.NSDD_Meisai_TypeE.SyneLinIndex.Kind_Cmb_GoodsCode), _
                         True, _
                         True, _
                         NSDSystemTable.TableNo.Tbl_Unknown, _
                         False)

                            'F3キー押下時入力処理
                            SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_HELPList)
                            'F9キー押下時入力処理(得意先コードに同じ)
                            SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_ShowWritePg)
                            'SHIFT+F1キー押下時入力処理
                            SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_ShowWritePg2)
                            'CTRL+Dキー押下時入力処理
                            SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_Delete)
                            'CTRL+ENTERのINSERTのFKEYを付加
                            SetFKey(ClsRef_DKind.Cls_TextBox(IndexWork), Cls_FKey.Int_Key_INSERT)

                        Case 3
                            MeisaiIndex = 3

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                                .SetLabel = Lbl_TypeE_OderNo
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                        Case 4
                            MeisaiIndex = 4

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                                .SetLabel = Lbl_TypeE_SyouhinCode
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                        Case 5
                            MeisaiIndex = 5

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                                .SetLabel = Lbl_TypeE_SyouhinName
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                        Case 6
                            MeisaiIndex = 6

                            '各種情報をセットする
                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                                .SetLabel = Lbl_TypeE_KataBan
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                        Case 7
                            MeisaiIndex = 7

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0"
                                .SetLabel = Lbl_TypeE_Suu
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                        Case 8
                            MeisaiIndex = 8

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                ' "#,0.00" keeps two decimals, so 1234.5 shows as 1,234.50.
                                ' Quantity and amount use "#,0" instead.
                                .MoneyChangeFormat = "#,0.00"
                                .SetLabel = Lbl_TypeE_Tanka
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                        Case 9

                            MeisaiIndex = 9

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                                .MoneySetKanma = True
                                .LostFocusDataChange = True
                                .MoneyChangeFormat = "#,0"
                                .SetLabel = Lbl_TypeE_Kin
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                            ' The amount box slot is stored per row, indexed by row number.
                            ClsRef_DKind.IntCls_MeisaiTaxMoneyIndex1_1(MA_Count) = IndexWork

                        Case 10

                            MeisaiIndex = 10

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                                .SetLabel = Lbl_TypeE_Check
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                        Case 11
                            MeisaiIndex = 11
                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                                .SetLabel = Lbl_TypeE_Tekiyou
                            End With
                            SetObjCtrol(NowObj, GB_Meisai_TypeE)

                        Case 12
                            MeisaiIndex = 12

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                            End With
                        Case 13
                            MeisaiIndex = 13

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                            End With
                        Case 14
                            MeisaiIndex = 14

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                            End With
                        Case 15
                            MeisaiIndex = 15

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                            End With
                        Case 16
                            MeisaiIndex = 16

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                            End With
                        Case 17
                            MeisaiIndex = 17

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                            End With
                        Case 18
                            MeisaiIndex = 18

                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                            End With
                        Case 19
                            MeisaiIndex = 19

                            ' Position 19 is the last one handled. Its box is recorded as the
                            ' row's end text, pairing with the start text recorded at position 0.
                            With ClsRef_DKind.Cls_TextBox(IndexWork)
                                .SetTextBox = MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)

                            End With

                            '行の終了テキストを保持
                            ClsRef_DKind.Cls_MeisaiInfo.SetEndText(MA_Count, IndexWork, ClsRef_DKind.Cls_TextBox(IndexWork))

                        Case Else
                            '明細最後まで来た場合
                            Exit Do

                    End Select

                    '実行時表示判断
                    Dim DisplayFlg As Boolean = True
                    ' Enabled and Visible are set on the form control itself from the table's
                    ' answer for this in-row position. DisplayFlg goes in as True and is read back
                    ' for Visible.
                    With MeisaiCtrl(MA_Count).Ctrl_Txt(MeisaiIndex)
                        .Enabled = ClsPub_SystemTableWrite.IsDenpyouInputTextBox(MeisaiTNo, _
                      MGyou_Index, _
                      0, _
                      DisplayFlg, _
                      -1)
                        .Visible = DisplayFlg
                    End With

                    'コントロールにラベル設定
                    If NowObj IsNot Nothing Then
                        ClsRef_DKind.Cls_TextBox(IndexWork).AddLabelCtrl(NowObj, False)
                    End If
                    'コントロールラベル２設定
                    If LabelNowObj IsNot Nothing Then
                        ClsRef_DKind.Cls_TextBox(IndexWork).AddLabelCtrl(LabelNowObj, False)

                    End If

                    InitControl_OneTextBoxItem(ClsRef_DKind, _
                                               IndexWork, _
                                               MGyou_Index, _
                                               MInputTbl, _
                                               LostFocusValueCheck)

                    'リストに現在作成中のTextBoxオブジェクトを追加する
                    ClsRef_DKind.Cls_TextBoxList.Add(ClsRef_DKind.Cls_TextBox(IndexWork))
                    InitControl_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IndexWork))

                    '訂正行数のIndexを作成
                    InitControl_SetTeiseiSuu(ClsRef_DKind, IntCls_TestTeisei, IntCls_TestHiduke6)

                    TextIndex += 1
                    MGyou_Index += 1

                End If

            Loop

            ' The same hand-off as after the header loop, now with the detail lists and the detail
            ' index map.
            Set_AddChangeGetTextBox(ClsRef_DKind, MCtrlList, MIndexTbl)

            '移動先のコントロール情報の設定

            If ClsRef_DKind.Cls_CtrlMoveInfo Is Nothing Then
                ' The move info and the control list are created only when missing, so repeated
                ' calls keep their earlier contents.
                ClsRef_DKind.Cls_CtrlMoveInfo = New NSDControlMove.NSD_C_MoveInfo
            End If

            If ClsRef_DKind.Cls_CtrlList Is Nothing Then
                ClsRef_DKind.Cls_CtrlList = New ArrayList
            End If
            Dim Ctrl_Info As New NSD_PG_DenpyouCtrlSettingInfo
            ' One Ctrl_Info instance, tied to ClsRef_DKind, is refilled for every move entry
            ' below.
            Ctrl_Info.Cls_DKind = ClsRef_DKind

            ' The move definitions for the TypeE slip with STYLE_Uriage list fields. Each field is
            ' tagged as header, detail or footer, and carries a field index and an after-move
            ' count.
            Dim Moveinfo As NSDControlMove.NSD_CM_MoveInfo_List = ClsPub_SystemTableWrite.DenpyouMeisaiMoveInfo(NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, _DenpyouStyle)

            '明細項目ごとの行数
            Dim M_Count(MCount) As Integer

            ' M_Count counts, for each detail map slot, how many move entries have named that
            ' field so far. The n-th occurrence is taken to be row n.
            For index As Integer = 0 To Moveinfo.List.Length - 1

                Dim Fti_Info As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                Dim NowMoveInfo As NSDControlMove.NSD_CM_MoveInfo = Moveinfo.List(index)
                Dim FtablNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                Dim FieldIndex As Integer = NowMoveInfo.IntCls_IndexNo
                ' Footer entries read the header table, which matches how the footer boxes were
                ' built in the header loop.
                Select Case NowMoveInfo.IntCls_HeaderMeisaiStyle
                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                        FtablNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                        FtablNo = NSDSystemTable.TableNo.Tbl_UriageMeisai

                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        FtablNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

                End Select

                ' Field details such as the control kind and the skip group are read into Fti_Info
                ' from the chosen table.
                ClsPub_SystemTableWrite.GetTableFieldName(FtablNo, FieldIndex, Fti_Info, _HeadColumCount)
                Dim NowGyou As Integer = 0
                With Ctrl_Info

                    Dim TmpSyouhinCtrlIndex As Integer = 0

                    Select Case NowMoveInfo.IntCls_HeaderMeisaiStyle
                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header, NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                            ' Header and footer entries use the map slot directly.
                            TmpSyouhinCtrlIndex = HIndexTbl.Items(FieldIndex)

                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai

                            TmpSyouhinCtrlIndex = MIndexTbl.Items(FieldIndex)

                            ' The running count gives the row, and slot = map slot + PCIndexCount
                            ' + (row - 1) × (MCount + 1). For example, map slot 3 on its third
                            ' occurrence, with PCIndexCount 25 and MCount 19, gives 3 + 25 + 40 =
                            ' 68. NowGyou carries the 1-based row on to
                            ' InitControl_SetDenpyouCtrlInfo.
                            M_Count(TmpSyouhinCtrlIndex) += 1

                            NowGyou = M_Count(TmpSyouhinCtrlIndex)

                            TmpSyouhinCtrlIndex += PCIndexCount + (M_Count(TmpSyouhinCtrlIndex) - 1) * (MCount + 1)

                    End Select

                    ' Text box entries fill Int_TxtBoxIndex and check box entries fill
                    ' Int_CheckBoxIndex, both with the computed slot.
                    Select Case Fti_Info.Int_ControlKind
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                            .Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                            .Int_TxtBoxIndex = TmpSyouhinCtrlIndex
                        Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                            .Int_CStyle = NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                            .Int_CheckBoxIndex = TmpSyouhinCtrlIndex

                    End Select

                    .Ctrl_TabPage = Nothing
                    .Int_SkipGroupNo = Fti_Info.Int_SkipGroupNo
                    ' Int_SIndex keeps the raw field index from the move entry, not the computed
                    ' slot.
                    .Int_SIndex = NowMoveInfo.IntCls_IndexNo

                End With
                Ctrl_Info.Int_AfterMoveCount1 = NowMoveInfo.IntCls_AfterMoveCount
                Ctrl_Info.Cls_CM_MInfo = NowMoveInfo
                ' The move entry and its after-move count go along with the computed indexes, and
                ' InitControl_SetDenpyouCtrlInfo is called once per entry.
                InitControl_SetDenpyouCtrlInfo(Ctrl_Info, Fti_Info, NowGyou)

            Next

            '遷移元のコントロールをset
            With ClsRef_DKind.Cls_CtrlMoveInfo
                ' Fixes both ends of the move chain: Txt_Search01 before the first input and
                ' P_End_TypeE after the last, with BlnCls_LastNextCtrl_MoveAndReturn turned on.
                .Cls_FirstBeforeCtrl = Txt_Search01
                .Cls_LastNextCtrl = P_End_TypeE
                .BlnCls_LastNextCtrl_MoveAndReturn = True
            End With

            ' Called last, after every move entry and both chain ends are set. Ctrl_Info.Cls_DKind
            ' is ClsRef_DKind, so this is the same move info object.
            Ctrl_Info.Cls_DKind.Cls_CtrlMoveInfo.SetSkipList()

        Catch ex As Exception
            ' Errors are only shown in a message box and are not rethrown, so ClsRef_DKind keeps
            ' whatever was filled in before the failure.
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try

    End Sub

#End Region

#End Region

#End Region

End Class
