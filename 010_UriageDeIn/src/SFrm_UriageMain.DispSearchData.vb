' Loads one slip, a header record with its detail rows, from the current search and fills the
' entry form with it. Disp_SearchData first settles a header record number: the caller may pass
' one, or it comes from the cached search key list, or from a first, last or indexed search-key
' lookup. It then reads header and detail through Read_DenpyouFile, selects the matching slip kind
' in the combo box and copies the buffers into the controls. For the Uriage style it also links
' goods records, customer records, the calculation settings, the print pattern and the Hyakaten02
' tax-display flags. Form-level flags are raised for the whole load and reset in Finally blocks,
' so callers must not rely on them afterwards.
Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "サブルーチン　「画面表示に関する処理」"

    ''' <summary>
    ''' 検索データの表示を行う処理
    ''' </summary>
    ''' <param name="IntVal_SearchStyle">[IN] データを取得するスタイル 「NSDClass.NSD_PG_SearchDataNoStyle」から設定</param>
    ''' <param name="IntVal_DataNo">[IN] データを取得する場合、指定する場所（データの何番目は「０」から始まる）「IntVal_SearchStyleが「NSDClass.NSD_PG_SearchDataNoStyle.Data_No」（直接指定）の場合」</param>
    ''' <param name="Int64Val_ReadNo">[IN] 指定するデータNo</param>
    ''' <remarks></remarks>
    Private Sub Disp_SearchData(ByVal IntVal_SearchStyle As NSDClass.NSD_PG_SearchDataNoStyle, ByVal IntVal_DataNo As Integer, Optional ByVal Int64Val_ReadNo As Long = -1)
        ' The outer Try has a Catch that swallows every exception and a Finally that resets four
        ' form flags. In VB the Finally also runs when Exit Sub leaves from inside the Try, so the
        ' early exits below still reach it.
        Try

            '表示処理中の場合は処理しない
            If BlnCls_Disp_SearchData Then
                Exit Sub
            End If

            ' Cls_FileInfo supplies the search definition used for the key lookup and for
            ' redisplaying key values. Without it there is nothing to resolve, so the call ends
            ' quietly with no message.
            If Cls_FileInfo Is Nothing Then
                Exit Sub
            End If

            ' The inner Try turns any failure during the load into the "cannot read" message. Its
            ' Finally drops the busy flag before the outer Finally clears the rest.
            Try

                ' The busy flag is set only after both guards have passed. BlnCls_Not_TextChanged
                ' stays False for the whole load and is set back to True in the outer Finally.
                BlnCls_Disp_SearchData = True
                BlnCls_Not_TextChanged = False

                '初期設定
                'ローカル変数定義＆設定
                Dim BlnLoc_Read As Boolean = False                  'データ読込・処理結果フラグ
                ' Holds the header record number that will be read. Zero is the starting value,
                ' and every path that leaves BlnLoc_Read True assigns it first.
                Dim Int64Loc_DispDataID As Long = 0
                ' The search definition for the active index IntCls_SearchInfoNo. It is filled
                ' only on the search-key paths, not when an explicit record number is passed.
                Dim Det_SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO

                ' The read request and, after Read_DenpyouFile, the result buffers for header and
                ' detail data.
                Dim Typ_TableData As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
                '伝票種類数
                Dim Loc_CboItemIndex As Integer

                ' The combo item for the slip kind found in the header. It supplies the text box
                ' lists, the tax-rate array and the maximum detail count used later.
                Dim DenpyouKindInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo

                Dim LocDenpyouKind As NSD_PG_DenpyouKind_Cmb_Style

                Dim i As Integer

                ' Search-key field values pulled from the loaded header, so the search text boxes
                ' can show the key of the record now on screen.
                Dim LongLoc_FieldDataValue() As Object

                Dim Int_CtlCount As Integer

                Dim strLodDenType As String

                ' Loop counter for the four customer codes of a Kashi header. Values 0 to 3 pick a
                ' code, and 4 ends the loop.
                Dim KashiLoop As Integer
                Dim KashiTable As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
                ' The customer record number parsed from one Kashi header code. It is forced to 0
                ' when no matching customer record is found.
                Dim LongLoc_TargetCustomerID As Long
                Dim StrLoc_TargetNo As String
                Dim StrLoc_TargetRName As String
                Dim LocCtrlInfo As NSDTextBox
                Dim LocCustomerData As Object
                Dim LocCustomerCommonInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo
                Dim LocLinkLabelInfo As NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO
                Dim LocFileInfo_Customer As NSDDataFile.NSD_DataFileInfo

                ' -1, the default of the optional argument, means no explicit record number. Any
                ' other value skips the search-key logic entirely. For example,
                ' Disp_SearchData(Data_No, 0, 1234) reads header record 1234 and ignores
                ' IntVal_DataNo.
                If Int64Val_ReadNo = -1 Then

                    '読込元検索情報を取得
                    Det_SearchInfo = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo)

                    '検索データのセットからデータNo.を取得
                    If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length = 0 Then

                        '検索リストがない場合は、今まで通り取得する
                        Select Case IntVal_SearchStyle
                            ' Without a cached key list, each style asks the data-file layer for a
                            ' key. Cls_SearchKey is reset first, so a key left over from the
                            ' previous call cannot pass for a fresh result.
                            Case NSDClass.NSD_PG_SearchDataNoStyle.Data_First '先頭

                                Cls_SearchKey = Nothing
                                BlnLoc_Read = Mdl_Common.ClsPub_DataFile.GetFirstSearchKeyData(Det_SearchInfo, _
                                                                                              NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN, _
                                                                                              IntCls_SearchInfoNo, _
                                                                                              Cls_FileInfo, _
                                                                                              Cls_SearchKey)
                            ' Same as the first-record lookup but starting from the last key of
                            ' the search index.
                            Case NSDClass.NSD_PG_SearchDataNoStyle.Data_Last '最終

                                Cls_SearchKey = Nothing
                                BlnLoc_Read = Mdl_Common.ClsPub_DataFile.GetLastSearchKeyData(Det_SearchInfo, _
                                                                                             NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN, _
                                                                                             IntCls_SearchInfoNo, _
                                                                                             Cls_FileInfo, _
                                                                                             Cls_SearchKey)

                            ' Every other style, including Data_No, is treated as a direct
                            ' position. IntVal_DataNo is the zero-based position in the search
                            ' order.
                            Case Else '上記以外（直接指定「NSD_PG_SearchDataNoStyle.Data_No」（該当データNoが直接指定されている））

                                Cls_SearchKey = Nothing
                                BlnLoc_Read = Mdl_Common.ClsPub_DataFile.GetSelectNoSearchKeyData(Det_SearchInfo, _
                                                                                                 NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN, _
                                                                                                 IntCls_SearchInfoNo, _
                                                                                                 Cls_FileInfo, _
                                                                                                 IntVal_DataNo, _
                                                                                                 Cls_SearchKey)
                        End Select

                        ' A True result still counts as a failure when no key object came back.
                        ' Only a non-Nothing key supplies the record number.
                        If BlnLoc_Read Then
                            If Cls_SearchKey IsNot Nothing Then
                                ' Int64_RecodeNo of the key is the header record number that is
                                ' read below.
                                Int64Loc_DispDataID = Cls_SearchKey.Int64_RecodeNo
                            Else
                                BlnLoc_Read = False
                            End If
                        End If

                    ElseIf Cls_SearchKeyList.Length - 1 >= IntVal_DataNo Then
                        'データ取得　（リクエスト時点での検索済み、もしくは直近の取得件数のインデックス（Int_No）より）
                        Int64Loc_DispDataID = Cls_SearchKeyList(IntVal_DataNo).Int64_RecodeNo
                        ' Positions in the cached list are zero-based. With five cached keys,
                        ' positions 0 to 4 are read straight from the list, and position 5 falls
                        ' through to the "no data" message.
                        BlnLoc_Read = True
                    Else
                        ' A position past the end of the cached list leads to the "no data"
                        ' message further down, not to a read attempt.
                        BlnLoc_Read = False
                    End If

                Else
                    ' An explicit record number is accepted without any lookup. Whether it exists
                    ' is only found out by Read_DenpyouFile.
                    Int64Loc_DispDataID = Int64Val_ReadNo
                    BlnLoc_Read = True
                End If

                ' BlnLoc_Read is reused. It is reset to False here and set True again only after
                ' every display step has finished, so a failed header read shows the "cannot read"
                ' message.
                If BlnLoc_Read Then

                    BlnLoc_Read = False
                    ' Both flags stay raised for the whole load and are cleared in the outer
                    ' Finally.
                    BlnCls_Skip_CheckNewDataUseReadData = True
                    BlnCls_ReadDispData = True

                    '再建データ検索時、顧客IDクリア
                    Int64Prv_CustomerID = 0
                    '共通項目クリア
                    ClsPrv_CustomerCommonInfo = Nothing

                    'データの読込を行う

                    '読込は、ヘッダー＆明細を対象とする。
                    Typ_TableData = New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
                    ' Builds a single-slip request. It names one header file and one detail file,
                    ' chosen by IntCls_DenpyouSaikenStyle, and the header record to start from.
                    With Typ_TableData
                        ' ReDim with upper bound 0 makes one-element arrays. A style outside the
                        ' four cases leaves both file numbers at 0.
                        ReDim .Int_HeaderFileNo(0)
                        ReDim .Int_MeisaiFileNo(0)

                        '伝票種類に応じて、読込元ファイルを設定
                        Select Case IntCls_DenpyouSaikenStyle
                            ' Each style maps its own header and detail tables to file numbers
                            ' through IntPub_TableFileNo.
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                .Int_HeaderFileNo(0) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageDenpyou) '売上入力ヘッダーファイル番号
                                .Int_MeisaiFileNo(0) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageMeisai) '売上入力明細ファイル番号

                            ' Nyukin uses its own header and detail tables. Nothing further is
                            ' displayed for this style after the read.
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                .Int_HeaderFileNo(0) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_NyukinDenpyou) '入金入力ヘッダーファイル番号
                                .Int_MeisaiFileNo(0) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_NyukinMeisai) '入金入力明細ファイル番号

                            ' Siire has no case in the later display Select, so only the common
                            ' steps after it apply.
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                .Int_HeaderFileNo(0) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiireDenpyou) '仕入入力ヘッダーファイル番号
                                .Int_MeisaiFileNo(0) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiireMeisai) '仕入入力明細ファイル番号

                            ' Siharai, like Siire, goes straight from the header/detail copy to
                            ' the common steps.
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                .Int_HeaderFileNo(0) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiharaiDenpyou) '支払入力ヘッダーファイル番号
                                .Int_MeisaiFileNo(0) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiharaiMeisai) '支払入力明細ファイル番号

                        End Select

                        'ヘッダーの情報からデータを読込む。
                        ReDim .Int64_HeaderRecodeNo(0)
                        '入力項目から取得したデータNoを登録する。
                        .Int64_HeaderRecodeNo(0) = Int64Loc_DispDataID

                        '読込は、ヘッダー＆明細にて行う。
                        .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                        '明細の読込の状態は、ヘッダー内の明細ID（ヘッダー、入力インデックスのリンク）を元に読込む。
                        .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                        '検索元情報（明細情報にはいっている、ヘッダの持つ明細ＩＤと一致するフィールドを条件とて読込む）
                        .Int_MeisaiHeaderID_SearchNo = 0
                        '検索元フィールド名称
                        .Str_HeaderMeisaiId_Field = Mdl_Common.StrPub_Field_Name_DenpyouMeisaiID

                    End With

                    ' Loc_CboItemIndex is passed to Read_DenpyouFile and used afterwards as a
                    ' one-based combo position, so it is cleared before the call.
                    Loc_CboItemIndex = 0

                    'データ読込
                    If Mdl_Common.ClsPub_DataFile.Read_DenpyouFile(Typ_TableData, Loc_CboItemIndex, NSDDataFile.NSD_DENPYOU_READ_STYLE.STYLE_HEADER_AND_MEISAI) = True Then

                        'データが存在する場合
                        DenpyouKindInfo = Nothing

                        ' Raised just before the combo box is changed and cleared in the outer
                        ' Finally.
                        BlnCls_NotClearDispDataNo = True
                        ' Subtracts one to get the zero-based SelectedIndex. If the read leaves
                        ' the value at 0, the index becomes -1, which clears the WinForms combo
                        ' selection. The selection is set again from the header kind at 225.
                        Cmb_DenpyouKind.SelectedIndex = Loc_CboItemIndex - 1
                        ' Zero is used as the combo style when the header kind matches none of the
                        ' nine cases below. It is still passed to GetDenpyouItemNo.
                        LocDenpyouKind = 0

                        'ヘッダーから売上種類を取得して、変更するモードに読み替え
                        Select Case Typ_TableData.Cls_HeaerData(0).Int_DenpyouKind

                            ' Each Uriage header kind maps one-to-one to its combo style. The two
                            ' enums are separate, so a new kind needs a case here as well.
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01 '百貨店０１
                                LocDenpyouKind = NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten01

                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02 '百貨店０２
                                LocDenpyouKind = NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten02

                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu '家具
                                LocDenpyouKind = NSD_PG_DenpyouKind_Cmb_Style.D_Kagu

                            ' Kashi headers also get the extra customer-code handling further
                            ' down.
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                                LocDenpyouKind = NSD_PG_DenpyouKind_Cmb_Style.D_Kashi

                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                                LocDenpyouKind = NSD_PG_DenpyouKind_Cmb_Style.D_Gyousai

                            ' Type C maps to D_TypeC. The enum members differ in spelling between
                            ' the two enums.
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C 'タイプC
                                LocDenpyouKind = NSD_PG_DenpyouKind_Cmb_Style.D_TypeC

                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E 'タイプＥ
                                LocDenpyouKind = NSD_PG_DenpyouKind_Cmb_Style.D_TypeE

                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports 'スポーツ
                                LocDenpyouKind = NSD_PG_DenpyouKind_Cmb_Style.D_Sports

                            ' Turnaround is the last mapped kind. Kinds not listed keep combo
                            ' style 0.
                            Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround 'ターンアラウンド
                                LocDenpyouKind = NSD_PG_DenpyouKind_Cmb_Style.D_Turnaround

                        End Select

                        '伝票種類選択
                        DenpyouKindInfo = CType(Cmb_DenpyouKind.Items(GetDenpyouItemNo(LocDenpyouKind)), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)

                        ' The same combo item that supplied DenpyouKindInfo is selected, so the
                        ' visible combo and the controls filled below belong to one slip kind.
                        Cmb_DenpyouKind.SelectedItem = Cmb_DenpyouKind.Items(GetDenpyouItemNo(LocDenpyouKind))

                        '見出し部分表示
                        Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl, _
                                                                 Typ_TableData.Cls_HeaerData(0), _
                                                                 Typ_TableData.Cls_MeisaiData, _
                                                                 DenpyouKindInfo, _
                                                                 Loc_CboItemIndex)

                        '検索キーの値を、画面上のテキストボックスに再表示する。
                        LongLoc_FieldDataValue = Nothing
                        ' Field values come back in the order of the search definition's
                        ' FieldNames. Value n goes into search text box n, so Cls_SearchTextBox
                        ' must have at least as many entries as there are fields.
                        Call Mdl_Common.ClsPub_DataFile.GetSearchKeyDataValue(Typ_TableData.Cls_HeaerData(0), Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames, LongLoc_FieldDataValue)

                        '検索キー入力項目へのデータの再表示
                        For Int_CtlCount = 0 To LongLoc_FieldDataValue.Length - 1
                            Cls_SearchTextBox(Int_CtlCount).SetTextBox.Text = CStr(LongLoc_FieldDataValue(Int_CtlCount))
                        Next

                        ' i is reused as the counter passed to each Read_DataFile call and is
                        ' reset to 0 before every read.
                        i = 0
                        ' One goods record number per detail row, at the same index as
                        ' Cls_MeisaiData. 0 means no goods link and is skipped in the goods loop.
                        ' With no detail data the array stays Nothing and the goods loop is
                        ' skipped.
                        Dim Int64Loc_GoodsLinkNo() As Long = Nothing '明細毎の商品データNo.
                        If Typ_TableData.Cls_MeisaiData IsNot Nothing Then
                            ReDim Int64Loc_GoodsLinkNo(Typ_TableData.Cls_MeisaiData.Length - 1)
                        End If

                        ' Starts at the default Date value and is filled from the header for every
                        ' Uriage kind handled below. It is passed to SetEditStyle.
                        Dim LocDateSeikyu As Date = Nothing

                        ' Only the Uriage style gets the per-kind detail linking, the customer
                        ' lookup and the print and tax settings.
                        Select Case IntCls_DenpyouSaikenStyle

                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage

                                ' Holds the customer link number text from the header. It stays
                                ' Nothing when the header kind matches no case.
                                strLodDenType = Nothing

                                ' One typed view per detail layout. The cast in each case must
                                ' match the header kind, or CType throws and the inner Catch
                                ' reports a read failure.
                                Dim LocDBMeisaiInfo_HyakatenType01 As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info
                                Dim LocDBMeisaiInfo_HyakatenType02 As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info
                                Dim LocDBMeisaiInfo_Kagu As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info
                                Dim LocDBMeisaiInfo_Kashi As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info
                                Dim LocDBMeisaiInfo_Gyousai As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info
                                Dim LocDBMeisaiInfo_TypeC As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info
                                Dim LocDBMeisaiInfo_TypeE As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info
                                Dim LocDBMeisaiInfo_Sports As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info
                                Dim LocDBMeisaiInfo_Turnaround As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info

                                Select Case Typ_TableData.Cls_HeaerData(0).Int_DenpyouKind

                                    ' For each row, the goods link number is parsed and stored on
                                    ' the row's goods text box, so later steps know which goods
                                    ' record the row refers to.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01

                                        '顧客リンクNo.の読込
                                        strLodDenType = Typ_TableData.Cls_HeaerData(0).Str_CustomerLinkNo

                                        '請求日の読込
                                        LocDateSeikyu = Typ_TableData.Cls_HeaerData(0).Date_SeikyuDay

                                        ' If() gives length 0 when there is no detail data, so the
                                        ' upper bound is -1 and the loop does not run. With three
                                        ' rows it runs for indexes 0 to 2.
                                        For LocIndex As Integer = 0 To If(Typ_TableData.Cls_MeisaiData Is Nothing, 0, Typ_TableData.Cls_MeisaiData.Length) - 1

                                            ' Empty detail slots are skipped and keep goods number
                                            ' 0.
                                            If Typ_TableData.Cls_MeisaiData(LocIndex) IsNot Nothing Then

                                                'データNo.を取得する
                                                LocDBMeisaiInfo_HyakatenType01 = CType(Typ_TableData.Cls_MeisaiData(LocIndex), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info)

                                                'DB更新時バッファ用属性情報
                                                Int64Loc_GoodsLinkNo(LocIndex) = ConvertInt64(LocDBMeisaiInfo_HyakatenType01.Str_Goods_LinkNo)
                                                ' The typed view is only needed for the conversion,
                                                ' so it is released at once.
                                                LocDBMeisaiInfo_HyakatenType01 = Nothing

                                                'コントロールに設定
                                                Int_CtlCount = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(LocIndex)

                                                Dim LocTextBox As NSDTextBox

                                                ' StartTextIndex gives the first text box of row
                                                ' LocIndex in Cls_TextBoxList. The box two places
                                                ' after it carries the goods record number. A row
                                                ' starting at box 40 uses box 42.
                                                LocTextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CtlCount + 2), NSDTextBox)
                                                ' The record number is kept on the text box's
                                                ' GeneralStyleNo object, not in its visible text.
                                                CType(LocTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_GoodsLinkNo(LocIndex)

                                            End If

                                        Next

                                    ' Same handling as Hyakaten01 with the Hyakaten02 detail type.
                                    ' The Hyakaten02 kind also gets the tax-display lookup after
                                    ' the customer read.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02

                                        '顧客リンクNo.の読込
                                        strLodDenType = Typ_TableData.Cls_HeaerData(0).Str_CustomerLinkNo

                                        '請求日の読込
                                        LocDateSeikyu = Typ_TableData.Cls_HeaerData(0).Date_SeikyuDay

                                        ' Zero iterations when there is no detail data, as in the
                                        ' Hyakaten01 case.
                                        For LocIndex As Integer = 0 To If(Typ_TableData.Cls_MeisaiData Is Nothing, 0, Typ_TableData.Cls_MeisaiData.Length) - 1

                                            If Typ_TableData.Cls_MeisaiData(LocIndex) IsNot Nothing Then

                                                'データNo.を取得する
                                                LocDBMeisaiInfo_HyakatenType02 = CType(Typ_TableData.Cls_MeisaiData(LocIndex), NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info)

                                                'DB更新時バッファ用属性情報
                                                Int64Loc_GoodsLinkNo(LocIndex) = ConvertInt64(LocDBMeisaiInfo_HyakatenType02.Str_Goods_LinkNo)
                                                LocDBMeisaiInfo_HyakatenType02 = Nothing

                                                'コントロールに設定
                                                Int_CtlCount = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(LocIndex)

                                                Dim LocTextBox As NSDTextBox

                                                ' Uses the same +2 offset from the row's first text
                                                ' box as the other kinds.
                                                LocTextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CtlCount + 2), NSDTextBox)
                                                CType(LocTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_GoodsLinkNo(LocIndex)

                                            End If

                                        Next

                                    ' Kagu rows are linked like the others. Kagu also reads a
                                    ' linked Kagu customer record after the customer common record
                                    ' is loaded.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu

                                        '顧客リンクNo.の読込
                                        strLodDenType = Typ_TableData.Cls_HeaerData(0).Str_CustomerLinkNo

                                        '請求日の読込
                                        LocDateSeikyu = Typ_TableData.Cls_HeaerData(0).Date_SeikyuDay

                                        ' Zero iterations when there is no detail data.
                                        For LocIndex As Integer = 0 To If(Typ_TableData.Cls_MeisaiData Is Nothing, 0, Typ_TableData.Cls_MeisaiData.Length) - 1

                                            If Typ_TableData.Cls_MeisaiData(LocIndex) IsNot Nothing Then

                                                'データNo.を取得する
                                                LocDBMeisaiInfo_Kagu = CType(Typ_TableData.Cls_MeisaiData(LocIndex), NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info)

                                                'DB更新時バッファ用属性情報
                                                Int64Loc_GoodsLinkNo(LocIndex) = ConvertInt64(LocDBMeisaiInfo_Kagu.Str_Goods_LinkNo)
                                                LocDBMeisaiInfo_Kagu = Nothing

                                                'コントロールに設定
                                                Int_CtlCount = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(LocIndex)

                                                Dim LocTextBox As NSDTextBox

                                                ' The goods number goes on the third text box of the
                                                ' row.
                                                LocTextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CtlCount + 2), NSDTextBox)
                                                CType(LocTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_GoodsLinkNo(LocIndex)

                                            End If

                                        Next

                                    ' Kashi headers carry four customer codes: 1Code, 3Code,
                                    ' OtodokeCode and ChainCode. Each is resolved to a customer
                                    ' common record and shown in text boxes 11 to 14 of the slip
                                    ' kind before the detail rows are linked.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi

                                        KashiLoop = 0
                                        ' The Kashi header type gives access to the four code
                                        ' fields. The general header type lacks them.
                                        KashiTable = CType(Typ_TableData.Cls_HeaerData(0), NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info)

                                        ' The loop runs KashiLoop from 0 to 3. Case Else exits
                                        ' when KashiLoop reaches 4.
                                        Do

                                            ' Cleared on each pass so the box from the previous
                                            ' code is never reused.
                                            LocCtrlInfo = Nothing

                                            Select Case KashiLoop

                                                ' Each case pairs one header code with a fixed text
                                                ' box index. Reordering either side moves a customer
                                                ' into the wrong box.
                                                Case 0
                                                    LongLoc_TargetCustomerID = ConvertInt64(KashiTable.Str_1Code)
                                                    LocCtrlInfo = DenpyouKindInfo.Cls_TextBox(11)

                                                Case 1
                                                    LongLoc_TargetCustomerID = ConvertInt64(KashiTable.Str_3Code)
                                                    LocCtrlInfo = DenpyouKindInfo.Cls_TextBox(12)

                                                Case 2
                                                    LongLoc_TargetCustomerID = ConvertInt64(KashiTable.Str_OtodokeCode)
                                                    LocCtrlInfo = DenpyouKindInfo.Cls_TextBox(13)

                                                Case 3
                                                    LongLoc_TargetCustomerID = ConvertInt64(KashiTable.Str_ChainCode)
                                                    LocCtrlInfo = DenpyouKindInfo.Cls_TextBox(14)

                                                Case Else

                                                    Exit Do
                                            End Select

                                            ' Number and short name start as Nothing, so a code of
                                            ' 0 or a missing record leaves the box and label
                                            ' blank.
                                            LocCustomerData = Nothing
                                            StrLoc_TargetNo = Nothing
                                            StrLoc_TargetRName = Nothing

                                            ' A code that converts to 0 is taken as no customer,
                                            ' and no read is attempted.
                                            If LongLoc_TargetCustomerID <> 0 Then

                                                ' The customer common file's info is fetched for
                                                ' every non-zero code.
                                                LocFileInfo_Customer = Mdl_Common.ClsPub_DataFile.GetFileInfo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
                                                i = 0
                                                ' The customer common record is read by record
                                                ' number. Any result other than True counts as not
                                                ' found.
                                                If Mdl_Common.ClsPub_DataFile.Read_DataFile(LocCustomerData, _
                                                                                            i, _
                                                                                            LocFileInfo_Customer.FileNo, _
                                                                                            LongLoc_TargetCustomerID, _
                                                                                            Nothing) = True Then

                                                    ' A True result without a record is also treated as
                                                    ' not found.
                                                    If LocCustomerData IsNot Nothing Then

                                                        'データを取得
                                                        LocCustomerCommonInfo = CType(LocCustomerData, NSDSystemTable.NSDTbl_CustomerCommonInfo)
                                                        ' Only the customer number and short name are shown.
                                                        ' The record itself is dropped right after.
                                                        StrLoc_TargetNo = LocCustomerCommonInfo.Str_No
                                                        StrLoc_TargetRName = LocCustomerCommonInfo.Str_RName
                                                        LocCustomerCommonInfo = Nothing

                                                    Else
                                                        ' A missing record sets the stored number to 0, so
                                                        ' the control does not keep a dangling link.
                                                        LongLoc_TargetCustomerID = 0

                                                    End If

                                                Else

                                                    ' Same reset when the read itself fails.
                                                    LongLoc_TargetCustomerID = 0

                                                End If

                                            End If

                                            'コントロールセット
                                            LocCtrlInfo.SetTextBox.Text = StrLoc_TargetNo
                                            ' The short name goes into the first link label
                                            ' attached to the text box's link info.
                                            LocLinkLabelInfo = CType(CType(LocCtrlInfo.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).Cls_LinkLabelList(0), NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO)
                                            LocLinkLabelInfo.Cls_Label.Text = StrLoc_TargetRName
                                            LocLinkLabelInfo = Nothing
                                            ' The stored record number is the customer ID, or 0
                                            ' when none was found.
                                            CType(LocCtrlInfo.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = LongLoc_TargetCustomerID

                                            ' Moves on to the next of the four codes. Case Else
                                            ' ends the loop when the counter reaches 4.
                                            KashiLoop = KashiLoop + 1
                                        Loop

                                        '顧客リンクNo.の読込
                                        strLodDenType = Typ_TableData.Cls_HeaerData(0).Str_CustomerLinkNo

                                        '請求日の読込
                                        LocDateSeikyu = Typ_TableData.Cls_HeaerData(0).Date_SeikyuDay

                                        ' An explicit Nothing check takes the place of the If()
                                        ' bound used in the other kinds.
                                        If Typ_TableData.Cls_MeisaiData IsNot Nothing Then
                                            For LocIndex As Integer = 0 To Typ_TableData.Cls_MeisaiData.Length - 1

                                                If Typ_TableData.Cls_MeisaiData(LocIndex) IsNot Nothing Then

                                                    'データNo.を取得する
                                                    LocDBMeisaiInfo_Kashi = CType(Typ_TableData.Cls_MeisaiData(LocIndex), NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info)

                                                    'DB更新時バッファ用属性情報
                                                    Int64Loc_GoodsLinkNo(LocIndex) = ConvertInt64(LocDBMeisaiInfo_Kashi.Str_Goods_LinkNo)
                                                    LocDBMeisaiInfo_Kashi = Nothing

                                                    'コントロールに設定
                                                    Int_CtlCount = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(LocIndex)

                                                    Dim LocTextBox As NSDTextBox

                                                    ' Same +2 goods box offset as the other kinds.
                                                    LocTextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CtlCount + 2), NSDTextBox)
                                                    CType(LocTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_GoodsLinkNo(LocIndex)

                                                End If

                                            Next
                                        End If

                                    ' Gyousai follows the same pattern with its own detail type.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai

                                        '顧客リンクNo.の読込
                                        strLodDenType = Typ_TableData.Cls_HeaerData(0).Str_CustomerLinkNo

                                        '請求日の読込
                                        LocDateSeikyu = Typ_TableData.Cls_HeaerData(0).Date_SeikyuDay

                                        ' Zero iterations when there is no detail data.
                                        For LocIndex As Integer = 0 To If(Typ_TableData.Cls_MeisaiData Is Nothing, 0, Typ_TableData.Cls_MeisaiData.Length) - 1

                                            If Typ_TableData.Cls_MeisaiData(LocIndex) IsNot Nothing Then

                                                'データNo.を取得する
                                                LocDBMeisaiInfo_Gyousai = CType(Typ_TableData.Cls_MeisaiData(LocIndex), NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info)

                                                'DB更新時バッファ用属性情報
                                                Int64Loc_GoodsLinkNo(LocIndex) = ConvertInt64(LocDBMeisaiInfo_Gyousai.Str_Goods_LinkNo)
                                                LocDBMeisaiInfo_Gyousai = Nothing

                                                'コントロールに設定
                                                Int_CtlCount = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(LocIndex)

                                                Dim LocTextBox As NSDTextBox

                                                ' Goods record number goes on the row's third text
                                                ' box.
                                                LocTextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CtlCount + 2), NSDTextBox)
                                                CType(LocTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_GoodsLinkNo(LocIndex)

                                            End If

                                        Next

                                    ' Type C uses the same steps with the Type C detail type.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C

                                        '顧客リンクNo.の読込
                                        strLodDenType = Typ_TableData.Cls_HeaerData(0).Str_CustomerLinkNo

                                        '請求日の読込
                                        LocDateSeikyu = Typ_TableData.Cls_HeaerData(0).Date_SeikyuDay

                                        ' Zero iterations when there is no detail data.
                                        For LocIndex As Integer = 0 To If(Typ_TableData.Cls_MeisaiData Is Nothing, 0, Typ_TableData.Cls_MeisaiData.Length) - 1

                                            If Typ_TableData.Cls_MeisaiData(LocIndex) IsNot Nothing Then

                                                'データNo.を取得する
                                                LocDBMeisaiInfo_TypeC = CType(Typ_TableData.Cls_MeisaiData(LocIndex), NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info)

                                                'DB更新時バッファ用属性情報
                                                Int64Loc_GoodsLinkNo(LocIndex) = ConvertInt64(LocDBMeisaiInfo_TypeC.Str_Goods_LinkNo)
                                                LocDBMeisaiInfo_TypeC = Nothing

                                                'コントロールに設定
                                                Int_CtlCount = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(LocIndex)

                                                Dim LocTextBox As NSDTextBox

                                                ' Same +2 offset.
                                                LocTextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CtlCount + 2), NSDTextBox)
                                                CType(LocTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_GoodsLinkNo(LocIndex)

                                            End If

                                        Next

                                    ' Type E uses the same steps with the Type E detail type.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E

                                        '顧客リンクNo.の読込
                                        strLodDenType = Typ_TableData.Cls_HeaerData(0).Str_CustomerLinkNo

                                        '請求日の読込
                                        LocDateSeikyu = Typ_TableData.Cls_HeaerData(0).Date_SeikyuDay

                                        ' Zero iterations when there is no detail data.
                                        For LocIndex As Integer = 0 To If(Typ_TableData.Cls_MeisaiData Is Nothing, 0, Typ_TableData.Cls_MeisaiData.Length) - 1

                                            If Typ_TableData.Cls_MeisaiData(LocIndex) IsNot Nothing Then

                                                'データNo.を取得する
                                                LocDBMeisaiInfo_TypeE = CType(Typ_TableData.Cls_MeisaiData(LocIndex), NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info)

                                                'DB更新時バッファ用属性情報
                                                Int64Loc_GoodsLinkNo(LocIndex) = ConvertInt64(LocDBMeisaiInfo_TypeE.Str_Goods_LinkNo)
                                                LocDBMeisaiInfo_TypeE = Nothing

                                                'コントロールに設定
                                                Int_CtlCount = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(LocIndex)

                                                Dim LocTextBox As NSDTextBox

                                                ' Same +2 offset.
                                                LocTextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CtlCount + 2), NSDTextBox)
                                                CType(LocTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_GoodsLinkNo(LocIndex)

                                            End If

                                        Next

                                    ' Sports uses the same steps with the Sports detail type.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports

                                        '顧客リンクNo.の読込
                                        strLodDenType = Typ_TableData.Cls_HeaerData(0).Str_CustomerLinkNo

                                        '請求日の読込
                                        LocDateSeikyu = Typ_TableData.Cls_HeaerData(0).Date_SeikyuDay

                                        ' Zero iterations when there is no detail data.
                                        For LocIndex As Integer = 0 To If(Typ_TableData.Cls_MeisaiData Is Nothing, 0, Typ_TableData.Cls_MeisaiData.Length) - 1

                                            If Typ_TableData.Cls_MeisaiData(LocIndex) IsNot Nothing Then

                                                'データNo.を取得する
                                                LocDBMeisaiInfo_Sports = CType(Typ_TableData.Cls_MeisaiData(LocIndex), NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info)

                                                'DB更新時バッファ用属性情報
                                                Int64Loc_GoodsLinkNo(LocIndex) = ConvertInt64(LocDBMeisaiInfo_Sports.Str_Goods_LinkNo)
                                                LocDBMeisaiInfo_Sports = Nothing

                                                'コントロールに設定
                                                Int_CtlCount = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(LocIndex)

                                                Dim LocTextBox As NSDTextBox

                                                ' Same +2 offset.
                                                LocTextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CtlCount + 2), NSDTextBox)
                                                CType(LocTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_GoodsLinkNo(LocIndex)

                                            End If

                                        Next

                                    ' Turnaround uses the same steps with the Turnaround detail
                                    ' type.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround

                                        '顧客リンクNo.の読込
                                        strLodDenType = Typ_TableData.Cls_HeaerData(0).Str_CustomerLinkNo

                                        '請求日の読込
                                        LocDateSeikyu = Typ_TableData.Cls_HeaerData(0).Date_SeikyuDay

                                        ' Zero iterations when there is no detail data.
                                        For LocIndex As Integer = 0 To If(Typ_TableData.Cls_MeisaiData Is Nothing, 0, Typ_TableData.Cls_MeisaiData.Length) - 1

                                            If Typ_TableData.Cls_MeisaiData(LocIndex) IsNot Nothing Then

                                                'データNo.を取得する
                                                LocDBMeisaiInfo_Turnaround = CType(Typ_TableData.Cls_MeisaiData(LocIndex), NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info)

                                                'DB更新時バッファ用属性情報
                                                Int64Loc_GoodsLinkNo(LocIndex) = ConvertInt64(LocDBMeisaiInfo_Turnaround.Str_Goods_LinkNo)
                                                LocDBMeisaiInfo_Turnaround = Nothing

                                                'コントロールに設定
                                                Int_CtlCount = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(LocIndex)

                                                Dim LocTextBox As NSDTextBox

                                                ' Same +2 offset.
                                                LocTextBox = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CtlCount + 2), NSDTextBox)
                                                CType(LocTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_GoodsLinkNo(LocIndex)

                                            End If

                                        Next
                                End Select

                                '商品情報の読込
                                Dim LocGoodsData As Object
                                ' Goods records are read one row at a time, by the numbers
                                ' collected above.
                                Dim LocFileInfo_Goods As NSDDataFile.NSD_DataFileInfo
                                Dim LocGoodsInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo

                                ' Only rows with a non-zero goods number are looked up. Rows with
                                ' no goods or an empty slot keep their loaded values.
                                If Int64Loc_GoodsLinkNo IsNot Nothing Then

                                    For LocIndex As Integer = 0 To Int64Loc_GoodsLinkNo.Length - 1

                                        If Int64Loc_GoodsLinkNo(LocIndex) <> 0 Then

                                            LocGoodsData = Nothing
                                            ' The goods file info is fetched again for each row
                                            ' that has a goods link.
                                            LocFileInfo_Goods = Mdl_Common.ClsPub_DataFile.GetFileInfo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                            i = 0
                                            ' When the goods read does not return True, the row's
                                            ' tax-rate entry and goods controls are left as they
                                            ' are.
                                            If Mdl_Common.ClsPub_DataFile.Read_DataFile(LocGoodsData, _
                                                                                        i, _
                                                                                        LocFileInfo_Goods.FileNo, _
                                                                                        Int64Loc_GoodsLinkNo(LocIndex), _
                                                                                        Nothing) = True Then

                                                ' The tax kind text becomes the row's tax-rate
                                                ' number, at the same index as the detail row.
                                                LocGoodsInfo = CType(LocGoodsData, NSDSystemTable.NSDTbl_GoodsCommonInfo)

                                                '消費税
                                                DenpyouKindInfo.IntCls_TaxRituNo(LocIndex) = ConvertInt32(LocGoodsInfo.Str_TaxKind)
                                                ' The typed reference is dropped. The record object
                                                ' is cast again for SetControl_ReadGoodsInfo, which
                                                ' gets the row index and -1.
                                                LocGoodsInfo = Nothing

                                                'コントロールに設定
                                                SetControl_ReadGoodsInfo(LocIndex, _
                                                                         CType(LocGoodsData, NSDSystemTable.NSDTbl_GoodsCommonInfo), _
                                                                         -1)

                                            End If

                                        End If

                                    Next

                                End If

                                ' The calculation settings are rebuilt for each load. They default
                                ' to the no-group entry for the current slip header kind, and a
                                ' customer group may replace them below.
                                Cls_CalcInfo = Nothing

                                If Cls_NowDenpyouKind IsNot Nothing Then
                                    '初期値、伝票種類から取得する。
                                    Cls_CalcInfo = Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.Cls_NoGroupItem(Cls_NowDenpyouKind.Get_DenpyouHeaderKind).Cls_CalcPrintInfo.Clone()

                                End If

                                ' These defaults apply when no customer is linked or the customer
                                ' read fails.
                                Dim BlnLoc_CustomerRead As Boolean = False
                                ' The stored print pattern defaults to 0. After the customer step
                                ' it is applied to Cmb_PrintPattern only when it lies between 0
                                ' and Items.Count-1; other values leave the current selection.
                                Dim IntLoc_ReadPrintPatternNo As Integer = 0
                                Dim LocDataInfo As Object = Nothing

                                ' The customer common file info, reused below for reading the
                                ' slip's customer.
                                LocFileInfo_Customer = Mdl_Common.ClsPub_DataFile.GetFileInfo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
                                ' The record number variable is reused for the customer record
                                ' number parsed from the header's customer link text.
                                Int64Loc_DispDataID = Mdl_LowLevelFunction.ConvertInt64(strLodDenType)

                                ' Filled by GetLastNewData for the customer and passed to
                                ' DispSaikenInfo. It stays Nothing when no customer is linked.
                                Dim CustomerCommonSaken() As Object = Nothing

                                ' A non-zero customer number sets the edit style from that
                                ' customer and the billing date. Zero takes the else branch, which
                                ' sets EDIT_OK.
                                If Int64Loc_DispDataID <> 0 Then

                                    '再建時データをセットする。
                                    Call SetEditStyle(Int64Loc_DispDataID, LocDateSeikyu)

                                    ' When GetLastNewData returns nothing for the customer,
                                    ' SaikenTablData is cleared so values from an earlier slip are
                                    ' not shown.
                                    Cls_Saiken.GetLastNewData(CustomerCommonSaken, Int64Loc_DispDataID, Nothing)
                                    '存在しない場合には念のため、内容を消し去る
                                    If CustomerCommonSaken Is Nothing Then
                                        Cls_Saiken.SaikenTablData = Nothing
                                    End If

                                    '共通データ読み込み
                                    i = 0
                                    ' The customer common record is read with the same record
                                    ' number that is later written to the customer-code text box.
                                    If Mdl_Common.ClsPub_DataFile.Read_DataFile(LocDataInfo, _
                                                                                i, _
                                                                                LocFileInfo_Customer.FileNo, _
                                                                                Int64Loc_DispDataID, _
                                                                                Nothing) = True Then

                                        If LocDataInfo IsNot Nothing Then
                                            ' Marks that the record exists. The Hyakaten02 tax
                                            ' lookup below depends on this flag.
                                            BlnLoc_CustomerRead = True

                                            With DirectCast(LocDataInfo, NSDSystemTable.NSDTbl_CustomerCommonInfo)

                                                'パターンNoの再現
                                                IntLoc_ReadPrintPatternNo = .Int_PrintPatternNo

                                                ' Group 0 keeps the slip-kind default from 665. A
                                                ' non-zero group replaces it with a Clone() of that
                                                ' group's calculation settings.
                                                If .Int_GroupNo <> 0 Then
                                                    Cls_CalcInfo = Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.Cls_Item(.Int_GroupNo).Cls_CalcPrintInfo.Clone()
                                                End If

                                                'データの保持（再建時）
                                                ClsPrv_CustomerCommonInfo = Nothing
                                                ' A Clone() of the customer record is held in
                                                ' ClsPrv_CustomerCommonInfo, which was cleared at
                                                ' the start of the read.
                                                ClsPrv_CustomerCommonInfo = .Clone()

                                            End With

                                            '得意先コードの入力項目にデータNo.を設定
                                            Dim LocTCodeTextBox As NSDTextBox = DenpyouKindInfo.Cls_TextBox(IntCls_TextIndex_TCodeInput)
                                            ' The customer-code text box keeps the customer record
                                            ' number on its style object, like the goods boxes.
                                            ' Int64Prv_CustomerID, cleared at the start of the
                                            ' read, is set to the same value.
                                            CType(LocTCodeTextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = Int64Loc_DispDataID
                                            Int64Prv_CustomerID = Int64Loc_DispDataID

                                            Select Case Typ_TableData.Cls_HeaerData(0).Int_DenpyouKind

                                                ' Only Kagu slips read a second, kind-specific
                                                ' customer record, through the common record's link
                                                ' table.
                                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                                                    Dim LocTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                                                    Dim IntLoc_SagyoKanriTable As NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_UNKNOWN
                                                    LocTableNo = NSDSystemTable.TableNo.Tbl_CustomerKaguInfo

                                                    IntLoc_SagyoKanriTable = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKaguInfo

                                                    Dim LocData As Object = Nothing
                                                    Dim Int64Loc_Read_CustomerID As Long

                                                    '家具顧客情報取得
                                                    LocFileInfo_Customer = Mdl_Common.ClsPub_DataFile.GetFileInfo(LocTableNo)
                                                    i = 0
                                                    ' The link array index is the enum value plus one.
                                                    ' If ID_CustomerKaguInfo has value n, element n+1
                                                    ' holds the Kagu record number.
                                                    Int64Loc_Read_CustomerID = CType(LocDataInfo, NSDSystemTable.NSDTbl_CustomerCommonInfo).Int64_LinkDataID(IntLoc_SagyoKanriTable + 1)
                                                    If Mdl_Common.ClsPub_DataFile.Read_DataFile(LocData, _
                                                                                                i, _
                                                                                                LocFileInfo_Customer.FileNo, _
                                                                                                Int64Loc_Read_CustomerID, _
                                                                                                Nothing) = True Then

                                                        ' The read record is stored on
                                                        ' Cls_Now_ReadKaguTableInfo, and a Clone() of it
                                                        ' goes into Cls_Now_ReadKaguTableData.
                                                        Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo = Nothing
                                                        Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo = CType(LocData, NSDSystemTable.NSDTbl_CustomerKaguInfo)

                                                        Cls_Now_ReadKaguTableData = Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Clone()

                                                    End If

                                            End Select
                                        End If

                                    End If
                                Else

                                    '未入力状態となるため、編集クリアを行う
                                    Call SetEditStyle(NSD_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK)

                                End If

                                ' Style_OtherSet means the group leaves the rounding style open.
                                ' It is then taken from the current slip kind's Int_HasuuStyle.
                                If Cls_CalcInfo.Int_HasuuStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_OtherSet Then
                                    Cls_CalcInfo.Int_HasuuStyle = Cls_NowDenpyouKind.Int_HasuuStyle
                                End If

                                '伝票印刷パターン選択
                                With Cmb_PrintPattern
                                    '設定可能な項目の場合
                                    Select Case IntLoc_ReadPrintPatternNo
                                        '範囲内の場合
                                        Case 0 To .Items.Count - 1
                                            '設定
                                            .SelectedIndex = IntLoc_ReadPrintPatternNo
                                    End Select
                                End With

                                '編集ロック状態初期化
                                BlnCls_ReadEditLock = Me.BlnCls_EditLock

                                ' Runs for every Uriage load. With no customer linked it gets
                                ' Nothing.
                                Call DispSaikenInfo(CustomerCommonSaken)

                                '百貨店０２の場合、消費税の表示設定を取得
                                Select Case Typ_TableData.Cls_HeaerData(0).Int_DenpyouKind
                                    ' Only Hyakaten02 slips read the two tax-display flags, from
                                    ' the customer's linked Hyakaten02 record.
                                    Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                                        ' "0" is the fallback for both flags when there is no
                                        ' customer, no link or no linked record. Both are
                                        ' converted with CBool2 using False as the default.
                                        Dim Str_TaxCalc1 As String = "0"
                                        Dim Str_TaxCalc2 As String = "0"
                                        If BlnLoc_CustomerRead Then
                                            ' Int64Loc_DispDataID is reused again, now for the
                                            ' linked Hyakaten02 customer record read below.
                                            Int64Loc_DispDataID = DirectCast(LocDataInfo, NSDSystemTable.NSDTbl_CustomerCommonInfo).Int64_LinkDataID(2)
                                            ' A link number of 0 means the customer has no
                                            ' Hyakaten02 record, so the fallback values are kept.
                                            If Int64Loc_DispDataID <> 0 Then
                                                Dim LocFileInfo As NSDDataFile.NSD_DataFileInfo
                                                Dim LocData As Object

                                                'データの読み込み
                                                i = 0                            '読込み開始
                                                LocData = Nothing
                                                LocFileInfo = Mdl_Common.ClsPub_DataFile.GetFileInfo(NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info)

                                                If Mdl_Common.ClsPub_DataFile.Read_DataFile(LocData, _
                                                                                            i, _
                                                                                            LocFileInfo.FileNo, _
                                                                                            Int64Loc_DispDataID, _
                                                                                            Nothing) = True Then
                                                    Dim LocHyakaten02 As NSDSystemTable.NSDTbl_CustomerHyakaten02Info = CType(LocData, NSDSystemTable.NSDTbl_CustomerHyakaten02Info)
                                                    ' The two values are copied through CloneStringValue
                                                    ' before the typed reference is released.
                                                    Str_TaxCalc1 = Mdl_LowLevelFunction.CloneStringValue(LocHyakaten02.Str_TaxCalc1)
                                                    Str_TaxCalc2 = Mdl_LowLevelFunction.CloneStringValue(LocHyakaten02.Str_TaxCalc2)
                                                    LocHyakaten02 = Nothing

                                                End If
                                            End If
                                        End If
                                        ' Both flags are written to the current slip kind, whether
                                        ' they came from the record or from the fallback.
                                        Cls_NowDenpyouKind.BlnCls_SetTaxDispIndex = Mdl_LowLevelFunction.CBool2(Str_TaxCalc1, False)
                                        Cls_NowDenpyouKind.BlnCls_SetTaxCutDispIndex = Mdl_LowLevelFunction.CBool2(Str_TaxCalc2, False)
                                End Select

                            ' Nyukin adds nothing beyond the header and detail display. Siire and
                            ' Siharai have no case at all.
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin

                        End Select

                        '明細の最大数
                        IntCls_MaxMeisaiCount = DenpyouKindInfo.Int_MaxMeisaiCount

                        '読込データのデータＩＤ
                        IntCls64_ReadDataID = Typ_TableData.Int64_HeaderRecodeNo(0)

                        ' The array is sized to the slip kind's maximum row count, and detail
                        ' record numbers are copied by position. With a maximum of 10 and three
                        ' rows read, indexes 0 to 2 hold record numbers and 3 to 9 stay 0.
                        ReDim IntCls64_ReadMeisaiDataID(IntCls_MaxMeisaiCount - 1)

                        ' With no detail record numbers, every entry stays 0.
                        If Typ_TableData.Int64_MeisaiRecodeNo IsNot Nothing Then
                            For LongLoc_ReadMeisaiDataCount As Integer = 0 To Typ_TableData.Int64_MeisaiRecodeNo.Length - 1

                                IntCls64_ReadMeisaiDataID(LongLoc_ReadMeisaiDataCount) = Typ_TableData.Int64_MeisaiRecodeNo(LongLoc_ReadMeisaiDataCount)

                            Next

                        End If

                        'ヘッダー及び明細の変更チェックバッファ(業務状況確認用)
                        IntCls32_HeaderChangeCount = Mdl_LowLevelFunction.CloneInt32s(Typ_TableData.Int32_HeaderChangeCount)
                        ' Copies of both counter arrays, as returned by the read, are kept on the
                        ' form through CloneInt32s.
                        IntCls32_MeisaiChangeCount = Mdl_LowLevelFunction.CloneInt32s(Typ_TableData.Int32_MeisaiChangeCount)

                        '編集種別ラベルのテキスト設定
                        Call SetLbl_EditKind()

                        '表示データNo.を格納
                        IntCls_DispDataNo = CInt(NUD_DispData.Value)

                        'データを読込んだ後、全ての変更前テキストを変更後のテキストにする
                        Call SetTextBoxChangeBeforeValue()

                        '書込が無効と判断。
                        Call SetEnabled_WriteButton(False)
                        '印刷の場合ＯＫと判断
                        Call SetEnabled_PrintButton()

                        'データ表示成功
                        BlnLoc_Read = True

                    End If

                    '取得失敗の場合には、メッセージを表示する。
                    If BlnLoc_Read = False Then
                        ' Reached when Read_DenpyouFile fails for a record number that was found,
                        ' or given, in the steps above.
                        Call Mdl_Msg.NSDMsgBox("データが読み込めません。", _
                                               MessageBoxButtons.OK, _
                                               Nothing, _
                                               MessageBoxIcon.Hand, _
                                               MessageBoxDefaultButton.Button1, _
                                               Me)
                    End If

                Else
                    ' Reached when no header record number could be found, for example a lookup
                    ' without a key or a position past the end of the cached list.
                    Call Mdl_Msg.NSDMsgBox("データがありません。", _
                                           MessageBoxButtons.OK, _
                                           Nothing, _
                                           MessageBoxIcon.Hand, _
                                           MessageBoxDefaultButton.Button1, _
                                           Me)

                End If

            Catch ex As Exception

                ' Any exception thrown during the load ends here. Controls filled before the
                ' failure keep their new values.
                Call Mdl_Msg.NSDMsgBox("データが読み込めません。", _
                                       MessageBoxButtons.OK, _
                                       Nothing, _
                                       MessageBoxIcon.Hand, _
                                       MessageBoxDefaultButton.Button1, _
                                       Me)

            Finally

                ' Cleared in the inner Finally so the next call is not blocked, even after an
                ' exception.
                BlnCls_Disp_SearchData = False

            End Try

            '--------------------------------------------
        Catch ex2 As Exception

        Finally

            ' The outer Finally resets the remaining flags on every exit, including the early Exit
            ' Sub paths. BlnCls_Not_TextChanged is set back to True last.
            BlnCls_NotClearDispDataNo = False

            ' Lowered again after being raised for the load at 126.
            BlnCls_Skip_CheckNewDataUseReadData = False

            ' Lowered again after being raised for the load at 127.
            BlnCls_ReadDispData = False

            ' Back to True once the load is over. It was held False from 29 onwards.
            BlnCls_Not_TextChanged = True

        End Try
    End Sub

#End Region

End Class
