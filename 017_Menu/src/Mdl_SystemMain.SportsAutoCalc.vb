' Builds the read and CSV settings for the sports slip and marks which fields are computed from
' others. Init_Sports_ReadData_Info works out the total item count as the header/footer fields,
' plus the detail fields times the maximum detail rows, plus the extra fields. It passes that
' count and the slip name to Init_CSVInfo, then calls Init_SetAutoCalcInfo_Sports. That routine
' repeats the same count calculation, so both keep the same flat item layout. It then walks every
' item, places it in a block, row and position, and fills the auto-calc source indexes and
' operators for the tax, grand-total and work-time fields. Init_ReadDataInfo_Sports hands only a
' kind's Cls_Read_FileInfo member to the overload that matches that member's type.
Option Explicit On

Partial Module Mdl_SystemMain
#Region "初期化 - スポーツ用 ReadData情報の設定"
    ' ******************************************************************************
    '   機能　：スポーツ用のReadData情報の初期設定を行う
    ' 
    '   引数　：ClsRef_Read_FileInfo   : 設定を行うデータを示すClsオブジェクト
    '            IntVal_DenpyouStyle    : 設定する伝票スタイル
    ' 
    '   備考　：
    ' ******************************************************************************
    Public Sub Init_Sports_ReadData_Info( ByRef ClsRef_Read_FileInfo As CYRIBEX_Denpyo_ReadData_Info, _
                                          ByVal IntVal_DenpyouStyle As Integer )

        ' Any exception is caught and discarded, so a failure part-way leaves ClsRef_Read_FileInfo
        ' half set up and skips the later steps with no signal to the caller.
        Try
            ' This instance is used only to look up the slip-kind name list further down.
            Dim CLS_Data As New CYRIBEX_DenpyoDataInfo

            '最大項目値
            Const CYRIBEX_SYSTEM_TABLE_HF = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            Const CYRIBEX_SYSTEM_TABLE_ME = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            Const CYRIBEX_SYSTEM_TABLE_UN = CYRIBEXSystemTable.TableNo.Tbl_Unknown
            ' The number 8 is the slip kind given to the field-count lookups and to Init_CSVInfo,
            ' while the row count and the name list use the D_Sports header kind;
            ' Init_SetAutoCalcInfo_Sports uses the same pairing, so changing one place without the
            ' other breaks the shared layout.
            Const CYRIBEX_DENPYOU_KIND As Integer = 8

            Const NSD_MAX_INDEX_STYLE = CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount
            Const CYRIBEX_MAX_HEADER_FOOTER_INDEX_STYLE = CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal

            Const CYRIBEX_DENPYOU_KIND_HEADER = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports

            Dim CYRIBEX_DIL_TABLE_HF_MAXCNT As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEX_SYSTEM_TABLE_HF, CYRIBEX_DENPYOU_KIND, NSD_MAX_INDEX_STYLE, CYRIBEX_MAX_HEADER_FOOTER_INDEX_STYLE)
            Dim CYRIBEX_DIL_TABLE_MEISAI_MAXCNT As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEX_SYSTEM_TABLE_ME, CYRIBEX_DENPYOU_KIND, NSD_MAX_INDEX_STYLE, CYRIBEX_MAX_HEADER_FOOTER_INDEX_STYLE)
            ' These three counts, with the row count, give the flat item total; for example, 30
            ' header fields, 20 detail fields over 10 rows and 5 extra fields give 30 + 200 + 5 =
            ' 235 items.
            Dim CYRIBEX_DIL_TABLE_UNKWON_MAXCNT As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEX_SYSTEM_TABLE_UN, CYRIBEX_DENPYOU_KIND, NSD_MAX_INDEX_STYLE, CYRIBEX_MAX_HEADER_FOOTER_INDEX_STYLE)

            '明細最大行数の計算
            Dim IntVal_MaxMeisaiGyouCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(CYRIBEX_DENPYOU_KIND_HEADER, 0)

            '項目数を更新
            Dim IntVal_MaxItemCount As Integer = CYRIBEX_DIL_TABLE_HF_MAXCNT + (CYRIBEX_DIL_TABLE_MEISAI_MAXCNT * IntVal_MaxMeisaiGyouCount) + CYRIBEX_DIL_TABLE_UNKWON_MAXCNT

            '伝票種類(Styleから名称を引く)
            Dim ArrayList_DenpyouKind As System.Collections.ArrayList = CLS_Data.GetDenpyouExclusiveName(CYRIBEX_DENPYOU_KIND_HEADER, False)

            ' The kind name stays Nothing when the style index is past the end of the list, and
            ' Init_CSVInfo then receives Nothing as the name.
            Dim StrVal_DenpyouKind As String = Nothing
            ' A negative style also passes this test, because Count is never negative; Item then
            ' throws, the Catch below swallows the error, and Init_CSVInfo is never reached.
            If ArrayList_DenpyouKind.Count > IntVal_DenpyouStyle Then
                ' Appending to Nothing with &= turns the list entry into a string.
                StrVal_DenpyouKind &= ArrayList_DenpyouKind.Item(IntVal_DenpyouStyle)
            End If

            ' This must run before the auto-calc setup, which reads
            ' ClsRef_Read_FileInfo.Cls_Csv_Info and its item list.
            Init_CSVInfo(ClsRef_Read_FileInfo, _
                         CYRIBEX_DENPYOU_KIND, _
                         IntVal_MaxItemCount, _
                         StrVal_DenpyouKind)

            '---------------------------------
            'データ変換関連
            '---------------------------------
            'オートカルク必須項目の設定
            Call Init_SetAutoCalcInfo_Sports(ClsRef_Read_FileInfo.Cls_Csv_Info, CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting)

        Catch ex As Exception

        Finally
        End Try
    End Sub

    ' ******************************************************************************
    '   機能　：自動計算を行う項目を設定する
    '
    '   引数　：ClsRef_CSV_FileInfo    ：設定を行う(参照渡しにて行う)
    '   　　　：IntVal_CalcSet         : 自動計算項目の設定(Bln_AutoCalcに注意)
    '
    '   戻値  ：
    '
    '   備考　：
    ' ******************************************************************************
    Public Sub Init_SetAutoCalcInfo_Sports( ByRef ClsRef_CSV_FileInfo As CYRIBEX_Denpyou_CSV_Info.NSD_CSV_FileInfo, _
                                     ByVal IntVal_CalcSet As CYRIBEX_AutoCalc_SettingInfo )
        ' As in the setup routine, exceptions are dropped silently; items already processed keep
        ' their new settings and Init_SetAutoCalcSourceIndex is skipped.
        Try
            '伝票種類
            Const CYRIBEX_DENPYOU_KIND = CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
            ' The field counts below use kind 8, and the detail row count uses the D_Sports kind,
            ' matching Init_Sports_ReadData_Info so the index boundaries agree.
            Const CYRIBEX_DENPYOU_KIND_8 As Integer = 8



            'CYRIBEX_DIL_Viewカラム数に対する調査
            Const CYRIBEX_SYSTEM_TABLE_HF = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou
            Const CYRIBEX_SYSTEM_TABLE_ME = CYRIBEXSystemTable.TableNo.Tbl_UriageMeisai
            Const CYRIBEX_SYSTEM_TABLE_UN = CYRIBEXSystemTable.TableNo.Tbl_Unknown

            Const NSD_MAX_INDEX_STYLE = CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount
            Const CYRIBEX_MAX_HEADER_FOOTER_INDEX_STYLE = CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal

            '各テーブルの項目数
            Dim CYRIBEX_DIL_TABLE_HF_MAXCNT As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEX_SYSTEM_TABLE_HF, CYRIBEX_DENPYOU_KIND_8, NSD_MAX_INDEX_STYLE, CYRIBEX_MAX_HEADER_FOOTER_INDEX_STYLE)
            Dim CYRIBEX_DIL_TABLE_MEISAI_MAXCNT As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEX_SYSTEM_TABLE_ME, CYRIBEX_DENPYOU_KIND_8, NSD_MAX_INDEX_STYLE, CYRIBEX_MAX_HEADER_FOOTER_INDEX_STYLE)
            ' Each count is a field count per block; the detail count is per row.
            Dim CYRIBEX_DIL_TABLE_UNKWON_MAXCNT As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEX_SYSTEM_TABLE_UN, CYRIBEX_DENPYOU_KIND_8, NSD_MAX_INDEX_STYLE, CYRIBEX_MAX_HEADER_FOOTER_INDEX_STYLE)

            '明細最大行数の計算
            Dim IntVal_MaxMeisaiGyouCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(CYRIBEX_DENPYOU_KIND, 0)

            '項目数を更新
            Dim IntVal_MaxItemCount As Integer = CYRIBEX_DIL_TABLE_HF_MAXCNT + (CYRIBEX_DIL_TABLE_MEISAI_MAXCNT * IntVal_MaxMeisaiGyouCount) + CYRIBEX_DIL_TABLE_UNKWON_MAXCNT

            '各項目開始Indexの計算
            Dim CYRIBEX_DIL_TABLE_MEISAI_START_INDEX As Integer = CYRIBEX_DIL_TABLE_HF_MAXCNT + 1

            ' Despite the name, this is the last index of the detail block, HF + ME × rows; for 30
            ' header fields, 20 detail fields and 10 rows it is 230.
            Dim CYRIBEX_DIL_TABLE_MEISAI_START_INDEX_NEW As Integer = CYRIBEX_DIL_TABLE_HF_MAXCNT + (CYRIBEX_DIL_TABLE_MEISAI_MAXCNT * IntVal_MaxMeisaiGyouCount)

            ' Loop counter shared by the header tax case.
            Dim IntVal_ItemCount As Integer

            ' The sentinels guarantee that the first detail item found replaces both values.
            Dim MeisaiStartIndex As Integer = 999999
            Dim MeisaiEndIndex As Integer = -1

            ' If the item list reaches no detail index, the file info keeps 999999 and -1 as the
            ' first row's bounds.
            ClsRef_CSV_FileInfo.IntCls_MaxMeisaiGyouCount = IntVal_MaxMeisaiGyouCount
            ClsRef_CSV_FileInfo.IntCls_Meisai_1StartIndex = 999999
            ClsRef_CSV_FileInfo.IntCls_Meisai_1EndIndex = -1


            '各項目をループし、自動計算を行う項目を設定する
            For ItemCount As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1

                ' Empty slots are filled so the With block below never works on Nothing.
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList( ItemCount ) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList( ItemCount ) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If
                Dim IntVal_Table As Integer = 0
                Dim IntVal_Gyou As Integer = 0
                Dim IntVal_Item As Integer = 0

                '自動計算項目の場合
                '①項目ごとにブロック分けを行う
                'ブロック分け
                If CYRIBEX_DIL_TABLE_HF_MAXCNT >= ItemCount Then
                    ' Header items take indexes 0 through HF inclusive, and their item number is
                    ' the raw index; so header item 18 sits at index 18.
                    IntVal_Table = 0
                    IntVal_Item = ItemCount
                Else
                    ' Detail items run from HF+1 to HF + ME × rows; anything after that falls into
                    ' block 2.
                    If CYRIBEX_DIL_TABLE_MEISAI_START_INDEX_NEW >= ItemCount Then
                        IntVal_Table = 1
                        ' Zero-based offset within the detail block; with HF = 30, index 31 gives
                        ' 0 and index 51 gives 20.
                        IntVal_Item = ItemCount - CYRIBEX_DIL_TABLE_MEISAI_START_INDEX

                        '項目数から行数を算出
                        If IntVal_Item = 0 Then
                            IntVal_Gyou = 0
                        Else
                            ' Whole rows are counted by truncating the division: with ME = 20,
                            ' offset 19 is row 0 and offset 20 is row 1; the zero branch gives the
                            ' same 0.
                            IntVal_Gyou = CInt(Fix(IntVal_Item / CYRIBEX_DIL_TABLE_MEISAI_MAXCNT))
                        End If

                        '項目数から項目数を算出
                        IntVal_Item = (IntVal_Item Mod CYRIBEX_DIL_TABLE_MEISAI_MAXCNT) + 1

                        With ClsRef_CSV_FileInfo
                            '各項目インデックス首部の開始インデックスを取得
                            If IntVal_Item < MeisaiStartIndex Then
                                ' The item number here is already 1-based, so the first detail
                                ' index reached (HF+1, item 1) sets the start, and later rows
                                ' cannot lower it.
                                MeisaiStartIndex = IntVal_Item
                                .IntCls_Meisai_1StartIndex = ItemCount
                            End If

                            '各項目インデックス尾部の開始インデックスを取得
                            If IntVal_Item > MeisaiEndIndex Then
                                ' The strict comparison keeps the first index where the highest
                                ' item number appears, HF + ME, so these two bounds cover only the
                                ' first detail row.
                                MeisaiEndIndex = IntVal_Item
                                .IntCls_Meisai_1EndIndex = ItemCount
                            End If
                        End With

                    Else
                        IntVal_Table = 2
                        ' Extra-block items are numbered from 1, because the block starts right
                        ' after HF + ME × rows.
                        IntVal_Item = ItemCount - CYRIBEX_DIL_TABLE_MEISAI_START_INDEX_NEW
                    End If
                End If

                ' Each case below works on the current item's own settings; the source indexes it
                ' stores are flat item indexes.
                With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList( ItemCount )

                    '自動計算項目の場合
                    '②各ブロックごとに指定条件と一致した場合、自動計算項目情報を設定する
                    Select Case IntVal_Table
                        ' Header case: these item numbers are raw header indexes.
                        Case 0

                            Select Case IntVal_Item
                                Case 18 '消費税(Table1:Index17)
                                    '消費税自動計算
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        ' In check-and-set mode, Bln_AutoCalc is left as it
                                        ' already was; only the conditions and sources are reset.
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    ' Set to False in every auto-calc case in this routine.
                                    .Bln_SetConditions = False

                                    '★情報を設定する
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ItemCount), IntVal_MaxMeisaiGyouCount - 1)

                                    '自動計算項目の情報を設定する
                                    '項目数分のループによる
                                    For IntVal_ItemCount = 0 To .Int_AutoCalcItemIndex.Length - 1

                                        '演算子を設定
                                        'Menu.CYRIBEX_D_DDI_ITEM_FormulaNoを参考
                                        If IntVal_ItemCount <> (.Int_AutoCalcItemIndex.Length - 1) Then
                                            '最後以外 => +(加算)
                                            .Int_AutoCalcItemFormulaNo(IntVal_ItemCount) = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                        End If

                                        ' The source is detail item 18 in each row, at flat index
                                        ' HF + row × ME + 18; with HF = 30 and ME = 20, rows 0 and
                                        ' 1 give 48 and 68. The loop length comes from the buffer
                                        ' created above, and every source but the last gets the
                                        ' plus operator.
                                        Dim IntVal_Index As Integer = 18
                                        '項目インデックスを計算し、設定
                                        IntVal_Index += (CYRIBEX_DIL_TABLE_MEISAI_START_INDEX + ((IntVal_ItemCount) * CYRIBEX_DIL_TABLE_MEISAI_MAXCNT) - 1)

                                        '自動計算実行元インデックス
                                        .Int_AutoCalcItemIndex(IntVal_ItemCount) = IntVal_Index
                                        '同項目のサブ項目インデックス
                                        .Int_AutoCalcSubItemIndex(IntVal_ItemCount) = IntVal_Index

                                    Next

                                ' The grand total adds header items 18 and 19, reading their flat
                                ' indexes directly, since header item numbers equal their indexes.
                                Case 20 '総合計
                                    '総合計自動計算
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False

                                    '★情報を設定する
                                    Dim IntVal_AutoCalcGyouCnt As Integer = 2 '行数
                                    '項目数を取得(デフォルト)
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ItemCount), IntVal_AutoCalcGyouCnt - 1)

                                    Dim IntVal_Index As Integer = 18
                                    ' The first source gets the plus operator; the second, last
                                    ' one is given none, as in the other cases.
                                    .Int_AutoCalcItemIndex(0) = IntVal_Index
                                    .Int_AutoCalcItemFormulaNo(0) = Menu.NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus

                                    '自動計算項目の情報を設定する

                                    IntVal_Index = 19
                                    '自動計算実行元インデックス
                                    .Int_AutoCalcItemIndex(1) = IntVal_Index

                            End Select

                        ' Detail case: IntVal_Item is the 1-based field within the row, and
                        ' IntVal_Gyou is the zero-based row, so each source points into the same
                        ' row.
                        Case 1
                            Select Case IntVal_Item
                                ' Work time for a row is built from detail fields 6, 8, 10 and 12
                                ' of that row.
                                Case 13
                                    '作業時間

                                    '作業時間自動計算
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    ' The rounding check is switched on here and for the detail
                                    ' tax below, but not for the header cases.
                                    .Bln_CheckHasuu = True 'Ver1.01
                                    ' Turned off only for work time; no other case sets this flag.
                                    .Bln_CalcAllNothingClearData = False 'ver1.80

                                    '★情報を設定する
                                    Dim IntVal_AutoCalcGyouCnt As Integer = 4 '行数
                                    '項目数を取得(デフォルト)
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ItemCount), IntVal_AutoCalcGyouCnt - 1)

                                    Dim IntVal_Index As Integer
                                    '休憩時間１
                                    IntVal_Index = 6
                                    ' Flat index of field k in this row is HF + row × ME + k; with
                                    ' HF = 30, ME = 20 and row 2, field 6 sits at index 76.
                                    .Int_AutoCalcItemIndex(0) = IntVal_Index + (CYRIBEX_DIL_TABLE_MEISAI_START_INDEX + ((IntVal_Gyou) * CYRIBEX_DIL_TABLE_MEISAI_MAXCNT) - 1)
                                    .Int_AutoCalcItemFormulaNo(0) = Menu.NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus '計算式：加算
                                    '休憩時間２
                                    IntVal_Index = 8
                                    .Int_AutoCalcItemIndex(1) = IntVal_Index + (CYRIBEX_DIL_TABLE_MEISAI_START_INDEX + ((IntVal_Gyou) * CYRIBEX_DIL_TABLE_MEISAI_MAXCNT) - 1)
                                    .Int_AutoCalcItemFormulaNo(1) = Menu.NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus '計算式：加算
                                    '作業時間１
                                    IntVal_Index = 10
                                    .Int_AutoCalcItemIndex(2) = IntVal_Index + (CYRIBEX_DIL_TABLE_MEISAI_START_INDEX + ((IntVal_Gyou) * CYRIBEX_DIL_TABLE_MEISAI_MAXCNT) - 1)
                                    .Int_AutoCalcItemFormulaNo(2) = Menu.NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus '計算式：加算
                                    '作業時間２
                                    IntVal_Index = 12
                                    ' The last source gets no operator; only the first three are
                                    ' set to plus.
                                    .Int_AutoCalcItemIndex(3) = IntVal_Index + (CYRIBEX_DIL_TABLE_MEISAI_START_INDEX + ((IntVal_Gyou) * CYRIBEX_DIL_TABLE_MEISAI_MAXCNT) - 1)

                                ' Detail tax for a row uses that row's pre-tax amount (field 13)
                                ' and its field 17.
                                Case 18 '消費税
                                    '消費税自動計算
                                    Select Case IntVal_CalcSet
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                            .Bln_AutoCalc = True
                                        Case CYRIBEX_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                                    End Select
                                    .Bln_SetConditions = False
                                    .Bln_CheckHasuu = True 'Ver1.01
                                    ' Only this case marks the item for tax calculation.
                                    .Bln_TaxCalc = True 'Ver1.01

                                    '★情報を設定する
                                    Dim IntVal_AutoCalcGyouCnt As Integer = 2 '行数
                                    '項目数を取得(デフォルト)
                                    Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(ItemCount), IntVal_AutoCalcGyouCnt - 1)

                                    Dim IntVal_Index As Integer

                                    '消費税抜き金額
                                    IntVal_Index = 13
                                    .Int_AutoCalcItemIndex(0) = IntVal_Index + (CYRIBEX_DIL_TABLE_MEISAI_START_INDEX + ((IntVal_Gyou) * CYRIBEX_DIL_TABLE_MEISAI_MAXCNT) - 1)
                                    ' The multiplication operator sits on the first source, so
                                    ' field 13 is combined with field 17 by multiplying, unlike
                                    ' the plus used elsewhere.
                                    .Int_AutoCalcItemFormulaNo(0) = Menu.NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                    '消費税金額
                                    IntVal_Index = 17
                                    ' Field 17 is the second and last source, so no operator is
                                    ' set for it.
                                    .Int_AutoCalcItemIndex(1) = IntVal_Index + (CYRIBEX_DIL_TABLE_MEISAI_START_INDEX + ((IntVal_Gyou) * CYRIBEX_DIL_TABLE_MEISAI_MAXCNT) - 1)

                            End Select
                    End Select

                    '自動計算項目値の配列サイズを設定
                    If .Int_AutoCalcItemIndex IsNot Nothing Then
                        ' This runs for every item that has a source-index array, including items
                        ' no case touched, so the value buffer always has the same length as the
                        ' index array; Preserve keeps any values already held.
                        ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
                    End If
                End With

            Next

            'AutoCalcのソース項目インデックスの再設定
            Call Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)

        Catch ex As Exception

        End Try

    End Sub

    ' ******************************************************************************
    '   機能　：ReadData情報の設定を行う
    ' 
    '   引数　：ClsRef_DKind       : 設定を行うデータを示すClsオブジェクト
    ' 
    '   備考　：
    ' ******************************************************************************
    Public Sub Init_ReadDataInfo_Sports( ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo )
        ' Only the kind's Cls_Read_FileInfo member is passed on, so this routine does no setup of
        ' its own.
        Init_ReadDataInfo_Sports( ClsRef_DKind.Cls_Read_FileInfo )
    End Sub
#End Region


End Module
