' Turns one print-item index of a sales slip into the text printed for it. It reads from the
' header data, the row data, customer lookups and company settings, all held in one value-info
' object passed by reference. GetDataValue is called once per item. Header, footer and other items
' come back as the return string. Row items are written straight into the per-row array of the
' print info and flagged with Bln_NotDataSet, so the caller knows the return value is empty. An
' index that no case handles sets Bln_Exit, and date, quantity and price items apply per-item
' format and decimal settings before output.
Imports System.Runtime.InteropServices
Imports KanriIn.Mdl_Common
Imports Microsoft.VisualBasic.FileIO

Imports KanriIn.NSDUriageDenpyou
Imports KanriIn.NSDSystemTable
Imports KanriIn.NSDSystemTable.NSDCalcPrintInfo
Imports KanriIn.NSD_Denpyou_CSV_Info

Partial Public Class NSDUriageDenpyou
    Implements ICloneable

#Region "売上伝票クラス NSDUriage_Kashiクラス"
    Partial Public Class NSDUriage_Kashi
        Implements IDisposable


#Region "データ取得 -----------------------"

        ''' <summary> 売上伝票データ取得 </summary>
        ''' <param name="ClsRef_ValueInfo">売上伝票情報管理クラス</param>
        ''' <returns>データ</returns>
        ''' <remarks>売上伝票固有の部分の処理</remarks>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String
            ' Stays Nothing for section marker items, for every row item and for lookups whose
            ' source object is Nothing, so callers must treat Nothing as an empty print field.
            Dim RtnStr As String = Nothing

            Try
                With ClsRef_ValueInfo
                    Dim Int_PrintGyou As Integer
                    ' Both flags are reset on every call because the same value-info object comes
                    ' back for each item. Without this, a row item or unknown index from an
                    ' earlier call would leave its flag set for the next item.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' Highest row index to fill, computed from the row data and the print info.
                    ' Every row loop below runs from 0 to this value inclusive, so a value below
                    ' zero makes all row loops do nothing.
                    Int_PrintGyou = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)

                    '-----------------------------------------------------------
                    '各項目の設定
                    '-----------------------------------------------------------
                    Select Case .Int_ItemIndex
                        ' Section marker items exist only for the initial display; they return
                        ' Nothing and leave both flags False.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                            '初期表示用
                            Exit Select
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The customer link number is mapped through the customer common table
                            ' to the code that is printed, rather than printing the link number
                            ' itself.
                            RtnStr = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                            ' The name is printed exactly as stored in the header, with no lookup.
                            RtnStr = .Cls_HeaderData.Str_TokuisakiName
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiECode
                            ' Each customer object below may be absent. The Nothing check leaves
                            ' the result as Nothing instead of failing on a missing customer.
                            If Not (.One_Customer2 Is Nothing) Then
                                RtnStr = .One_Customer2.Str_ECode
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_1CodeNo
                            If Not (.Cls_Customer1 Is Nothing) Then
                                RtnStr = (.Cls_Customer1.Str_No)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_1CodeName
                            If Not (.Cls_Customer1 Is Nothing) Then
                                RtnStr = (.Cls_Customer1.Str_Name)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_1CodeECode
                            If Not (.Cls_Customer1 Is Nothing) Then
                                RtnStr = (.Cls_Customer1.Str_ECode)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_3CodeNo
                            If Not (.One_Customer3 Is Nothing) Then
                                RtnStr = (.One_Customer3.Str_No)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_3CodeName
                            If Not (.One_Customer3 Is Nothing) Then
                                RtnStr = (.One_Customer3.Str_Name)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_3CodeECode
                            If Not (.One_Customer3 Is Nothing) Then
                                RtnStr = (.One_Customer3.Str_ECode)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeNo
                            If Not (.One_CustomerOtodoke Is Nothing) Then
                                RtnStr = (.One_CustomerOtodoke.Str_No)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeName
                            If Not (.One_CustomerOtodoke Is Nothing) Then
                                RtnStr = (.One_CustomerOtodoke.Str_Name)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeECode
                            If Not (.One_CustomerOtodoke Is Nothing) Then
                                RtnStr = (.One_CustomerOtodoke.Str_ECode)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeAddress
                            '2022-09-05　とりあえず一般得意先届先住所だけ使う
                            If Not (.One_CustomerCommonOtodoke Is Nothing) Then
                                ' The address comes only from the general customer delivery entry.
                                ' CutCrLf removes line breaks so the address fits one printed
                                ' field.
                                RtnStr = Cls_UriageDenpyou.CutCrLf(.One_CustomerCommonOtodoke.Str_Address)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeTEL
                            '2022-09-05　とりあえず一般得意先届先電話だけ使う
                            If Not (.One_CustomerCommonOtodoke Is Nothing) Then
                                ' The phone number also comes only from the general customer
                                ' delivery entry, and only its first number is used.
                                RtnStr = .One_CustomerCommonOtodoke.Str_Tel_1
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_ChainCodeNo
                            If Not (.One_CustomerChain Is Nothing) Then
                                RtnStr = (.One_CustomerChain.Str_No)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_ChainCodeName
                            If Not (.One_CustomerChain Is Nothing) Then
                                RtnStr = (.One_CustomerChain.Str_Name)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_ChainCodeECode
                            If Not (.One_CustomerChain Is Nothing) Then
                                RtnStr = (.One_CustomerChain.Str_ECode)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            ' The trading partner code is copied from the header as is, while the
                            ' name below goes through a choice of sources.
                            RtnStr = .Cls_HeaderData.Str_TorihikisakiCode
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            '設定によって使用する名称を切り替える
                            Select Case .Int_CustomerNameStyle
                                ' The name style sets the order of two sources: the header's
                                ' trading partner name, and the company info entry chosen by
                                ' Int_MyIndex via GetTokuisaki. A style value not listed here
                                ' leaves the result Nothing. For the unknown style, the header
                                ' name is taken first and then adjusted by the print style of that
                                ' company entry.
                                Case NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown  '設定不明なら、touのデータそのまま
                                    RtnStr = .Cls_HeaderData.Str_TorihikisakiName
                                    '自社名の印字設定で切り替える
                                    With ClsPub_Table.MyCompanyInfo
                                        ' Inside this With, the leading dot refers to the company
                                        ' info, so the value-info object is named in full to reach
                                        ' Int_MyIndex.
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint    '自社不自由で印字は無し
                                                ' The no-print style clears the header name that was
                                                ' just assigned, so the field prints empty.
                                                RtnStr = Nothing
                                            Case NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint    '自社不自由で印字は、印字設定で得意先を使用している
                                                ' This style ignores the header name and always
                                                ' takes the company info name.
                                                RtnStr = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))  '２次元コード自社情報から拾う
                                            ' This style leaves the header name in place, even
                                            ' when it is empty.
                                            Case NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoPrint    '自社不自由で印字は、印字設定で、伝票のtou得意先を使用している
                                                ''自社不自由で印字は、伝票のtou得意先を使用
                                            Case NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo   '自社不自由で印字は、印字設定で、TOUが空なら２次元コードから拾う設定のとき
                                                ' RtnStr still holds the header name assigned above,
                                                ' so the company info is used only when that header
                                                ' name is empty or Nothing.
                                                If String.IsNullOrEmpty(RtnStr) Then  'TOUが空なら２次元コードから拾う
                                                    RtnStr = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))  '２次元コード自社情報から拾う
                                                End If
                                        End Select
                                    End With
                                Case NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl '2次元コードから取得
                                    With ClsPub_Table.MyCompanyInfo
                                        ' The company info comes first; the header name is only a
                                        ' fallback when GetTokuisaki returns an empty or Nothing
                                        ' value.
                                        RtnStr = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))  '２次元コード自社情報から拾う
                                    End With
                                    '２次元から拾ってから、空ならTOUの得意先を使用
                                    If String.IsNullOrEmpty(RtnStr) Then
                                        RtnStr = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName 'TOUの得意先
                                    End If
                                Case NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData '設定された得意先名をを使用
                                    ' This is the reverse order of the KanriTbl style: header name
                                    ' first, company info only when the header name is empty. For
                                    ' example, with an empty header name, the printed text is
                                    ' whatever GetTokuisaki returns for the entry at Int_MyIndex.
                                    RtnStr = .Cls_HeaderData.Str_TorihikisakiName   '一旦、TOUの得意先
                                    If String.IsNullOrEmpty(RtnStr) Then 'TOUの得意先入っていなければ２次元コードから拾う
                                        With ClsPub_Table.MyCompanyInfo
                                            RtnStr = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))  '２次元コード自社情報から拾う
                                        End With
                                    End If
                            End Select
                            '2024.09.26 サンプルバージョンなら会社名固定
                            If Not BlnPub_SampleProgram AndAlso Not .Bln_Preview Then
                                RtnStr = "見本商事㈱" & vbCrLf & _
                                         "見本県見本市中央1-2-3" & vbCrLf & _
                                         "電話 (000)000-0000"
                            End If
                        ' Header codes and numbers from here on are copied straight from the
                        ' header data.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MakerCode
                            RtnStr = .Cls_HeaderData.Str_MakerCode
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_ShiireYMD
                            ' Every date item follows the same pattern. With Bln_SampleDataSet
                            ' set, the stored date is replaced by the current time so a sample
                            ' print shows a real date. A per-item format is used only when
                            ' Bln_DayChange is on and its format string is not empty; otherwise
                            ' the fixed default in the Else branch applies.
                            Dim OneData As Date = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet Then
                                OneData = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                RtnStr = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, OneData, True)
                            Else
                                ' The default gives a four-digit year, then a two-digit month and
                                ' day, separated by dots.
                                RtnStr = .OneDate.GetDay_DateFormat("yyyy.MM.dd", OneData, True)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_ShiireDenpyouNo
                            RtnStr = .Cls_HeaderData.Str_ShiireDenpyouNo
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OroshiYMD
                            ' Same handling as the date above, but reading the second header date.
                            Dim OneData As Date = .Cls_HeaderData.Date_Day02
                            If .Bln_SampleDataSet Then
                                OneData = Now
                            End If
                            ' The per-item format is looked up by the same Int_ItemIndex that
                            ' selected this case, so each date item can carry its own format.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                RtnStr = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, OneData, True)
                            Else
                                RtnStr = .OneDate.GetDay_DateFormat("yyyy.MM.dd", OneData, True)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OroshiDenpyouNo
                            RtnStr = .Cls_HeaderData.Str_OroshiDenpyouNo

                            '-----------------------------------------------------------
                            '明細行情報
                            '-----------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                            '初期表示用
                            Exit Select
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            ' Row items return no string. Bln_NotDataSet tells the caller the
                            ' values are already placed one per row in StrCls_Data, indexed the
                            ' same way as the row data.
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                ' A row with no goods link number prints its read number as read.
                                ' Otherwise the link number is mapped through the goods common
                                ' table to its code, as for the customer number in the header.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(iGyou).Str_Goods_LinkNo) Then   '商品リンクNoが空なら、商品読込みNoを表示
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(iGyou).Str_Goods_LinkNo, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_OrosiNewDay
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                Dim PrintDate As Date = .Cls_MeisaiData(iGyou).Date_OrosiNewDay
                                ' Sample mode replaces every row's date with the current time, not
                                ' only the rows that hold a date.
                                If .Bln_SampleDataSet Then
                                    PrintDate = Now
                                End If
                                If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, PrintDate, True)
                                Else
                                    ' The row default is a compact two-digit year, month and day
                                    ' with no separators, unlike the header dates.
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = .OneDate.GetDay_DateFormat("yyMMdd", PrintDate, True)
                                End If
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                ' Text rows such as name, common code and contents are copied as
                                ' they are, with no formatting or empty check.
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_HinName
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_CommonCode
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_CommonCode
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Contents1
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_Contents1
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Contents2
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_Contents2
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NiawaseCaseSuu
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                ' The combined case count is copied raw, unlike the plain case
                                ' count below, which gets decimal handling.
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_NiawaseCaseSuu
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu
                            '伝票データセット済み
                            .Bln_NotDataSet = True
                            ' The flag is set on the shared print info before the loop and never
                            ' reset to False within this method, so it applies to the whole
                            ' column.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For iGyou As Integer = 0 To Int_PrintGyou
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_CaseSuu
                                ' Only non-empty numeric values are reformatted; empty or
                                ' non-numeric text prints as stored. Numeric values go through
                                ' SetDecimal with 2 and the quantity zero-style setting, then
                                ' TrimEnd drops any trailing whitespace in the result.
                                If Not (String.IsNullOrEmpty(.Cls_PrintInfo.StrCls_Data(iGyou)) Or _
                                        Not IsNumeric(.Cls_PrintInfo.StrCls_Data(iGyou))) Then
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(iGyou), 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_PrintInfo.StrCls_Data(iGyou).TrimEnd
                                End If
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NiawaseBallSuu
                            '伝票データセット済み
                            .Bln_NotDataSet = True
                            For iGyou As Integer = 0 To Int_PrintGyou
                                ' Like the combined case count, the combined ball count is copied
                                ' without decimal handling.
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_NiawaseBallSuu
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BallSuu
                            .Bln_NotDataSet = True  '明細データセット済み
                            ' The ball count uses the same handling as the case count: flag on,
                            ' then SetDecimal with 2 and the quantity zero-style, for non-empty
                            ' numeric rows only.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For iGyou As Integer = 0 To Int_PrintGyou
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_BallSuu
                                If Not (String.IsNullOrEmpty(.Cls_PrintInfo.StrCls_Data(iGyou)) Or _
                                        Not IsNumeric(.Cls_PrintInfo.StrCls_Data(iGyou))) Then
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(iGyou), 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_PrintInfo.StrCls_Data(iGyou).TrimEnd
                                End If
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaraSuu
                            .Bln_NotDataSet = True  '明細データセット済み
                            ' The loose count follows the same quantity rules as the case and ball
                            ' counts.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For iGyou As Integer = 0 To Int_PrintGyou
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_BaraSuu
                                If Not (String.IsNullOrEmpty(.Cls_PrintInfo.StrCls_Data(iGyou)) Or _
                                        Not IsNumeric(.Cls_PrintInfo.StrCls_Data(iGyou))) Then
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(iGyou), 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_PrintInfo.StrCls_Data(iGyou).TrimEnd
                                End If
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                ' The row value is copied as stored, with no formatting.
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_Hikiai
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NoTaxTanka
                            .Bln_NotDataSet = True  '明細データセット済み
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The unit price sets both flags and passes every row through
                            ' SetDecimal with the price zero-style setting. There is no numeric or
                            ' empty check before the call here.
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For iGyou As Integer = 0 To Int_PrintGyou
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_NoTaxTanka
                                .Cls_PrintInfo.StrCls_Data(iGyou) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(iGyou), 2, .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NoTaxKin
                            .Bln_NotDataSet = True  '明細データセット済み
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For iGyou As Integer = 0 To Int_PrintGyou
                                ' Amount rows are copied raw; only the print flag is set for the
                                ' column.
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_NoTaxKin
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            .Bln_NotDataSet = True  '明細データセット済み
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For iGyou As Integer = 0 To Int_PrintGyou
                                ' The selling price and amount are also passed through unchanged,
                                ' relying only on the print flag.
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_BaikaTanka
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            .Bln_NotDataSet = True  '明細データセット済み
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For iGyou As Integer = 0 To Int_PrintGyou
                                .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_BaikaKin
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_SyoumiDay
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                ' The date and note items decide together which one fills a row
                                ' under the money/note setting. True means this row prints its
                                ' date.
                                Dim Bln_SeigyoFlg As Boolean = True

                                '帳票設定毎の判断を入れる
                                Select Case .Cls_CalcInfo.Int_Setting_Money_Bikou
                                    ' The money-first and both settings keep the date printed on
                                    ' every row.
                                    Case NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY    '金額修正を優先（金額修正はないが、金額を入れないことで対応）
                                        Bln_SeigyoFlg = True
                                    Case NSD_TEISEI_BIKOU_SETTING_NO.SETTING_BIKOU
                                        ' Only the note-first setting can suppress the date, and
                                        ' only for a row whose note is not empty. For example,
                                        ' under SETTING_BIKOU a row with a note skips its date and
                                        ' prints the note in the item below, while a row without a
                                        ' note prints its date.
                                        If Not String.IsNullOrEmpty(.Cls_MeisaiData(iGyou).Str_Bikou) Then Bln_SeigyoFlg = False
                                    Case NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY_AND_BIKOU    '金額修正があれば優先
                                        Bln_SeigyoFlg = True
                                End Select
                                ' When the flag is False, the row's entry in StrCls_Data is not
                                ' assigned, so it keeps whatever it held before.
                                If Bln_SeigyoFlg Then
                                    Dim PrintDate As Date = .Cls_MeisaiData(iGyou).Date_SyoumiDay
                                    If .Bln_SampleDataSet Then
                                        PrintDate = Now
                                    End If
                                    If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                        .Cls_PrintInfo.StrCls_Data(iGyou) = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, PrintDate, True)
                                    Else
                                        ' The default puts the literal 賞 and a space before a
                                        ' two-digit year and month.
                                        .Cls_PrintInfo.StrCls_Data(iGyou) = .OneDate.GetDay_DateFormat("賞 yyMM", PrintDate, True)
                                    End If
                                End If
                            Next
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                            .Bln_NotDataSet = True  '明細データセット済み
                            For iGyou As Integer = 0 To Int_PrintGyou
                                Dim Bln_SeigyoFlg As Boolean = True

                                Select Case .Cls_CalcInfo.Int_Setting_Money_Bikou
                                    Case NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY    '金額修正を優先
                                        ' Under money-first, a row whose date is set, as judged by
                                        ' IsDateNothing, drops its note so the date item keeps the
                                        ' space. A row without a date still prints its note.
                                        If Not (.OneDate.IsDateNothing(.Cls_MeisaiData(iGyou).Date_SyoumiDay)) Then
                                            Bln_SeigyoFlg = False     '賞味期間に値がある場合 ビット反転
                                        End If
                                    Case NSD_TEISEI_BIKOU_SETTING_NO.SETTING_BIKOU
                                        ' The note-first and both settings always print the note,
                                        ' so under SETTING_MONEY_AND_BIKOU a row can print both
                                        ' its date and its note.
                                        Bln_SeigyoFlg = True              '備考を優先
                                    Case NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY_AND_BIKOU
                                        Bln_SeigyoFlg = True              '備考・金額両方のモードなら備考のみを印字
                                End Select

                                ' As with the date item, a skipped row leaves its earlier
                                ' StrCls_Data entry untouched.
                                If Bln_SeigyoFlg Then .Cls_PrintInfo.StrCls_Data(iGyou) = .Cls_MeisaiData(iGyou).Str_Bikou
                            Next
                            '-----------------------------------------------------------
                            'フッタ情報
                            '-----------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo
                            '初期表示用
                            Exit Select
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TorihikiKbn
                            ' Footer codes and numbers are copied straight from the header data
                            ' into the return string.
                            RtnStr = .Cls_HeaderData.Str_TorihikiKbn
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_SenyouDenpyoDay
                            ' The special slip date follows the shared date pattern, defaulting to
                            ' a two-digit year with dots.
                            Dim OneData As Date = .Cls_HeaderData.Date_SenyouDenpyoDay
                            If .Bln_SampleDataSet Then
                                OneData = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                RtnStr = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, OneData, True)
                            Else
                                RtnStr = .OneDate.GetDay_DateFormat("yy.MM.dd", OneData, True)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_SenyouDenpyoNo
                            RtnStr = .Cls_HeaderData.Str_SenyouDenpyoNo
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeibanTokubai
                            RtnStr = .Cls_HeaderData.Str_TeibanTokubaiKbn
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_MakerTeiseiDay
                            ' The maker correction date defaults to month and day only.
                            Dim OneData As Date = .Cls_HeaderData.Date_MakerTeiseiDay
                            If .Bln_SampleDataSet Then
                                OneData = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                RtnStr = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, OneData, True)
                            Else
                                RtnStr = .OneDate.GetDay_DateFormat("MM.dd", OneData, True)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_MakerTeiseiDNo
                            RtnStr = .Cls_HeaderData.Str_MakerTeiseiDNo
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_OroshiTeiseiDay
                            ' The wholesale correction date uses the same month and day default as
                            ' the maker date.
                            Dim OneData As Date = .Cls_HeaderData.Date_OroshiTeiseiDay
                            If .Bln_SampleDataSet Then
                                OneData = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                RtnStr = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, OneData, True)
                            Else
                                RtnStr = .OneDate.GetDay_DateFormat("MM.dd", OneData, True)
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_OroshiTeiseiDNo
                            RtnStr = .Cls_HeaderData.Str_OroshiTeiseiDNo
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo1
                            ' The summary lines are returned as stored.
                            RtnStr = .Cls_HeaderData.Str_Tekiyou1
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo2
                            RtnStr = .Cls_HeaderData.Str_Tekiyou2
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalNiawaseCaseSuu
                            ' The combined total is copied raw, matching the row handling of the
                            ' combined counts.
                            RtnStr = .Cls_HeaderData.Str_TotalNiawaseCaseSuu
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                            ' Footer totals return their text, unlike rows, but they still set the
                            ' print flag on the shared print info.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtnStr = .Cls_HeaderData.Str_TotalCaseSuu
                            ' The rule is the same as for the row quantities: only a non-empty
                            ' numeric total goes through SetDecimal with 2 and the quantity
                            ' zero-style, and it is then trimmed at the end.
                            If Not (String.IsNullOrEmpty(RtnStr) Or _
                                Not IsNumeric(RtnStr)) Then
                                RtnStr = Cls_UriageDenpyou.SetDecimal(RtnStr, 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                RtnStr = RtnStr.TrimEnd
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalNiawaseBallSuu
                            RtnStr = .Cls_HeaderData.Str_TotalNiawaseBallSuu
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBallSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtnStr = .Cls_HeaderData.Str_TotalBallSuu
                            If Not (String.IsNullOrEmpty(RtnStr) Or _
                                Not IsNumeric(RtnStr)) Then
                                RtnStr = Cls_UriageDenpyou.SetDecimal(RtnStr, 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                RtnStr = RtnStr.TrimEnd
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaraSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The loose total uses the same decimal rule as the case and ball
                            ' totals.
                            RtnStr = .Cls_HeaderData.Str_TotalBaraSuu
                            If Not (String.IsNullOrEmpty(RtnStr) Or _
                                Not IsNumeric(RtnStr)) Then
                                RtnStr = Cls_UriageDenpyou.SetDecimal(RtnStr, 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                RtnStr = RtnStr.TrimEnd
                            End If
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalNoTaxKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The tax-free total item prints Str_TotalKin from the header data.
                            RtnStr = .Cls_HeaderData.Str_TotalKin
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalNoTaxKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtnStr = .Cls_HeaderData.Str_TotalTeiseiKin
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBakiaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The remaining money totals pass through with only the print flag
                            ' set; no decimal handling is applied.
                            RtnStr = .Cls_HeaderData.Str_TotalBakiaKin
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBakiaTax
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtnStr = .Cls_HeaderData.Str_TotalBakiaTax
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalTeiseiBakiaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtnStr = .Cls_HeaderData.Str_TotalTeiseiBakiaKin
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalTeiseiBakiaTax
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtnStr = .Cls_HeaderData.Str_TotalTeiseiBakiaTax

                            '-----------------------------------------------------------
                            '他情報
                            '-----------------------------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo
                            '初期表示用
                            Exit Select
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' The company's own slip number goes through GetJisyaDenpyouNo rather
                            ' than being printed as stored.
                            RtnStr = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            Dim OneData As Date = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet Then
                                OneData = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                RtnStr = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, OneData, True)
                            Else
                                ' The billing date defaults to a four-digit year with slashes.
                                RtnStr = .OneDate.GetDay_DateFormat("yyyy/MM/dd", OneData, True)
                            End If
                        Case Else
                            ' Any index not listed sets Bln_Exit and returns Nothing, marking the
                            ' item as not handled by this slip type.
                            .Bln_Exit = True
                            '-----------------------------------------------------------
                    End Select
                End With

            Catch ex As Exception

            End Try

            ' Row items always reach here with Nothing, because their output is in StrCls_Data.
            Return RtnStr
        End Function

#End Region

    End Class
#End Region

End Class
