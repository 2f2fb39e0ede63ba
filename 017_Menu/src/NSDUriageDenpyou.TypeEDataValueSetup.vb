' Supplies the per-item values and setup routines for two sales-slip classes nested in
' NSDUriageDenpyou. For NSDUriage_TypeE, Init_DenpyouStyleNo stores the style number and, on its
' first call only, extends and creates the printer information folder. Init_Item then sizes the
' layout's entry array from the print-item enumeration and fills it through Set_Item, copying the
' stored style number into the layout. GetDataValue takes an NSD_DATA_VALUE_INFO whose
' Int_ItemIndex selects one enumeration member. Header, footer and other items come back as the
' return string, while detail items write one string per row into the shared Cls_PrintInfo and set
' a flag saying nothing was returned. NSDUriage_Sport builds its own item info and slip helper in
' its constructor, exposes them through pass-through properties and releases them in Dispose.
Imports Menu.NSDClass
Imports System.IO

Partial Public Class NSDUriageDenpyou

    Partial Public Class NSDUriage_TypeE

        '''******************************************************************************
        '''クラス名　　　         :売上伝票_E型クラス
        '''
        '''機能　　　             :売上伝票_E型を扱うクラス
        '''
        '''備考　　　             :
        '''
        '''　引数１　 [in]        :
        '''       　　 [out]       :
        '''　引数２　 [in]        :
        '''       　　 [out]       :
        '''　引数３　 [in]        :
        '''       　　 [out]       :
        '''
        '''＜使用例＞
        '''Dim Cls As New NSDUriage_TypeE
        '''　　　　　　　　　
        '''Cls.機能();
        '''
        '''******************************************************************************

        '項目情報クラス
        '売上伝票クラス
        '伝票スタイル番号

        Private Class NSD_DATA_VALUE_INFO

            ''' <summary>
            ''' GetDataValue resets this to False on every call and sets it to True only when
            ''' Int_ItemIndex matches none of the listed cases, so a caller stepping through items
            ''' can treat it as the end marker.
            ''' </summary>
            Friend Bln_Exit As Boolean  'フラグ(True:全項目の終端まで行った)
            ''' <summary>
            ''' True means the value was written row by row into Cls_PrintInfo.StrCls_Data, and the
            ''' Nothing returned by GetDataValue is not the item's value; only detail-row items set
            ''' it.
            ''' </summary>
            Friend Bln_NotDataSet As Boolean    '値を設定していない(戻り値の文字列を設定する)
            ''' <summary>
            ''' Selects the single item GetDataValue produces; for the two date items its integer
            ''' value is also the index into Cls_PPI.EntryItems.
            ''' </summary>
            Friend Int_ItemIndex As NSD_UriageDenpyou_Data_PrintState_Index '印刷項目列挙型(明細行印刷項目の場合の取得は行番号区切り)
            ''' <summary>
            ''' Supplies every header, footer and other item, and is one of the sources of the
            ''' trading-partner name.
            ''' </summary>
            Friend Cls_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info 'ヘッダー内容クラス
            ''' <summary>
            ''' GetDataValue reads rows from index 0 up to and including the max index from
            ''' GetMeisaiGyouMaxIndex, so the array must hold at least that many plus one elements.
            ''' </summary>
            Friend Cls_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info   '売上伝票_明細クラス
            ''' <summary>
            ''' Its EntryItems, which Init_Item sizes to MaxIndex + 1, supply the per-item date
            ''' conversion settings.
            ''' </summary>
            Friend Cls_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo  'レイアウト詳細情報クラス
            ''' <summary>
            ''' When True, the shipping and billing dates are replaced by the current time instead
            ''' of the header dates.
            ''' </summary>
            Friend Bln_SampleDataSet As Boolean '見本伝票データセット
            ''' <summary>
            ''' Read only by the trading-partner item, together with the sample-program flag, to
            ''' decide whether the fixed sample text replaces the name.
            ''' </summary>
            Friend Bln_Preview As Boolean   'プレビュー
            ''' <summary>
            ''' Chooses whether the trading-partner name comes from the header, the company name
            ''' table or one with the other as fallback.
            ''' </summary>
            Friend Int_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE '得意先名称印字パターン
            ''' <summary>
            ''' Index into the company name table used whenever the trading-partner name is taken
            ''' from that table.
            ''' </summary>
            Friend Int_MyIndex As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO '当社名称情報インデックス
            ''' <summary>
            ''' Supplies the decimal-point zero style that is passed to SetDecimal for unit prices.
            ''' </summary>
            Friend Cls_CalcInfo As NSDSystemTable.NSDCalcPrintInfo  '売上伝票印刷情報クラス
            ''' <summary>
            ''' Receives both the per-row strings for detail items and the comma and decimal cut
            ''' flags; detail items and the footer totals dereference it, so it must be set before
            ''' those items are requested.
            ''' </summary>
            Friend Cls_PrintInfo As NSDUriageDenpyou.NSDOneItemPrintInfo    '項目一つ分の印刷情報クラス
            ''' <summary>
            ''' Formats the two date items; it is Nothing after construction, and if it is not
            ''' assigned before a date item is requested the call fails and the swallowed exception
            ''' leaves the result Nothing.
            ''' </summary>
            Friend OneDate As NSDDate 'システム日付クラス

            ''' <summary>
            ''' Starts at the first enumeration member with every flag off; the header, detail rows,
            ''' layout, calc info, print info and date helper must all be supplied by the caller.
            ''' </summary>
            Public Sub New()

                Me.Bln_Exit = False
                Me.Bln_NotDataSet = False
                Me.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                Me.Bln_SampleDataSet = False
                Me.Bln_Preview = False
                Me.Cls_PrintInfo = Nothing
                Me.OneDate = Nothing

            End Sub

        End Class

        ''' <summary>
        ''' 値を取得(戻り値で設定の有無)
        ''' </summary>
        ''' <param name="ClsRef_ValueInfo">印刷情報クラス参照</param>
        ''' <returns>項目値</returns>
        ''' <remarks></remarks>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String

            ' Starts as Nothing, so detail items, section marker items, unlisted customer-name
            ' styles and any swallowed exception all return Nothing.
            GetDataValue = Nothing

            Try

                ' Inside the nested With blocks over ClsPub_Table.MyCompanyInfo the leading dot
                ' refers to that table, which is why the code there names ClsRef_ValueInfo
                ' explicitly to reach Int_MyIndex and the header data.
                With ClsRef_ValueInfo

                    ' Both flags are cleared on every call so that the previous item's results
                    ' never carry over.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False
                    Dim IntLoop As Integer
                    ' Computed before the Select for every item, header items included; when it is
                    ' -1 the detail loops below run zero times.
                    Dim IntMaxIndex As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)
                    'インデックス処理
                    Select Case .Int_ItemIndex
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo '得意先№取得
                            ' The customer link number is printed as the code resolved through the
                            ' customer common table, not as stored.
                            GetDataValue = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName '得意先名
                            GetDataValue = .Cls_HeaderData.Str_TokuisakiName
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinArea '納入エリア
                            GetDataValue = .Cls_HeaderData.Str_NouhinArea
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode '取引先コード
                            GetDataValue = .Cls_HeaderData.Str_TorihikisakiCode
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_SyukkaDay '出荷日
                            Dim DateToDay As Date = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet = True Then
                                DateToDay = Now '見本データの場合
                            End If
                            ' The layout entry for this same item decides the format: the custom
                            ' format is used only when conversion is switched on and the format
                            ' string is non-empty; otherwise a two-digit year, month and day
                            ' separated by spaces is printed.
                            If .Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Bln_DayChange = True AndAlso _
                                String.IsNullOrEmpty(.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Str_DayChangeFormat) = False Then
                                '変換する(指定フォーマットで設定)
                                GetDataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Str_DayChangeFormat, DateToDay, True)
                            Else
                                '変換しない
                                GetDataValue = .OneDate.GetDay_DateFormat("yy MM dd", DateToDay, True)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki '取引先
                            ' The name source depends on the CSV customer-name style; a style not
                            ' listed here leaves the result Nothing.
                            Select Case .Int_CustomerNameStyle
                                ' For the unknown style the result starts as the header name, and
                                ' the company print style then decides. No-print blanks it,
                                ' my-info print always replaces it with the table name, and
                                ' slip-my-info fills it from the table only when the header name
                                ' is empty. Any other print style keeps the header name.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    GetDataValue = .Cls_HeaderData.Str_TorihikisakiName
                                    With ClsPub_Table.MyCompanyInfo
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                GetDataValue = Nothing
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                '得意先名を設定
                                                GetDataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                If String.IsNullOrEmpty(GetDataValue) = True Then
                                                    '得意先名を設定
                                                    GetDataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If
                                        End Select
                                    End With
                                ' The management-table style prefers the table name and falls back
                                ' to the header name when the table gives an empty string.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With ClsPub_Table.MyCompanyInfo
                                        '得意先名を設定
                                        GetDataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(GetDataValue) = True Then
                                            GetDataValue = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With
                                ' The read-data style is the reverse: the header name wins, and
                                ' the table name is used only when the header name is empty.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    GetDataValue = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(GetDataValue) = True Then
                                        With ClsPub_Table.MyCompanyInfo
                                            '得意先名を設定
                                            GetDataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select
                            ' The fixed three-line sample text, joined with CR LF, overwrites
                            ' whatever was chosen above whenever the sample-program flag and the
                            ' preview flag are both False.
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = True OrElse .Bln_Preview = True Then
                            Else
                                '見本データ
                                GetDataValue = "見本商事㈱" & vbCrLf & "東京都架空区見本町1-1-1" & vbCrLf & "電話 (000)000-0000"
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_SeikyuMonth '請求月
                            GetDataValue = .Cls_HeaderData.Str_SeikyuMonth
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderName 'Oder名
                            GetDataValue = .Cls_HeaderData.Str_OderName
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderNo 'Oder№
                            GetDataValue = .Cls_HeaderData.Str_OderNo
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinKbn '納品区分
                            GetDataValue = .Cls_HeaderData.Str_NouhinKbn
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderShopCode 'Oderショップコード
                            GetDataValue = .Cls_HeaderData.Str_OderShopCode
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderShopName 'Oderショップ名
                            GetDataValue = .Cls_HeaderData.Str_OderShopName
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo '相手先伝票№
                            GetDataValue = .Cls_HeaderData.Str_AitesakiDenpyouNo
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_CD 'CD
                            GetDataValue = .Cls_HeaderData.Str_CD
                        ' Detail items return no string. Each sets Bln_NotDataSet and writes one
                        ' entry per row into StrCls_Data, so that array needs at least IntMaxIndex
                        ' + 1 slots.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo '商品№
                            .Bln_NotDataSet = True
                            For IntLoop = 0 To IntMaxIndex
                                ' Rows without a goods link number print the number as read from
                                ' the input; linked rows print the code looked up in the goods
                                ' common table.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(IntLoop).Str_Goods_LinkNo) = True Then
                                    'リンクNo未設定
                                    .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_Goods_ReadNo
                                Else
                                    'リンクNoコード取得(商品名称_共通情報)
                                    .Cls_PrintInfo.StrCls_Data(IntLoop) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(IntLoop).Str_Goods_LinkNo, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next
                        ' The remaining detail items copy one field per row unchanged over the
                        ' same 0 to IntMaxIndex range.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_OderNo 'Oder№
                            .Bln_NotDataSet = True
                            For IntLoop = 0 To IntMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_OderNo
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode '商品コード
                            .Bln_NotDataSet = True
                            For IntLoop = 0 To IntMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_GoodsCode
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName '商品名
                            .Bln_NotDataSet = True
                            For IntLoop = 0 To IntMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_GoodsName
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_KataBan '型番
                            .Bln_NotDataSet = True
                            For IntLoop = 0 To IntMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_KataBan
                            Next
                        ' Quantity, unit price, amount and the two footer totals turn on comma
                        ' cutting on the shared print info; this method never sets those flags
                        ' back to False, so they stay True until something else clears them.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu '数
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoop = 0 To IntMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_Suu
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Tanka '単価
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' Unit prices also turn on decimal-mark cutting, and each row is
                            ' passed through SetDecimal with 2 and the zero style from
                            ' Cls_CalcInfo after being copied.
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For IntLoop = 0 To IntMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_Tanka
                                '小数部がすべて'0'の場合の小数点ゼロ埋めスタイルに対応 2020.03.02
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(IntLoop), 2, .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kin '金額
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For IntLoop = 0 To IntMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_Kin
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiCheck '明細チェック
                            .Bln_NotDataSet = True
                            For IntLoop = 0 To IntMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_MeisaiCheck
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiTekiyo '明細摘要
                            .Bln_NotDataSet = True
                            For IntLoop = 0 To IntMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntLoop) = .Cls_MeisaiData(IntLoop).Str_Tekiyo
                            Next
                        ' Footer and other items return a single string, as the header items do.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo '摘要
                            GetDataValue = .Cls_HeaderData.Str_Tekiyo
                        ' Cls_PrintInfo is dereferenced before the total is read, so with no print
                        ' info the swallowed exception returns Nothing instead of the total.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu '数(合計)
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalSuu
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalKin '金額(合計)
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalKin
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_JyuryoKakuninCode '受領確認コード
                            GetDataValue = .Cls_HeaderData.Str_JuryoukakuninCode
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_JyuryoKakuninName '受領確認名
                            GetDataValue = .Cls_HeaderData.Str_JuryoukakuninName
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo '自社伝票№
                            '自社伝票№設定(文字列から存在する数字を抜く、存在しない場合文字列)
                            GetDataValue = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)
                        ' The billing date follows the same rule as the shipping date, but reads
                        ' Date_SeikyuDay and falls back to a four-digit year, month and day
                        ' separated by slashes.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay '請求日
                            Dim DateToDay As Date = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet = True Then
                                DateToDay = Now '見本データの場合
                            End If
                            If .Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Bln_DayChange = True AndAlso _
                                String.IsNullOrEmpty(.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Str_DayChangeFormat) = False Then
                                '変換する(指定フォーマットで設定)
                                GetDataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Str_DayChangeFormat, DateToDay, True)
                            Else
                                '変換しない
                                GetDataValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DateToDay, True)
                            End If
                        ' Section marker members produce nothing and leave both flags False, so
                        ' the caller receives Nothing with Bln_NotDataSet off.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo

                        ' Only values outside the defined members land here. StartIndex and
                        ' MaxIndex share the values of HeaderInfo (0) and Other_SeikyuDay (34) and
                        ' are caught by those cases, so 35 is the first value that sets Bln_Exit.
                        Case Else
                            .Bln_Exit = True
                    End Select

                End With

            Catch ex As Exception

            End Try

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     項目情報を初期化します</summary>
        ''' <param name="ClsRef_PPI">
        '''     レイアウト詳細情報クラス参照</param>
        ''' <param name="IntVal_DenpyouStyle">
        '''     伝票スタイル番号</param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                             ByVal IntVal_DenpyouStyle As Integer)
            ' Any exception is swallowed, which can leave the entry array only partly filled.
            Try
                ' A missing layout is created here and handed back to the caller through ByRef.
                If ClsRef_PPI Is Nothing = True Then
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If
                ' Copies IntCls_StyleNo, which Init_DenpyouStyleNo assigns; if this runs first,
                ' the layout gets whatever value the field held before.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle
                ' ReDim with MaxIndex (34) gives 35 entries, indices 0 to 34, one for every print
                ' item including the section markers, which is what lets GetDataValue index
                ' EntryItems by the enumeration value.
                ReDim ClsRef_PPI.EntryItems(CInt(NSD_UriageDenpyou_Data_PrintState_Index.MaxIndex))
                For IntLoop As Integer = 0 To ClsRef_PPI.EntryItems.Length - 1    '項目の数だけループ
                    ' Filling stops at the first entry for which Set_Item returns False, leaving
                    ' later entries as ReDim left them.
                    If Set_Item(IntLoop, ClsRef_PPI.EntryItems(IntLoop)) = False Then
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     項目追加</summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean

            ' The result is True unless an exception is caught, which makes it False.
            Init_DenpyouStyleNo = True

            ' The style number is stored on every call, even when the folder step is skipped.
            Try
                IntCls_StyleNo = IntVal_StyleNo
                ' The folder path is extended only on the first call; without the flag, a second
                ' call would append the style folder name again. For style 3 the folder becomes
                ' the previous path, a separator, the style folder name and then "3".
                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    '情報フォルダ設定(伝票スタイル番号付き)
                    Cls_Item.Cls_PrinterInfo.InformationFolder &= Path.DirectorySeparatorChar & Mdl_Common.StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString
                    ' Folder creation runs inside Using, so the file helper is disposed even if
                    ' creation throws.
                    Using NSF As New NSDFile
                        NSF.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                    End Using
                    ' The flag is set only after the folder is created, so if creation throws it
                    ' stays False and the method returns False.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                Init_DenpyouStyleNo = False
            End Try

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     
        ''' 得意先リンクNoからグループNoを取得します</summary>
        ''' <param name="StrVal_CustomerLinkNo">
        '''     </param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean

            ' Returns False when the lookup throws; otherwise it returns the item info's group
            ' lookup result for the Type E slip style.
            GetGroupNo = False

            Try
                GetGroupNo = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeEInfo)
            Catch ex As Exception
            End Try

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     グループ情報を設定します</summary>
        ''' <param name="ClsVal_GroupInfo">
        '''     設定するグループ情報クラス</param>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            Try
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception
            End Try
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     サンプルデータを取得する</summary>
        ''' <param name="IntVal_HeaderStyle">
        '''     ヘッダースタイル</param>
        ''' <param name="IntVal_HeaderStyleCtrlIndex">
        '''     ヘッダースタイルコントロールインデックス</param>
        ''' <returns>
        '''     取得したデータ</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_HeaderStyleCtrlIndex As Integer) As String

            GetSampleData = Nothing

            Try

                Select Case IntVal_HeaderStyle

                    Case Is = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header

                    Case Is = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai

                    Case Is = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                End Select

            Catch ex As Exception

            End Try

        End Function

        ''' <summary>
        ''' 未使用の伝票スタイルNoを指定する値
        ''' </summary>
        ''' <remarks>請求_文字式伝票</remarks>
        Public Enum NSD_DenpyouStyleNo
            ''' <summary>
            ''' D_TypeE伝票
            ''' </summary>
            ''' <remarks></remarks>
            D_Type_E = 0
        End Enum

        ''' <summary>
        ''' 売上_売上伝票データの印刷項目
        ''' </summary>
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index
            ''' <summary>
            ''' ヘッダー情報
            ''' </summary>
            HeaderInfo
            ''' <summary>
            ''' ヘッダー_得意先№
            ''' </summary>
            Header_TokuisakiNo
            ''' <summary>
            ''' ヘッダー_得意先名
            ''' </summary>
            Header_TokuisakiName
            ''' <summary>
            ''' ヘッダー_納品エリア
            ''' </summary>
            Header_NouhinArea
            ''' <summary>
            ''' ヘッダー_取引先コード
            ''' </summary>
            Header_TorihikisakiCode
            ''' <summary>
            ''' ヘッダー_出荷日
            ''' </summary>
            Header_SyukkaDay
            ''' <summary>
            ''' ヘッダー_取引先名
            ''' </summary>
            Header_Torihikisaki
            ''' <summary>
            ''' ヘッダー_請求月
            ''' </summary>
            Header_SeikyuMonth
            ''' <summary>
            ''' ヘッダー_Oder名
            ''' </summary>
            Header_OderName
            ''' <summary>
            ''' ヘッダー_Oder№
            ''' </summary>
            Header_OderNo
            ''' <summary>
            ''' ヘッダー_納品区分
            ''' </summary>
            Header_NouhinKbn
            ''' <summary>
            ''' ヘッダー_Oderショップコード
            ''' </summary>
            Header_OderShopCode
            ''' <summary>
            ''' ヘッダー_Oderショップ名
            ''' </summary>
            Header_OderShopName
            ''' <summary>
            ''' ヘッダー_相手先伝票№
            ''' </summary>
            Header_DenpyouNo
            ''' <summary>
            ''' ヘッダー_CD
            ''' </summary>
            Header_CD
            ''' <summary>
            ''' 明細情報
            ''' </summary>
            MeisaiInfo
            ''' <summary>
            ''' 明細_商品№
            ''' </summary>
            Meisai_GoodsNo
            ''' <summary>
            ''' 明細_Oder№
            ''' </summary>
            Meisai_OderNo
            ''' <summary>
            ''' 明細_商品コード
            ''' </summary>
            Meisai_GoodsCode
            ''' <summary>
            ''' 明細_商品名
            ''' </summary>
            Meisai_GoodsName
            ''' <summary>
            ''' 明細_型番
            ''' </summary>
            Meisai_KataBan
            ''' <summary>
            ''' 明細_数
            ''' </summary>
            Meisai_Suu
            ''' <summary>
            ''' 明細_単価
            ''' </summary>
            Meisai_Tanka
            ''' <summary>
            ''' 明細_金額
            ''' </summary>
            Meisai_Kin
            ''' <summary>
            ''' 明細_明細チェック
            ''' </summary>
            Meisai_MeisaiCheck
            ''' <summary>
            ''' 明細_明細摘要
            ''' </summary>
            Meisai_MeisaiTekiyo
            ''' <summary>
            ''' フッター情報
            ''' </summary>
            FooterInfo
            ''' <summary>
            ''' フッター_摘要
            ''' </summary>
            Footer_Tekiyo
            ''' <summary>
            ''' フッター_数(合計)
            ''' </summary>
            Footer_TotalSuu
            ''' <summary>
            ''' フッター_金額(合計)
            ''' </summary>
            Footer_TotalKin
            ''' <summary>
            ''' フッター_受領確認コード
            ''' </summary>
            Footer_JyuryoKakuninCode
            ''' <summary>
            ''' フッター_受領確認名
            ''' </summary>
            Footer_JyuryoKakuninName
            ''' <summary>
            ''' その他情報
            ''' </summary>
            OtherInfo
            ''' <summary>
            ''' その他_自社伝票№
            ''' </summary>
            Other_JisyaDenpyouNo
            ''' <summary>
            ''' その他_請求日
            ''' </summary>
            Other_SeikyuDay
            ''' <summary>
            ''' データ開始インデックス番号
            ''' </summary>
            ''' <remarks></remarks>
            StartIndex = HeaderInfo
            ''' <summary>
            ''' データ最大インデックス番号
            ''' </summary>
            ''' <remarks></remarks>
            MaxIndex = Other_SeikyuDay
        End Enum

    End Class

    Partial Public Class NSDUriage_Sport
        Implements IDisposable

        '''******************************************************************************
        '''クラス名　　　         :売上_スポーツクラス
        '''
        '''機能　　　             :売上_スポーツを扱うクラス
        '''
        '''備考　　　             :
        '''
        '''　引数１　 [in]        :
        '''       　　 [out]       :
        '''　引数２　 [in]        :
        '''       　　 [out]       :
        '''　引数３　 [in]        :
        '''       　　 [out]       :
        '''
        '''＜使用例＞
        '''Dim Cls As New NSDUriage_Sport
        '''　　　　　　　　　
        '''Cls.機能();
        '''
        '''******************************************************************************

        '自クラスの名前
        Private Const StrCstCls_MyName As String = "Sport"


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     コンストラクタ</summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()
            ' If either construction throws, the exception is swallowed and the field stays
            ' Nothing, which later member access will run into.
            Try
                ' The item info is created with the Sport slip style, the Sports header kind and
                ' the class-name constant.
                Cls_Item = New NSDUriageDenpyou.NSDUriageItemInfo(NSDUriageDenpyou.NSDUriage_D_Style.Style_D_Sport, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports, StrCstCls_MyName)
                Cls_UriageDenpyou = New NSDUriageDenpyou
            Catch ex As Exception
            End Try
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     解放処理</summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Both fields are checked before use and set to Nothing afterwards, so a second
            ' Dispose call does nothing.
            Try
                If Cls_Item Is Nothing = False Then
                    ' Only the item info is disposed; the slip helper is released just by clearing
                    ' the field.
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If
                If Cls_UriageDenpyou Is Nothing = False Then
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' グループ№を取得・設定します</summary>
        ''' -----------------------------------------------------------------------------
        Public Property GroupNo As Integer
            Get
                ' This is unguarded: if the constructor failed and Cls_Item is Nothing, reading
                ' the group number throws to the caller.
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                ' Setting the number also picks the matching group item from the customer-group
                ' table, using the number itself as the index. This setter has no Try, so an
                ' out-of-range number throws to the caller after the number has already been
                ' stored.
                Cls_Item.IntCls_GroupNo = value
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     プリンタ情報フォルダを設定・取得します</summary>
        ''' -----------------------------------------------------------------------------
        Public Property PrinterInformationFolder As String
            Get
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(value As String)
                ' Setting replaces the printer information folder path on the item info outright.
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     伝票読込み構造情報クラスの標準情報フォルダを設定・取得します</summary>
        ''' -----------------------------------------------------------------------------
        Public Property DenpyoReadStructureInformationFolder As String
            Get
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(value As String)
                ' A pass-through setter for the standard folder of the slip read-structure info.
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     印刷項目数を取得します</summary>
        ''' -----------------------------------------------------------------------------
        Public ReadOnly Property PrintStateMaxIndex As Integer
            Get
                ' Returns a fixed value of 41, not computed from any enumeration in this class.
                Return 41
            End Get
        End Property

    End Class

End Class
