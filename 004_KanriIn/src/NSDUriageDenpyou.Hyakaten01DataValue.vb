' Turns one print-item index into the text to print, reading from the header and detail data held
' in an NSD_DATA_VALUE_INFO object. Header, footer and other single-value items are returned
' directly. Detail columns are instead written row by row into Cls_PrintInfo.StrCls_Data, and
' Bln_NotDataSet is raised so the caller knows the empty return is intended. The value-info object
' carries state between calls: the year items build the date strings that the month and day items
' slice, and each detail column gathers a strikethrough flag that its footer total copies. So a
' year item must be requested before its month and day, and a detail column before its total.
' Formatting is not applied here; it is only requested through flags on Cls_PrintInfo (comma cut,
' decimal cut, decimal mark cut, strikethrough), and an index that matches no case raises
' Bln_Exit.
Option Explicit On
Option Strict Off

Imports SyneLin
Imports KanriIn.Cls_UriageDenpyou

Partial Public Class NSDUriageDenpyou
    Implements ICloneable

    Partial Class NSDUriage_Hyakaten01
        Implements IDisposable


#Region " 項目データ取得処理 "

        ''' <summary>
        ''' 編集用Itemデータを戻します
        ''' </summary>
        ''' <param name="ClsRef_ValueInfo">値情報Class</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String

            ' Starting from Nothing means the section-marker indexes and every detail column
            ' return Nothing unless a case assigns something. If an exception occurs, the Catch
            ' below also returns whatever had been assigned up to that point.
            GetDataValue = Nothing
            ' The Catch block is empty, so any exception raised inside, such as a bad index into
            ' Cls_MyName or EntryItems, is swallowed. The caller then receives the partial return
            ' value, and ClsRef_ValueInfo keeps whatever flags and strings had already been
            ' written.
            Try

#Region "変数宣言"
                Dim j As Integer
                ' Holds the inclusive upper row index for every detail loop below (j runs from 0
                ' to this value). A negative value makes the loops run zero times, so no rows are
                ' written.
                Dim int_MeisaiLastGyou As Integer   '//2018-01-19 新規

                ' These are local copies of the header dates, so sample mode can replace them with
                ' Now without touching Cls_HeaderData.
                Dim Date_Day1 As Date
                Dim Date_Day2 As Date
                Dim Date_SeikyuDay As Date
                With ClsRef_ValueInfo
                    ' Both flags are cleared on every call so a value from the previous item
                    ' cannot carry over. Bln_Exit is raised again only for an unmatched index, and
                    ' Bln_NotDataSet only by the detail-column cases.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' The row limit is computed on every call, including calls for header and
                    ' footer items that never use it.
                    int_MeisaiLastGyou = GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)
#End Region

                    ' The section markers HeaderInfo, MeisaiInfo, FooterInfo and OtherInfo have
                    ' empty cases. They return Nothing with Bln_Exit still False, which separates
                    ' them from an unknown index that falls to Case Else.
                    Select Case .Int_ItemIndex
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The header stores a link number rather than the displayed code.
                            ' GetCodeNo resolves it against the customer common table.
                            GetDataValue = GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HyakatenCode
                            GetDataValue = .Cls_HeaderData.Str_HyakatenCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MiseBetu
                            GetDataValue = .Cls_HeaderData.Str_MiseBetu

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HyakatenName
                            GetDataValue = .Cls_HeaderData.Str_HyakatenName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HimbetuBangou
                            GetDataValue = .Cls_HeaderData.Str_HinbetuNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TaxKind
                            GetDataValue = .Cls_HeaderData.Str_TaxKind

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Syubetu1
                            GetDataValue = .Cls_HeaderData.Str_Syubetu1
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Syubetu2
                            GetDataValue = .Cls_HeaderData.Str_Syubetu2
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            GetDataValue = .Cls_HeaderData.Str_TorihikisakiCode
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            ' Int_CustomerNameStyle chooses the name source. Unknown defers to the
                            ' own-company print style. KanriTbl prefers the own-company entry and
                            ' falls back to the slip's name. ReadData does the reverse.
                            ' Int_MyIndex selects the entry in Cls_MyName. Any other style value
                            ' leaves the result Nothing, except where the override below applies.
                            Select Case .Int_CustomerNameStyle
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    ' The slip's own name is assigned first. That way DenpyoPrint
                                    ' keeps it unchanged, and DenpyoMyInfo can test it for
                                    ' emptiness before falling back.
                                    GetDataValue = .Cls_HeaderData.Str_TorihikisakiName
                                    With ClsPub_Table.MyCompanyInfo
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                ' NoPrint discards the slip name that was just
                                                ' assigned, so this item prints nothing.
                                                GetDataValue = Nothing
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                GetDataValue = GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoPrint
                                                '伝票データを印字
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                ' The own-company text from GetTokuisaki is used
                                                ' only when the slip name is Nothing or "". A
                                                ' non-empty slip name is kept.
                                                If String.IsNullOrEmpty(GetDataValue) Then
                                                    GetDataValue = GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If

                                        End Select
                                    End With
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With ClsPub_Table.MyCompanyInfo
                                        ' This is the reverse order of ReadData: the own-company
                                        ' entry is tried first, and the slip's name is used only
                                        ' if GetTokuisaki returns an empty result.
                                        GetDataValue = GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(GetDataValue) Then
                                            GetDataValue = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With

                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    GetDataValue = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(GetDataValue) Then
                                        '取引先名がない場合は自社名を使用
                                        With ClsPub_Table.MyCompanyInfo
                                            GetDataValue = GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select
                            ' This check runs after the name has been chosen. When
                            ' BlnPub_SampleProgram is False and Bln_Preview is False, the selected
                            ' name is replaced by fixed text. A preview keeps the name chosen
                            ' above.
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then
                                If .Bln_Preview = False Then
                                    Select Case .Cls_PPI.Int_LayoutNo
                                        ' Layouts 20, 21, 23, 24, 25 and 27 get a three-line fixed
                                        ' text joined with vbCrLf. Every other layout, including
                                        ' 22, 26 and 28, gets the two-line form that drops the
                                        ' middle line.
                                        Case 20, 21, 23, 24, 25, 27
                                            GetDataValue = "見本商事㈱" + vbCrLf + "東京都架空区見本町1-2-3" + vbCrLf + "電話 (000)000-0000"
                                        Case 22, 26, 28
                                            GetDataValue = "見本商事㈱" + vbCrLf + "電話 (000)000-0000"

                                        ' Case Else produces exactly the same text as the 22, 26,
                                        ' 28 case.
                                        Case Else
                                            GetDataValue = "見本商事㈱" + vbCrLf + "電話 (000)000-0000"
                                    End Select
                                End If
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_AiteDenpyouNo
                            GetDataValue = .Cls_HeaderData.Str_AitesakiDenpyouNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinArea
                            GetDataValue = .Cls_HeaderData.Str_NouhinArea

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MisedashiArea
                            GetDataValue = .Cls_HeaderData.Str_MisedasiArea

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_UribaArea
                            GetDataValue = .Cls_HeaderData.Str_UribaArea

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NaisenTel
                            GetDataValue = .Cls_HeaderData.Str_NaisenTEL

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Tantousya
                            GetDataValue = .Cls_HeaderData.Str_Tantousya

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouStyle
                            GetDataValue = CStr(.Cls_HeaderData.Str_DenpyouSubKind)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MeisaiFieldATitle
                            GetDataValue = .Cls_HeaderData.Str_Meisai_Field_A


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day1_Year
                            ' Only the year item builds the whole date string, storing it in
                            ' Str_Day1. The month and day cases just slice that stored string, so
                            ' they must come after the year item for the same slip. Otherwise they
                            ' slice whatever Str_Day1 still holds.
                            Date_Day1 = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet = True Then
                                ' With Bln_SampleDataSet on, the current date replaces the header
                                ' date, so every piece printed from Str_Day1 comes from Now.
                                Date_Day1 = Now
                            End If
                            ' The entry-specific format is used only when that layout entry has
                            ' Bln_DayChange on and a non-empty Str_DayChangeFormat. Both other
                            ' paths fall back to "yyMMdd".
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                    .Str_Day1 = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Date_Day1, True)
                                Else
                                    .Str_Day1 = .OneDate.GetDay_DateFormat("yyMMdd", Date_Day1, True)
                                End If
                            Else
                                .Str_Day1 = .OneDate.GetDay_DateFormat("yyMMdd", Date_Day1, True)
                            End If
                            ' Pieces are cut at fixed offsets: 0 for year, 2 for month, 4 for day,
                            ' each two characters long. With "yyMMdd" a six-character string
                            ' splits cleanly into those pieces. A custom format must keep the same
                            ' two-character slots, or the month and day pieces will hold other
                            ' characters.
                            GetDataValue = NSDSubstring(.Str_Day1, 0, 2)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day1_Month
                            ' This reads only the stored Str_Day1, using characters 2 and 3, and
                            ' does not recompute the date.
                            GetDataValue = NSDSubstring(.Str_Day1, 2, 2)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day1_Day
                            ' Characters 4 and 5 of the stored Str_Day1 give the day. An unset or
                            ' shorter string depends on how NSDSubstring handles a short input.
                            GetDataValue = NSDSubstring(.Str_Day1, 4, 2)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day2_Year

                            ' This repeats the first-date logic for the second header date. It
                            ' stores into Str_Day2, which the following month and day cases slice
                            ' at the same offsets.
                            Date_Day2 = .Cls_HeaderData.Date_Day02
                            If .Bln_SampleDataSet = True Then
                                Date_Day2 = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                    .Str_Day2 = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Date_Day2, True)
                                Else
                                    .Str_Day2 = .OneDate.GetDay_DateFormat("yyMMdd", Date_Day2, True)
                                End If
                            Else
                                .Str_Day2 = .OneDate.GetDay_DateFormat("yyMMdd", Date_Day2, True)
                            End If
                            ' The year piece is the first two characters of the freshly built
                            ' Str_Day2.
                            GetDataValue = NSDSubstring(.Str_Day2, 0, 2)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day2_Month
                            GetDataValue = NSDSubstring(.Str_Day2, 2, 2)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day2_Day
                            GetDataValue = NSDSubstring(.Str_Day2, 4, 2)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            ' Detail columns return no value. They raise Bln_NotDataSet and fill
                            ' StrCls_Data(j) for each row from 0 to int_MeisaiLastGyou.
                            .Bln_NotDataSet = True
                            For j = 0 To int_MeisaiLastGyou
                                ' A row with no goods link prints its goods number exactly as
                                ' read. A linked row resolves its code through GetCodeNo against
                                ' the goods common table.
                                If String.IsNullOrEmpty(.Cls_MeisaiData.Item(j).Str_Goods_LinkNo) Then
                                    .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(j) = GetCodeNo(.Cls_MeisaiData.Item(j).Str_Goods_LinkNo, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Field_A_Contents
                            .Bln_NotDataSet = True
                            For j = 0 To int_MeisaiLastGyou
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_Field_A
                                ' Each column strikes a row by reading a per-column switch from
                                ' the strikethrough settings. For a zero correction count,
                                ' Bln_Line_Teisei_Zero uses index 0 for order count, 1 for Field
                                ' A, 2 for item name, 3 for delivered count, 4 for corrected
                                ' delivered count, 5 for unit, 6 for cost price, 7 for cost
                                ' amount, 8 for corrected cost amount, 9 for Hikiai, 10 for
                                ' selling price, 11 for selling amount, 12 for corrected selling
                                ' amount and 13 for Field D. Rows with any other style keep
                                ' whatever value BlnCls_StrikethroughLine(j) already held.
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(1)

                                    Case Else


                                End Select
                            Next


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_HinName
                            .Bln_NotDataSet = True
                            For j = 0 To int_MeisaiLastGyou
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_HinName
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    ' The Style_Number branch is empty, so in the item-name column
                                    ' only a zero correction count can strike a row.
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number

                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(2)
                                End Select
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_OderSuu
                            .Bln_NotDataSet = True
                            ' Comma cutting is requested once for the whole order-count column.
                            ' Decimal handling is then decided per layout inside the loop.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For j = 0 To int_MeisaiLastGyou
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_OderSuu

                                ' Layouts 22, 26 and 28 keep the order count's decimals untouched.
                                ' Every other layout requests BlnCls_CutDesimal. That flag applies
                                ' to the column as a whole, even though it is set again on each
                                ' row.
                                Select Case .Cls_PPI.Int_LayoutNo
                                    Case 22, 26

                                    Case 28

                                    Case Else
                                        .Cls_PrintInfo.BlnCls_CutDesimal = True
                                End Select


                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number

                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(0)
                                End Select
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiNouhinSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For j = 0 To int_MeisaiLastGyou
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_TeiseiNouhinSuu
                                Select Case .Cls_PPI.Int_LayoutNo
                                    Case 22, 26
                                        ' Layouts 22 and 26 pass the value through SetDecimal with
                                        ' two places, using the zero style from Cls_CalcInfo. They
                                        ' request BlnCls_CutDesimalMark instead of full decimal
                                        ' cutting.
                                        .Cls_PrintInfo.StrCls_Data(j) = SetDecimal(.Cls_PrintInfo.StrCls_Data(j), 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                        .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                    Case 28
                                        ' Layout 28 uses one decimal place through SetDecimal,
                                        ' with the same zero style and decimal-mark flag.
                                        .Cls_PrintInfo.StrCls_Data(j) = SetDecimal(.Cls_PrintInfo.StrCls_Data(j), 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                        .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                    Case Else
                                        ' All other layouts cut the decimals entirely, matching
                                        ' the rule for the order-count column.
                                        .Cls_PrintInfo.BlnCls_CutDesimal = True
                                End Select

                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number

                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(4)
                                End Select

                            Next
                            '230322 追加

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NouhinSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For j = 0 To int_MeisaiLastGyou
                                ' The delivered count follows the same layout decimal rule as the
                                ' corrected delivered count: two places for 22 and 26, one place
                                ' for 28, and decimals cut elsewhere.
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_NouhinSuu
                                Select Case .Cls_PPI.Int_LayoutNo
                                    Case 22, 26
                                        .Cls_PrintInfo.StrCls_Data(j) = SetDecimal(.Cls_PrintInfo.StrCls_Data(j), 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                        .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                    Case 28
                                        .Cls_PrintInfo.StrCls_Data(j) = SetDecimal(.Cls_PrintInfo.StrCls_Data(j), 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                        .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                    Case Else
                                        .Cls_PrintInfo.BlnCls_CutDesimal = True
                                End Select
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    ' Delivered count is one of only three columns that can also
                                    ' be struck for Style_Number, reading
                                    ' Bln_Line_Teisei_NotZero(0). The other two are cost amount
                                    ' and selling amount.
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        '訂正数が空白の場合は取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(0)
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        '20160810 数量が0の場合も取消線を引いていたので修正
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(3)
                                End Select

                                ' If any struck row appears in this column, the footer
                                ' delivered-count total is struck too. This method only ever sets
                                ' Bln_Total_NouhinSuu_StrikethroughLine to True, never back to
                                ' False.
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = True Then
                                    .Bln_Total_NouhinSuu_StrikethroughLine = True
                                End If
                            Next


                            '230322 追加

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Unit

                            ' The unit column requests no number formatting. It only copies the
                            ' text and applies the zero-count strikethrough.
                            .Bln_NotDataSet = True
                            For j = 0 To int_MeisaiLastGyou
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_Unit
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(5)

                                    Case Else

                                End Select
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The price columns request both comma and decimal cutting for every
                            ' layout. They do not use the layout switch that the quantity columns
                            ' use.
                            .Cls_PrintInfo.BlnCls_CutDesimal = True
                            For j = 0 To int_MeisaiLastGyou
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_GenkaTanka
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(6)

                                    Case Else

                                End Select
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meiasi_TeiseiGenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For j = 0 To int_MeisaiLastGyou
                                ' The corrected cost amount is struck only for a zero correction
                                ' count, and it feeds no footer flag.
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_TeiseiGenkaKin
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(8)
                                    Case Else

                                End Select
                            Next


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For j = 0 To int_MeisaiLastGyou
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_GenkaKin
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    ' For Style_Number the cost amount reads
                                    ' Bln_Line_Teisei_NotZero(1). This lets a row be struck here
                                    ' even when its correction count is not zero.
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        '訂正数が空白の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(1)
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(7)
                                End Select
                                ' Any struck cost-amount row marks the footer cost total for
                                ' strikethrough. The flag is only ever raised here.
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = True Then
                                    .Bln_Total_GenkaKin_StrikethroughLine = True
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            .Bln_NotDataSet = True
                            For j = 0 To int_MeisaiLastGyou
                                ' The Hikiai column requests no comma or decimal handling and is
                                ' struck only for a zero correction count.
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_Hikiai
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(9)
                                    Case Else

                                End Select
                            Next


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The selling price, like the cost price, always requests comma and
                            ' decimal cutting, whatever the layout.
                            .Cls_PrintInfo.BlnCls_CutDesimal = True

                            For j = 0 To int_MeisaiLastGyou
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_BaikaTanka
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(10)

                                    Case Else

                                End Select
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For j = 0 To int_MeisaiLastGyou
                                ' The corrected selling amount, like the corrected cost amount,
                                ' has no Style_Number strike and no footer flag.
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_TeiseiBaikaKin
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(12)
                                    Case Else

                                End Select
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For j = 0 To int_MeisaiLastGyou
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_BaikaKin
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        '訂正数が空白の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(2)
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(11)
                                End Select
                                ' Any struck selling-amount row marks the footer selling total for
                                ' strikethrough.
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = True Then
                                    .Bln_Total_BaikaKin_StrikethroughLine = True
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Field_D
                            .Bln_NotDataSet = True
                            For j = 0 To int_MeisaiLastGyou
                                ' Field D is copied as text and struck only for a zero correction
                                ' count, using switch 13.
                                .Cls_PrintInfo.StrCls_Data(j) = .Cls_MeisaiData.Item(j).Str_Field_D
                                Select Case GetTeiseiStyle(.Str_TeiseiSuu(j))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        '訂正数が0の場合取り消し線を印字する
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(j) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(13)
                                    Case Else

                                End Select
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_B
                            ' The footer text fields are read from Cls_HeaderData, not from detail
                            ' rows.
                            GetDataValue = .Cls_HeaderData.Str_Field_B


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_C
                            GetDataValue = .Cls_HeaderData.Str_Field_C

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo
                            GetDataValue = .Cls_HeaderData.Str_Tekiyo
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_NouhinGoukeiSuu
                            ' The footer quantity total uses the same layout decimal rule as the
                            ' delivered-count rows, so the total and its rows format alike.
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalSuu
                            Select Case .Cls_PPI.Int_LayoutNo
                                Case 22, 26
                                    GetDataValue = SetDecimal(GetDataValue, 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                Case 28
                                    GetDataValue = SetDecimal(GetDataValue, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                Case Else
                                    .Cls_PrintInfo.BlnCls_CutDesimal = True
                            End Select

                            ' Only element 0 is set because a footer total is a single value. The
                            ' flag is copied from the one gathered by Meisai_NouhinSuu, so if that
                            ' column has not been processed yet the total prints without a strike.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_NouhinSuu_StrikethroughLine


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiNouhinGoukeiSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The corrected quantity total uses the layout decimal rule but copies
                            ' no strikethrough flag, unlike the delivered-count total.
                            GetDataValue = .Cls_HeaderData.Str_TeiseiTotalSuu
                            ' Here layouts 22 and 26 use two decimal places.
                            Select Case .Cls_PPI.Int_LayoutNo
                                Case 22, 26
                                    GetDataValue = SetDecimal(GetDataValue, 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                Case 28
                                    GetDataValue = SetDecimal(GetDataValue, 1, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                Case Else
                                    .Cls_PrintInfo.BlnCls_CutDesimal = True
                            End Select

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' Unlike the quantity totals, the amount totals request comma cutting
                            ' only and do not apply any layout decimal rule.
                            GetDataValue = .Cls_HeaderData.Str_TotalGenka
                            ' The strike on the cost total comes from the flag gathered by
                            ' Meisai_GenkaKin, so that column must be processed first.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_GenkaKin_StrikethroughLine

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiselTotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The corrected cost total gets comma cutting but never a
                            ' strikethrough.
                            GetDataValue = .Cls_HeaderData.Str_TeiseiTotalGenka

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalBaika
                            ' The strike on the selling total depends on Meisai_BaikaKin having
                            ' run earlier with at least one struck row.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_BaikaKin_StrikethroughLine
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiselTotalBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' The corrected selling total, like the corrected cost total, is
                            ' formatted with commas only and has no strike.
                            GetDataValue = .Cls_HeaderData.Str_TeiseiTotalBaika

                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' The stored number is passed through GetJisyaDenpyouNo instead of
                            ' being returned as read.
                            GetDataValue = GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay

                            '請求日
                            Date_SeikyuDay = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet = True Then
                                Date_SeikyuDay = Now
                            End If

                            ' The billing date uses the same format choice as the header dates but
                            ' defaults to "yyyy/MM/dd". It is returned whole rather than sliced,
                            ' so nothing is stored for later items.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange Then
                                If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                    GetDataValue = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, Date_SeikyuDay, True)
                                Else
                                    GetDataValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", Date_SeikyuDay, True)
                                End If
                            Else
                                GetDataValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", Date_SeikyuDay, True)
                            End If

                        Case Else
                            ' An index that no case handles raises Bln_Exit and returns Nothing.
                            ' The caller can use this to tell it apart from the section-marker
                            ' indexes, which leave Bln_Exit False.
                            .Bln_Exit = True
                    End Select
                End With

            Catch ex As Exception

            End Try
        End Function

#End Region

    End Class

End Class
