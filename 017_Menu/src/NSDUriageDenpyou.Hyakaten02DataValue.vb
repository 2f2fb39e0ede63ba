' Turns one print item of a sales slip into its printable value. Header, footer and other items
' return a single string. Detail-column items instead write one string per detail row into the
' print info's data array and return Nothing. The caller passes one value-info object by
' reference; it carries the item index, the header and detail records, print settings and flags,
' and the method writes its results and state back into it. The order-quantity, cost-amount and
' selling-amount detail steps raise total-level strikethrough flags that the matching footer total
' steps later copy, so those detail items must be evaluated before the footer totals on the same
' value-info object.
Option Explicit On

Imports SyneLin

Imports Menu.NSD_Denpyou_CSV_Info
Imports Menu.NSDSystemTable
Imports Menu.NSDUriageDenpyou.NSDUriage_Hyakaten02

Imports System.Runtime.CompilerServices

Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    Partial Public Class NSDUriage_Hyakaten02
        Implements IDisposable

#Region "●領域"
#End Region

#Region "●データ値取得 GetDataValue(ByRef ClsRef_ValueInfo As CYRIBEX_DATA_VALUE_INFO) As String"
        ''' <summary>
        ''' 印字項目のデータ値取得
        ''' </summary>
        ''' <param name="ClsRef_ValueInfo">データ取得値情報クラス・参照渡し</param>
        ''' <returns>取得データ値</returns>
        ''' <remarks></remarks>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As CYRIBEX_DATA_VALUE_INFO) As String

            ' StrInfo is the only return value. It stays Nothing for detail-column items, for the
            ' four section-group indices, for unknown indices and for a step that fails, so
            ' Nothing alone does not mean the field is empty; Bln_NotDataSet and Bln_Exit tell
            ' these cases apart.
            Dim StrInfo As String = Nothing

            ' Any exception is swallowed. A Debug build halts at Stop, and otherwise the method
            ' returns whatever StrInfo held when the failure happened, with the flags set only as
            ' far as execution got.
            Try

                With ClsRef_ValueInfo

                    ' Both flags are cleared on every call because the same value-info object
                    ' carries state between items. Bln_Exit becomes True only in Case Else.
                    .Bln_Exit = False
                    ' Bln_NotDataSet becomes True only in the detail-column cases, where results
                    ' go to Cls_PrintInfo.StrCls_Data instead of the return value.
                    .Bln_NotDataSet = False
                    ' The last detail row index is computed once, even for header and footer
                    ' items. Every detail loop runs from 0 to this value inclusive, so a value of
                    ' -1 makes those loops do nothing.
                    Dim IntMeisaiGyouMaxIndex As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)

                    ' Dispatch on the print item index: header, footer and other items set
                    ' StrInfo, and detail items fill per-row strings and strikethrough flags.
                    Select Case .Int_ItemIndex

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The customer number is not read directly; the stored link number is
                            ' resolved through the customer common-info table by GetCodeNo.
                            StrInfo = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, TableNo.Tbl_CustomerCommonInfo)

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_IDCode
                            ' Plain header fields are returned exactly as stored, so a Nothing
                            ' field yields Nothing.
                            StrInfo = .Cls_HeaderData.Str_IDCode

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_HyakatenCode
                            StrInfo = .Cls_HeaderData.Str_HyakatenCode

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_MiseCode
                            StrInfo = .Cls_HeaderData.Str_MiseCode

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_HyakatenName
                            StrInfo = .Cls_HeaderData.Str_HyakatenName

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ShiireKeitai
                            StrInfo = .Cls_HeaderData.Str_SiireKeitai

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_HinbetuBangou
                            StrInfo = .Cls_HeaderData.Str_HinNo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Field_A
                            StrInfo = .Cls_HeaderData.Str_Field_A

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Nefuda
                            StrInfo = .Cls_HeaderData.Str_Nefuda

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TaxKind
                            StrInfo = .Cls_HeaderData.Str_TaxKind

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            StrInfo = .Cls_HeaderData.Str_AitesakiDenpyouNo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NefudaHouhou
                            StrInfo = .Cls_HeaderData.Str_NefudaHouhou

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            StrInfo = .Cls_HeaderData.Str_TorihikisakiCode

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_BR
                            StrInfo = .Cls_HeaderData.Str_BR

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            ' The trading-partner name has two sources: the slip header's name and
                            ' the own-company master entry selected by Int_MyIndex. The CSV name
                            ' style decides which one wins, and if the style matches none of the
                            ' three cases StrInfo stays Nothing.
                            Select Case .Int_CustomerNameStyle

                                Case NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    ' *****CSVファイル取引先名　スタイルが不明
                                    With .Cls_HeaderData
                                        ' With an unknown style the header name is the starting
                                        ' value. The own-company entry's print style then blanks
                                        ' it, replaces it, or fills it only when empty; a print
                                        ' style outside those three cases keeps the header name.
                                        StrInfo = .Str_TorihikisakiName

                                        With ClsPub_Table.MyCompanyInfo
                                            Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle

                                                Case NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                    ' ****自社マスタに登録がある上で、自社の印字をしない印字
                                                    StrInfo = Nothing

                                                Case NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                    ' ****自社マスタに登録がある上で、自社の印字　優先
                                                    StrInfo = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))

                                                Case NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                    ' ****自社マスタに登録がある上で、伝票ファイルの得意先名優先
                                                    If String.IsNullOrEmpty(StrInfo) Then
                                                        StrInfo = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                    End If

                                            End Select
                                        End With

                                    End With

                                Case NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    ' *****CSVファイル取引先名　スタイルが管理マスタの取引先名を優先
                                    With ClsPub_Table.MyCompanyInfo
                                        ' The master name comes first, and a Nothing or empty
                                        ' result falls back to the header name. For example, an
                                        ' empty master entry with a header name present yields the
                                        ' header name.
                                        StrInfo = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))

                                        If String.IsNullOrEmpty(StrInfo) Then
                                            StrInfo = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With

                                Case NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    ' *****CSVファイル取引先名　スタイルが読込データの取引先名優先
                                    With .Cls_HeaderData
                                        ' This reverses the previous case: the header name comes
                                        ' first, and the master name is used only when the header
                                        ' name is Nothing or empty.
                                        StrInfo = .Str_TorihikisakiName

                                        If String.IsNullOrEmpty(StrInfo) Then
                                            With ClsPub_Table.MyCompanyInfo
                                                StrInfo = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            End With
                                        End If

                                    End With

                            End Select

                            ' *****サンプルプログラムでもプレビューでもなければ、名前を変更する
                            If BlnPub_SampleProgram OrElse .Bln_Preview Then
                                ' *****名前を変更しない
                            Else
                                ' This test runs after every name-style case. Outside
                                ' sample-program mode and outside preview, the name chosen above
                                ' is discarded and replaced by this fixed two-line literal joined
                                ' by CR LF, whatever the name style was.
                                StrInfo = "見本商事㈱" & vbCrLf & "電話 (000)000-0000"
                            End If

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NouhinArea
                            StrInfo = .Cls_HeaderData.Str_NouhinArea

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_MisedashiArea
                            StrInfo = .Cls_HeaderData.Str_MisedashiArea

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_UribaArea
                            StrInfo = .Cls_HeaderData.Str_UribaArea

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_Tantousya
                            StrInfo = .Cls_HeaderData.Str_Tantousya

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NaisenTel
                            StrInfo = .Cls_HeaderData.Str_NaisenTEL

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OderDay
                            ' The date defaults to the header value. With Bln_SampleDataSet the
                            ' current time replaces it, so a sample print shows the day it is
                            ' printed.
                            Dim DtmInfo As DateTime = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet Then
                                DtmInfo = Now
                            End If

                            ' *****文字指定があれば、日付を文字に変換する
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso
                                Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then

                                ' A custom format is used only when the entry item both enables
                                ' day conversion and supplies a non-empty format string. Otherwise
                                ' the fixed yyyy/MM/dd pattern applies: a four-digit year, then a
                                ' two-digit month and day, separated by slashes.
                                StrInfo = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DtmInfo, True)
                            Else
                                StrInfo = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DtmInfo, True)
                            End If

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_NouhinyoteiDay
                            ' Same sample-date and format rules as the order date, applied to the
                            ' second header date.
                            Dim DtmInfo As DateTime = .Cls_HeaderData.Date_Day02
                            If .Bln_SampleDataSet Then
                                DtmInfo = Now
                            End If

                            ' *****文字指定があれば、日付を文字に変換する
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso
                               Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then

                                StrInfo = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DtmInfo, True)

                            Else

                                StrInfo = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DtmInfo, True)

                            End If


                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            ' From here the detail cases return Nothing and set Bln_NotDataSet, so
                            ' the per-row strings in Cls_PrintInfo.StrCls_Data are the result.
                            .Bln_NotDataSet = True

                            ' *****商品番号(リンクNo)を取得
                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                ' A row without a link number prints the number as read from the
                                ' file. A row with one gets its code resolved through the goods
                                ' common-info table. This column never sets a strikethrough.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(ii).Str_Goods_LinkNo) Then
                                    .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(ii) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(ii).Str_Goods_LinkNo, TableNo.Tbl_GoodsCommonInfo)
                                End If


                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode
                            .Bln_NotDataSet = True

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                ' Pattern shared by the text columns: copy the row's field, then
                                ' strike the row only when its correction-quantity style is
                                ' Style_Zero and the column's switch allows it.
                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_GoodsCode

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' Each column reads its own slot of Bln_Line_Teisei_Zero: 0
                                    ' goods code, 1 item name, 2 order quantity, 3 unit, 4
                                    ' Syougou, 5 correction quantity, 6 cost unit price, 7 cost
                                    ' amount, 8 corrected cost amount, 9 selling unit price, 10
                                    ' selling amount, 11 corrected selling amount, 12 detail
                                    ' remark. Rows with any other style keep their previous row
                                    ' flag.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(0)
                                End If
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_HinName
                            .Bln_NotDataSet = True

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex


                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_HinName

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(1)
                                End If

                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_OderSuu
                            .Bln_NotDataSet = True
                            ' Comma cutting and decimal-mark display are set on the shared print
                            ' info before the loop, so they apply to the whole column rather than
                            ' to single rows.
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True             ' *****小数点の表示を指定

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_OderSuu

                                ' The raw quantity string is reformatted by SetDecimal with
                                ' argument 1 and the quantity zero style from Cls_CalcInfo. The
                                ' footer quantity totals use the same call, so rows and totals
                                ' print alike.
                                .Cls_PrintInfo.StrCls_Data(ii) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(ii), 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)       ' *****小数点以下のゼロの有り無しを設定する

                                .Cls_PrintInfo.BlnCls_CutDesimalMark = True             ' *****小数点の表示を指定

                                ' *****定性に応じた打ち消し線を引く
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii))

                                    ' Order quantity, cost amount and selling amount are the only
                                    ' columns that also react to a non-zero correction. Style_Zero
                                    ' uses the zero switch, while Style_Number uses
                                    ' Bln_Line_Teisei_NotZero slot 0 here, slot 1 for cost amount
                                    ' and slot 2 for selling amount.
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        ' *****定性がゼロ
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(2)

                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        ' *****定性がゼロ以外の数値
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(0)

                                End Select

                                ' *****打ち消し線を引く指定があれば、総計欄の数量に打ち消し線を引く指定をする
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) Then

                                    ' Once any row of this column is struck, the footer quantity
                                    ' total is struck as well. This method only ever sets the flag
                                    ' to True, and Footer_TotalOderSuu copies it. Example: with
                                    ' three rows where only row 1 is Style_Number and its NotZero
                                    ' switch is on, row 1 is struck and the total flag becomes
                                    ' True.
                                    .Bln_Total_OderSuu_StrikethroughLine = True

                                End If

                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
                            .Bln_NotDataSet = True

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_Unit

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(3)
                                End If

                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu

                            ' For the correction quantity, the printed value comes from the detail
                            ' record's Str_TeiseiSuu. The strikethrough test, like every other
                            ' column's, reads the value-info object's own per-row Str_TeiseiSuu
                            ' array.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_TeiseiSuu

                                .Cls_PrintInfo.StrCls_Data(ii) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(ii), 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)       ' *****小数点以下のゼロの有り無しを設定する
                                ' Unlike the order-quantity column, the decimal-mark switch is set
                                ' only inside the loop, so it keeps its previous value when there
                                ' are no rows.
                                .Cls_PrintInfo.BlnCls_CutDesimalMark = True             ' *****小数点の表示を指定

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(5)
                                End If

                            Next


                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Syougou

                            .Bln_NotDataSet = True

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex


                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_Syougou

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(4)
                                End If

                            Next


                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GentaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True             ' *****小数点の表示を指定

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_GenkaTanka

                                ' The cost unit price uses argument 2 and the unit-price zero
                                ' style from Cls_CalcInfo, not the quantity settings.
                                .Cls_PrintInfo.StrCls_Data(ii) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(ii), 2, .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)       ' *****小数点以下のゼロの有り無しを設定する

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(6)
                                End If

                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                ' Amount columns keep the raw string from the record with no
                                ' SetDecimal call; only comma cutting is enabled.
                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_TeiseiGenkaKin

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(8)
                                End If

                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_GenkaKin

                                ' *****定性に応じた打ち消し線を引く
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii))

                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        ' *****定性がゼロ
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(7)

                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        ' *****定性がゼロ以外の数値
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(1)

                                End Select

                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) Then
                                    ' Any struck cost-amount row marks the footer total cost as
                                    ' struck, and Footer_TotalGenkaKin later copies this flag.
                                    .Bln_Total_GenkaKin_StrikethroughLine = True
                                End If


                            Next


                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                ' The selling unit price is printed raw with comma cutting, and is
                                ' struck only for Style_Zero rows.
                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_BaikaTanka

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(9)
                                End If

                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_TeiseiBaikaKin

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(11)
                                End If

                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_BaikaKin

                                ' *****定性に応じた打ち消し線を引く
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii))

                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        ' *****定性がゼロ
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(10)

                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        ' *****定性がゼロ以外の数値
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(2)

                                End Select

                                ' *****打ち消し線を引く指定があれば、総計欄に打ち消し線を引く指定をする
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) Then

                                    ' A struck selling-amount row marks three footer totals at
                                    ' once: selling amount, tax and non-taxable amount. Each is
                                    ' copied later by its own footer case.
                                    .Bln_Total_BaikaKin_StrikethroughLine = True        ' *****総計欄の売価打ち消し線を引く指定をする
                                    .Bln_Total_TaxKin_StrikethroughLine = True          ' *****総計欄の消費税 打ち消し線を引く指定をする
                                    .Bln_Total_NoTaxKin_StrikethroughLine = True          ' *****総計欄の非課税 打ち消し線を引く指定をする
                                End If

                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                            .Bln_NotDataSet = True

                            For ii As Integer = 0 To IntMeisaiGyouMaxIndex

                                ' The remark column follows the text-column pattern and reads slot
                                ' 12 of the zero switches.
                                .Cls_PrintInfo.StrCls_Data(ii) = .Cls_MeisaiData(ii).Str_Bikou

                                ' *****定性ゼロ持ちならば、打ち消し線を引く
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(ii)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(ii) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(12)
                                End If
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Field_B
                            ' Footer and other fields below are plain header fields returned as
                            ' StrInfo, except where noted.
                            StrInfo = .Cls_HeaderData.Str_Field_B

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Field_C
                            StrInfo = .Cls_HeaderData.Str_Field_C

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalOderSuu
                            ' A footer total holds one value, so only slot 0 of the row
                            ' strikethrough array is used.
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定

                            StrInfo = .Cls_HeaderData.Str_TotalOderSuu
                            StrInfo = Cls_UriageDenpyou.SetDecimal(StrInfo, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)       ' *****小数点以下のゼロの有り無しを設定する
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True             ' *****小数点の表示を指定

                            ' Slot 0 receives the flag raised by the order-quantity detail step.
                            ' If that step has not run on this value-info object, the flag keeps
                            ' whatever value it had before.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_OderSuu_StrikethroughLine

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalOderSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定
                            ' The corrected quantity total uses the same quantity formatting but
                            ' never takes a strikethrough flag.
                            StrInfo = .Cls_HeaderData.Str_TotalTeiseiSuu
                            StrInfo = Cls_UriageDenpyou.SetDecimal(StrInfo, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)       ' *****小数点以下のゼロの有り無しを設定する
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True             ' *****小数点の表示を指定

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定
                            ' Money totals are printed from the header strings without SetDecimal,
                            ' with only comma cutting set. Slot 0 copies the cost-amount total
                            ' flag.
                            StrInfo = .Cls_HeaderData.Str_TotalGenka
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_GenkaKin_StrikethroughLine

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalTaxKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定
                            StrInfo = .Cls_HeaderData.Str_TotalTax
                            ' The tax total is struck through the flag raised by a struck
                            ' selling-amount row, not by a tax column of its own.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_TaxKin_StrikethroughLine

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定
                            ' The corrected cost and corrected selling totals have no
                            ' strikethrough flag.
                            StrInfo = .Cls_HeaderData.Str_TotalTeiseiGenka

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定
                            StrInfo = .Cls_HeaderData.Str_TotalBaika
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_BaikaKin_StrikethroughLine

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalNoTaxKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定
                            StrInfo = .Cls_HeaderData.Str_TotalNoTax
                            ' The non-taxable total, like the tax total, depends on the
                            ' selling-amount column's rows.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_NoTaxKin_StrikethroughLine

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalTeiseiBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True                   ' *****カンマカットを指定
                            StrInfo = .Cls_HeaderData.Str_TotalTeiseiBaika

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Field_D
                            StrInfo = .Cls_HeaderData.Str_Field_D

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' The own slip number is passed through GetJisyaDenpyouNo instead of
                            ' being printed raw.
                            StrInfo = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            ' The billing date follows the same sample-date and format rules as
                            ' the header dates.
                            Dim DtmInfo As DateTime = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet Then
                                DtmInfo = Now
                            End If


                            ' *****文字指定があれば、日付を文字に変換する
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange AndAlso
                                Not String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) Then

                                StrInfo = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, DtmInfo, True)

                            Else
                                StrInfo = .OneDate.GetDay_DateFormat("yyyy/MM/dd", DtmInfo, True)

                            End If

                        ' These four section-group indices are accepted but produce nothing. They
                        ' return Nothing without setting Bln_Exit, unlike unknown indices.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.MeisaiInfo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.FooterInfo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.OtherInfo

                        Case Else
                            ' Only an index outside every listed case sets Bln_Exit, which
                            ' separates an unsupported item from one whose value is simply empty.
                            .Bln_Exit = True

                    End Select

                End With


            Catch ex As Exception
#If DEBUG Then
                ' Stop breaks into the debugger in Debug builds only; in other builds the
                ' exception is dropped without trace.
                Stop
#End If
            End Try

            '***********************************************
            '　値を返す
            '***********************************************
            Return StrInfo

        End Function

#End Region

    End Class
End Class
