' Turns one layout item of a slip into printable text, chosen by the item index held in a
' CYRIBEX_DATA_VALUE_INFO passed by reference. Header, footer and other items return a single
' string, while detail items return Nothing and instead write one string per detail row into the
' print info, which they signal by setting Bln_NotDataSet. Detail items also choose a
' strikethrough per row from the style GetTeiseiStyle reports for that row, and raise running
' flags on the value info that the footer total items later copy. Within one value info, detail
' items must therefore be evaluated before the footers that read those flags. Unhandled indices
' set Bln_Exit so the caller can stop.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports SyneLin.CYRIBEXSystemTable

Partial Public Class CYRIBEXUriageDenpyou
    Implements ICloneable


    ''' <summary>
    ''' IDisposableメンバーを実装するクラスです。
    ''' </summary>
    Partial Public Class CYRIBEXUriage_Hyakaten02
        Implements IDisposable
#Region "メンバー変数"
        ''' <summary>
        ''' Supplies the strikethrough settings (Bln_Line_Teisei_Zero and Bln_Line_Teisei_NotZero)
        ''' that the detail cases read by fixed column position; it must be assigned before
        ''' GetDataValue reaches any detail item.
        ''' </summary>
        Private Cls_Item As CYRIBEXUriageItemInfo
        ''' <summary>
        ''' Outer slip object whose helpers do the lookups and formatting here: code numbers,
        ''' customer names, slip numbers, decimal handling, the detail row limit and the per-row
        ''' style check. Every item index uses it, because the row limit is computed before the item
        ''' is chosen.
        ''' </summary>
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou
#End Region

#Region "データ項目取得"

        ''' <summary>
        ''' 印字対象文字列を返します。
        ''' </summary>
        ''' <param name="ClsRef_ValueInfo">[get]データ構造体(byRef)</param>
        ''' <returns>印字対象文字列</returns>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As CYRIBEX_DATA_VALUE_INFO) As String
            ' Starts as Nothing, so the group marker indices (HeaderInfo, MeisaiInfo, FooterInfo,
            ' OtherInfo), every detail item and any early exit all return Nothing unless a case
            ' assigns a value.
            Dim ReadData As String = Nothing
            ' Any exception raised while building the value is caught and jumps to the common
            ' exit, so the caller gets whatever ReadData held when the failure happened, often
            ' Nothing. No error is reported.
            Try
                ' Highest detail row index, used inclusively by each detail loop. A value of 2
                ' means rows 0, 1 and 2 are filled, and -1 means no rows are written. The detail
                ' arrays must hold at least this many plus one entries.
                Dim Int_MeisaiIndex_Max As Integer                          ' 明細部インデックス上限値
                ' Bln_Exit and Bln_NotDataSet are cleared on every call, so a flag left over from
                ' the previous item never leaks into this one. The row limit is computed once,
                ' before the item is chosen, even for header and footer items.
                With ClsRef_ValueInfo
                    '************************************************************
                    ' 印字対象外の場合の定義
                    '************************************************************
                    .Bln_Exit = False
                    '
                    .Bln_NotDataSet = False
                    '
                    Int_MeisaiIndex_Max = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)
                    ' 各インデックスごとにデータを作成する
                    Select Case .Int_ItemIndex
                        ' Group marker indices carry no data of their own; the empty case returns
                        ' Nothing with Bln_Exit still False, so the caller keeps going.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The header holds only a link number, so the printable customer
                            ' number is looked up in the customer common table rather than read
                            ' directly.
                            ReadData = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, TableNo.Tbl_CustomerCommonInfo)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_IDCode
                            ReadData = .Cls_HeaderData.Str_IDCode
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_HyakatenCode
                            ReadData = .Cls_HeaderData.Str_HyakatenCode
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_MiseCode
                            ReadData = .Cls_HeaderData.Str_MiseCode
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_HyakatenName
                            ReadData = .Cls_HeaderData.Str_HyakatenName
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ShiireKeitai
                            ReadData = .Cls_HeaderData.Str_SiireKeitai
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_HinbetuBangou
                            ReadData = .Cls_HeaderData.Str_HinNo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Field_A
                            ReadData = .Cls_HeaderData.Str_Field_A
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Nefuda
                            ReadData = .Cls_HeaderData.Str_Nefuda
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TaxKind
                            ReadData = .Cls_HeaderData.Str_TaxKind
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            ReadData = .Cls_HeaderData.Str_AitesakiDenpyouNo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NefudaHouhou
                            ReadData = .Cls_HeaderData.Str_NefudaHouhou
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            ReadData = .Cls_HeaderData.Str_TorihikisakiCode
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_BR
                            ReadData = .Cls_HeaderData.Str_BR
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            ' Three settings decide where the customer name comes from. The slip's
                            ' own value (Str_TorihikisakiName) is weighed against the name
                            ' GetTokuisaki returns for the company entry at Int_MyIndex.
                            Select Case .Int_CustomerNameStyle
                                Case CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown      ' 設定１
                                    ' Setting one starts from the slip's name, then lets the
                                    ' company entry's print style override it. Int_MyIndex must be
                                    ' a valid index into Cls_MyName.
                                    ReadData = .Cls_HeaderData.Str_TorihikisakiName

                                    ' 既に得意先名称が取得できている場合は特に処理はしない
                                    With ClsPub_Table.MyCompanyInfo
                                        ' 各自社設定ごとに出力方法が異なる
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            ' With no-print style the slip's name is discarded and
                                            ' Nothing is returned.
                                            Case CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_NoPrint            ' 自社名称印字なし
                                                ReadData = Nothing
                                            ' This style always replaces the slip's name with the
                                            ' company entry's name, even when that name is empty.
                                            Case CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_MyInfoPrint        ' 自社名称印字優先
                                                ReadData = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            ' An empty Case does not fall through in Visual Basic,
                                            ' so this style keeps the slip's name unchanged, even
                                            ' when it is empty.
                                            Case CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_DenpyoPrint        ' 伝票印字優先
                                            ' Keeps the slip's name, falling back to the company
                                            ' entry's name only when the slip's name is Nothing or
                                            ' empty.
                                            Case CYRIBEXMyCompany_Info.CYRIBEXMyNamePrintStyle.Style_DenpyoMyInfo       ' 伝票優先⇒管理テーブル
                                                If String.IsNullOrEmpty(ReadData) Then
                                                    ReadData = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If
                                        End Select
                                    End With
                                ' Setting two reverses the priority. The company entry's name
                                ' wins, and the slip's name is used only when that lookup gives
                                ' Nothing or an empty string. For example, an empty lookup with
                                ' "ABC" on the slip prints "ABC".
                                Case CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl     ' 設定２
                                    ' 管理テーブル⇒伝票データ優先
                                    ' 管理テーブルに得意先が存在する場合、こちらを優先する
                                    With ClsPub_Table.MyCompanyInfo
                                        ' ClsRef_ValueInfo is named in full here because the inner
                                        ' With block has rebound the leading dot to MyCompanyInfo.
                                        ReadData = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(ReadData) Then
                                            ReadData = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With
                                ' Setting three prints the slip's name and consults the company
                                ' entry only when the slip's name is Nothing or empty. Any other
                                ' setting value matches no case, so ReadData stays Nothing.
                                Case CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData     ' 設定３
                                    ' 伝票データ⇒管理テーブル優先
                                    ReadData = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(ReadData) Then
                                        With ClsPub_Table.MyCompanyInfo
                                            ReadData = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select
                            If Not BlnPub_SampleProgram AndAlso Not .Bln_Preview Then
                                ReadData = "見本商会㈱" & vbCrLf & "電話 (000)000-0000"
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NouhinArea
                            ReadData = .Cls_HeaderData.Str_NouhinArea
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_MisedashiArea
                            ReadData = .Cls_HeaderData.Str_MisedashiArea
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_UribaArea
                            ReadData = .Cls_HeaderData.Str_UribaArea
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Tantousya
                            ReadData = .Cls_HeaderData.Str_Tantousya
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NaisenTel
                            ReadData = .Cls_HeaderData.Str_NaisenTEL
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OderDay
                            ' When sample data is requested, the stored date is swapped for the
                            ' current date and time, so a preview always shows a real date.
                            Dim Date_Day As Date = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet Then
                                Date_Day = Now
                            End If
                            ' 「日付の表記を変更する」場合は変換する
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                ReadData = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Date_Day, True)
                            Else
                                ReadData = .OneDate.GetDay_DateFormat("yyyy/MM/dd", Date_Day, True)
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NouhinyoteiDay
                            ' Same date handling as the order day, applied to the second header
                            ' date.
                            Dim Date_Day As Date = .Cls_HeaderData.Date_Day02
                            If .Bln_SampleDataSet Then
                                Date_Day = Now
                            End If
                            ' 「日付の表記を変更する」場合は変換する
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                ReadData = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Date_Day, True)
                            Else
                                ReadData = .OneDate.GetDay_DateFormat("yyyy/MM/dd", Date_Day, True)
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                        ' Detail items fill the print info once per row and return Nothing;
                        ' Bln_NotDataSet tells the caller to take the row values instead of the
                        ' return value.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            .Bln_NotDataSet = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                ' Rows without a goods link number print the number as read from
                                ' the slip. Linked rows print the code looked up in the goods
                                ' common table.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(i).Str_Goods_LinkNo) Then
                                    ' 商品マスターが存在しない場合、読込による
                                    .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(i) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(i).Str_Goods_LinkNo, TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode
                            .Bln_NotDataSet = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_GoodsCode
                                ' When a row's style is Style_Zero, the goods code column takes
                                ' its strikethrough from slot 0 of the zero settings. Rows with
                                ' any other style keep whatever strikethrough value the print info
                                ' already held.
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(0)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_HinName
                            .Bln_NotDataSet = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_HinName
                                ' Same Style_Zero rule, using slot 1 of the zero settings.
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(1)
                                End If
                            Next i
                        ' Order quantity is the only quantity column that reads both setting
                        ' arrays: slot 0 of the non-zero settings for Style_Number rows and slot 2
                        ' of the zero settings for Style_Zero rows.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_OderSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_OderSuu
                                ' The quantity text is rewritten through SetDecimal with the
                                ' quantity zero-style setting, while the unit-price columns use
                                ' the price setting instead.
                                .Cls_PrintInfo.StrCls_Data(i) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(i), 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                                ' 20180309 訂正数・訂正額をチェックするモードに対応
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i))
                                    Case CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(0)
                                    Case CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(2)
                                End Select
                                ' Any single struck row is enough to set the footer's
                                ' total-quantity flag. The flag is never cleared here, so it stays
                                ' raised for later calls on the same value info.
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(i) Then
                                    .Bln_Total_OderSuu_StrikethroughLine = True
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
                            .Bln_NotDataSet = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_Unit
                                ' Same Style_Zero rule, using slot 3 of the zero settings.
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(3)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                ' The printed value is the row's own Str_TeiseiSuu from the detail
                                ' data. The style check on the next lines reads the parallel
                                ' Str_TeiseiSuu array on the value info instead.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_TeiseiSuu
                                .Cls_PrintInfo.StrCls_Data(i) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(i), 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' This column uses slot 5 of the zero settings while the
                                    ' previous column uses slot 4, so the slots follow column
                                    ' identity, not the order of the cases.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(5)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Syougou
                            .Bln_NotDataSet = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_Syougou
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Same Style_Zero rule, using slot 4 of the zero settings.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(4)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GentaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_GenkaTanka
                                ' Unit cost passes 2 with the price zero-style setting, unlike the
                                ' quantity columns, which pass 1 with the quantity setting.
                                .Cls_PrintInfo.StrCls_Data(i) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(i), 2, .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Same Style_Zero rule, using slot 6 of the zero settings.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(6)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                ' Amount columns only set the comma cut flag and are printed as
                                ' stored, without passing through SetDecimal.
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_TeiseiGenkaKin
                                ' 20180309 訂正数・訂正額をチェックするモードに対応　拍子木処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Same Style_Zero rule, using slot 8 of the zero settings.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(8)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_GenkaKin
                                ' 20180309 訂正数・訂正額をチェックするモードに対応
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i))
                                    Case CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(1)
                                    Case CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(7)
                                End Select
                                ' A struck row raises the total cost flag that the total cost
                                ' footer copies later.
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(i) Then
                                    .Bln_Total_GenkaKin_StrikethroughLine = True
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_BaikaTanka
                                ' 20180309 訂正数・訂正額をチェックするモードに対応　拍子木処理
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Same Style_Zero rule, using slot 9 of the zero settings.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(9)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_TeiseiBaikaKin
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Same Style_Zero rule, using slot 11 of the zero settings.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(11)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_BaikaKin

                                ' 20180309 訂正数・訂正額をチェックするモードに対応
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i))
                                    Case CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(2)
                                    Case CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(10)
                                End Select
                                ' One struck selling-amount row raises three footer flags at once,
                                ' covering the selling total, tax total and no-tax total. This is
                                ' why those three footers can be struck even though no detail
                                ' column of their own feeds them.
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(i) Then
                                    .Bln_Total_BaikaKin_StrikethroughLine = True
                                    .Bln_Total_TaxKin_StrikethroughLine = True
                                    .Bln_Total_NoTaxKin_StrikethroughLine = True
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                            .Bln_NotDataSet = True
                            For i As Integer = 0 To Int_MeisaiIndex_Max
                                .Cls_PrintInfo.StrCls_Data(i) = .Cls_MeisaiData(i).Str_Bikou
                                ' Same Style_Zero rule, using slot 12 of the zero settings, the
                                ' last slot any column uses.
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(i)) = CYRIBEXUriageDenpyou.CYRIBEXUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(i) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(12)
                                End If
                            Next i
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.FooterInfo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Field_B
                            ' Footer fields come from the header record; totals are read as stored
                            ' strings, not summed from the rows.
                            ReadData = .Cls_HeaderData.Str_Field_B
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Field_C
                            ReadData = .Cls_HeaderData.Str_Field_C
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalOderSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ReadData = .Cls_HeaderData.Str_TotalOderSuu
                            ReadData = Cls_UriageDenpyou.SetDecimal(ReadData, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            ' The total carries a single value, so only slot 0 of the
                            ' strikethrough array is set, copied from the flag the order quantity
                            ' detail item raised. If that detail item was not processed first, the
                            ' flag remains whatever it already held.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_OderSuu_StrikethroughLine
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalOderSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The corrected total quantity uses the same decimal handling as the
                            ' order total but never takes a strikethrough.
                            ReadData = .Cls_HeaderData.Str_TotalTeiseiSuu
                            ReadData = Cls_UriageDenpyou.SetDecimal(ReadData, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ReadData = .Cls_HeaderData.Str_TotalGenka
                            ' Copies the flag raised by the cost amount detail rows.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_GenkaKin_StrikethroughLine
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalTaxKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ReadData = .Cls_HeaderData.Str_TotalTax
                            ' Copies the tax flag, which only the selling amount detail rows
                            ' raise.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_TaxKin_StrikethroughLine
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' Corrected totals, like this one and the corrected selling total,
                            ' never set a strikethrough.
                            ReadData = .Cls_HeaderData.Str_TotalTeiseiGenka
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ReadData = .Cls_HeaderData.Str_TotalBaika
                            ' Copies the flag raised by the selling amount detail rows.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_BaikaKin_StrikethroughLine
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalNoTaxKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ReadData = .Cls_HeaderData.Str_TotalNoTax
                            ' Copies the no-tax flag, also raised only by the selling amount
                            ' detail rows.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_NoTaxKin_StrikethroughLine
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalTeiseiBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ReadData = .Cls_HeaderData.Str_TotalTeiseiBaika
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Field_D
                            ReadData = .Cls_HeaderData.Str_Field_D
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.OtherInfo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' The stored slip number is passed through GetJisyaDenpyouNo rather
                            ' than printed as is.
                            ReadData = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            ' Same date handling as the header dates, applied to the stored date
                            ' on the header.
                            Dim Date_Day As Date = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet Then
                                Date_Day = Now
                            End If
                            ' 「日付の表記を変更する」場合は変換する
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then
                                ReadData = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Date_Day, True)
                            Else
                                ReadData = .OneDate.GetDay_DateFormat("yyyy/MM/dd", Date_Day, True)
                            End If
                        ' Any index not listed here sets Bln_Exit and returns Nothing at once, so
                        ' the caller can tell an unhandled item apart from an item that is simply
                        ' empty.
                        Case Else
                            .Bln_Exit = True
                            GoTo Exit_GetDataValue
                    End Select
                End With
            Catch ex As Exception
                GoTo Exit_GetDataValue
            Finally
            End Try
' Shared exit for the unhandled index, the exception path and normal completion. Only ReadData is
' returned; every other result travels back through the fields of the by-reference value info.
Exit_GetDataValue:
            Return ReadData

        End Function

#End Region

    End Class

End Class
