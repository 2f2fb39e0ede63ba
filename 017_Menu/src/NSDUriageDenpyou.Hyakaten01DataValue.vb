' Turns one printable item, chosen by an item index inside a shared NSD_DATA_VALUE_INFO object
' passed by reference, into the text to print. Header, footer and other items come back as the
' function's return value. Per-row items are instead written row by row into the print-info string
' array, with the return value left Nothing and a flag raised so the caller reads the array. The
' info object also carries state between calls: each date's year item stores the formatted date
' that its month and day items later slice, and three amount columns raise strikethrough flags
' that the matching footer totals copy.
Option Explicit On

Imports SyneLin.DataTypeEnum
Imports SyneLin.StrEnum
Imports SyneLin.NSDConst
Imports SyuhinTable

Partial Public Class NSDUriageDenpyou
    Implements ICloneable

    Partial Public Class NSDUriage_Hyakaten01
        Implements IDisposable

#Region "フィールド"


#End Region
#Region "NSD_UriageDenpyou_Data_PrintState_Indexで指定された部分を取得する"
        ''' <summary>
        ''' Returns the text for ClsRef_ValueInfo.Int_ItemIndex, or Nothing when the item is written
        ''' to the row array, has no value, or is not recognised. ByRef matters because the method
        ''' writes back flags, formatted dates and strikethrough totals that later calls on the same
        ''' object depend on. The caller should look at Bln_Exit and Bln_NotDataSet after each call
        ''' before using the returned string.
        ''' </summary>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String
            ' Stays Nothing for every per-row item and for the section-marker items, so a Nothing
            ' result alone does not mean the item was unknown.
            Dim RtString As String = Nothing

            Try
                With ClsRef_ValueInfo

                    ' Both flags are cleared on every call because the same info object is reused
                    ' for each item; without this, a previous per-row or unknown item would leave
                    ' its flag set for the next header item.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' Computed once before the branch so every per-row loop below runs over the
                    ' same rows. Each loop goes 0 To MaxIndex inclusive, so a MaxIndex of 4 fills
                    ' five rows of StrCls_Data.
                    Dim MaxIndex As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, _
                                                                                      .Cls_PrintInfo)
                    ' Items fall into four groups: plain header fields copied from Cls_HeaderData,
                    ' date parts, per-row columns written into Cls_PrintInfo.StrCls_Data, and
                    ' footer totals. Any index not listed raises Bln_Exit.
                    Select Case .Int_ItemIndex
                        '-------------------------------------
                        'ヘッダー部
                        '-------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The header keeps a link number rather than the printable code, so
                            ' GetCodeNo resolves it against the customer table.
                            RtString = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HyakatenCode
                            RtString = .Cls_HeaderData.Str_HyakatenCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MiseBetu
                            RtString = .Cls_HeaderData.Str_MiseBetu

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HyakatenName
                            RtString = .Cls_HeaderData.Str_HyakatenName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HimbetuBangou
                            RtString = .Cls_HeaderData.Str_HinbetuNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TaxKind
                            RtString = .Cls_HeaderData.Str_TaxKind

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Syubetu1
                            RtString = .Cls_HeaderData.Str_Syubetu1

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Syubetu2
                            RtString = .Cls_HeaderData.Str_Syubetu2

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            RtString = .Cls_HeaderData.Str_TorihikisakiCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName

                            ' How the partner name is chosen depends on the name style. It can
                            ' come from the slip data (Str_TorihikisakiName), from the
                            ' company-info table entry selected by Int_MyIndex (through
                            ' GetTokuisaki), or from one of them with the other as a fallback. An
                            ' empty string counts as missing, just like Nothing.
                            Select Case (.Int_CustomerNameStyle)
                                ' With STYLE_Unknown the slip's own name is the starting value,
                                ' and the print style of the selected company entry then decides
                                ' whether to keep it, blank it, replace it, or fill it only when
                                ' empty.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    RtString = .Cls_HeaderData.Str_TorihikisakiName
                                    ' Inside this nested With, a leading dot refers to
                                    ' MyCompanyInfo rather than the value info, which is why
                                    ' Int_MyIndex is qualified with ClsRef_ValueInfo in full.
                                    With ClsPub_Table.MyCompanyInfo
                                        Select Case (.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle)
                                            ' Style_NoPrint suppresses the name entirely, even
                                            ' when the slip data holds one.
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                RtString = Nothing
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                RtString = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            ' Style_DenpyoMyInfo prefers the slip's name and falls
                                            ' back to the table entry only when that name is
                                            ' empty. Any print style not listed keeps the slip's
                                            ' name unchanged.
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                If (String.IsNullOrEmpty(RtString) = True) Then
                                                    RtString = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If
                                        End Select

                                    End With
                                ' With STYLE_KanriTbl the table entry wins, and the slip's name is
                                ' used only when GetTokuisaki gives an empty result.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With ClsPub_Table.MyCompanyInfo
                                        RtString = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If (String.IsNullOrEmpty(RtString) = True) Then
                                            ' This line sits inside the With on MyCompanyInfo, so
                                            ' Cls_HeaderData has to be reached through
                                            ' ClsRef_ValueInfo.
                                            RtString = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If

                                    End With
                                ' With STYLE_ReadData the priority is reversed: the slip's name
                                ' first, then the table entry when that name is empty.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    RtString = .Cls_HeaderData.Str_TorihikisakiName
                                    If (String.IsNullOrEmpty(RtString) = True) Then
                                        With ClsPub_Table.MyCompanyInfo
                                            RtString = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select

                            ' Exit Select here leaves the outer item Select Case, not the style
                            ' Select above, because that one has already ended. The name computed
                            ' above is therefore returned as it is.
                            If (BlnPub_SampleProgram = True) Then
                                Exit Select
                            End If
                            ' The preview flag also returns the computed name unchanged, skipping
                            ' the fixed text below.
                            If (.Bln_Preview = True) Then
                                Exit Select
                            End If

                            ' Reached only when neither flag above is set. The computed name is
                            ' then thrown away and replaced with a fixed multi-line block chosen
                            ' by layout number. Layouts 20, 21, 23, 24, 25 and 27 get three lines;
                            ' every other layout gets the same two lines.
                            Select Case (.Cls_PPI.Int_LayoutNo)
                                Case 20, 21, 23, 24, 25, 27
                                    RtString = "見本商事㈱" & vbCrLf & _
                                               "東京都港区見本町1-2-3" & vbCrLf & _
                                               "電話 (03)0000-0000"
                                ' Layouts 22, 26 and 28 produce exactly the same text as the Case
                                ' Else branch below.
                                Case 22, 26, 28
                                    RtString = "見本商事㈱" & vbCrLf & _
                                               "電話 (03)0000-0000"
                                Case Else
                                    RtString = "見本商事㈱" & vbCrLf & _
                                               "電話 (03)0000-0000"

                            End Select

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_AiteDenpyouNo
                            RtString = .Cls_HeaderData.Str_AitesakiDenpyouNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinArea
                            RtString = .Cls_HeaderData.Str_NouhinArea

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MisedashiArea
                            RtString = .Cls_HeaderData.Str_MisedasiArea

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_UribaArea
                            RtString = .Cls_HeaderData.Str_UribaArea

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NaisenTel
                            RtString = .Cls_HeaderData.Str_NaisenTEL

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Tantousya
                            RtString = .Cls_HeaderData.Str_Tantousya

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouStyle
                            RtString = .Cls_HeaderData.Str_DenpyouSubKind
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MeisaiFieldATitle
                            RtString = .Cls_HeaderData.Str_Meisai_Field_A

                            '-------------------------------------
                            '伝票日付
                            '-------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day1_Year
                            ' With sample data the current date is formatted instead of the slip's
                            ' stored date, so the printed date always shows the moment of
                            ' printing.
                            Dim SetDate As Date = .Cls_HeaderData.Date_Day01
                            If (.Bln_SampleDataSet = True) Then
                                SetDate = Now
                            End If
                            '伝票日付・日付書式設定用判断(20140123)
                            If (.Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True) Then
                                ' A per-item format applies only when the layout entry enables day
                                ' change and gives a non-empty format. Otherwise, and whenever day
                                ' change is off, the six-character yyMMdd form is used.
                                If (String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False) Then
                                    ' The result is saved in Str_Day1 on the shared info object,
                                    ' not just returned, because the Month and Day items read it
                                    ' on later calls. Those items must therefore be requested
                                    ' after this one for the same slip.
                                    .Str_Day1 = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                                           SetDate, True)
                                Else
                                    .Str_Day1 = .OneDate.GetDay_DateFormat("yyMMdd", SetDate, True)
                                End If
                            Else
                                .Str_Day1 = .OneDate.GetDay_DateFormat("yyMMdd", SetDate, True)
                            End If
                            ' The year is the first two characters. This split assumes a
                            ' yyMMdd-like layout, so a custom format with a different shape will
                            ' move what the month and day slices pick up.
                            RtString = NSDSubstring(.Str_Day1, 0, 2)


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day1_Month
                            ' Reads the value Str_Day1 received when the year item was processed.
                            ' For a six-character value such as AABBCC, the year, month and day
                            ' items give AA, BB and CC.
                            RtString = NSDSubstring(.Str_Day1, 2, 2)


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day1_Day
                            ' Characters at offsets 4 and 5 of the stored first date; the value is
                            ' stale or empty if the year item has not run yet for this slip.
                            RtString = NSDSubstring(.Str_Day1, 4, 2)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day2_Year
                            ' Same steps as the first date, but taken from Date_Day02 and stored
                            ' in Str_Day2, which the second date's month and day items slice.
                            Dim SetDate As Date = .Cls_HeaderData.Date_Day02
                            If (.Bln_SampleDataSet = True) Then
                                SetDate = Now
                            End If

                            '伝票日付・日付書式設定用判断(20140123)
                            If (.Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True) Then
                                If (String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False) Then
                                    .Str_Day2 = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                                           SetDate, True)
                                Else
                                    .Str_Day2 = .OneDate.GetDay_DateFormat("yyMMdd", SetDate, True)
                                End If
                            Else
                                .Str_Day2 = .OneDate.GetDay_DateFormat("yyMMdd", SetDate, True)
                            End If

                            ' As with the first date, the year item must run before its month and
                            ' day, since those only read Str_Day2.
                            RtString = NSDSubstring(.Str_Day2, 0, 2)


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day2_Month
                            RtString = NSDSubstring(.Str_Day2, 2, 2)


                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Denpyou_Day2_Day
                            ' Offset 4, length 2 of the stored second date, which for the default
                            ' yyMMdd format is the day.
                            RtString = NSDSubstring(.Str_Day2, 4, 2)
                            '-------------------------------------
                            '明細部
                            '-------------------------------------

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            ' From here on, each per-row case writes one value per row into
                            ' StrCls_Data and sets Bln_NotDataSet so the caller uses the array
                            ' instead of the Nothing return value.
                            .Bln_NotDataSet = True
                            For Cnt As Integer = 0 To MaxIndex
                                ' A row with no link number prints the goods number exactly as it
                                ' was read; otherwise the link is resolved through GetCodeNo
                                ' against the goods table.
                                If (String.IsNullOrEmpty(.Cls_MeisaiData(Cnt).Str_Goods_LinkNo) = True) Then
                                    .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_Goods_ReadNo
                                Else
                                    '商品番号を取得する
                                    .Cls_PrintInfo.StrCls_Data(Cnt) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(Cnt).Str_Goods_LinkNo, _
                                                                                                  NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next
                        ' Each per-row column copies its field and, when the row's correction
                        ' quantity is classed as Style_Zero, takes its strikethrough setting from
                        ' Bln_Line_Teisei_Zero. The index into that array differs by column (1 for
                        ' this one).
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Field_A_Contents
                            .Bln_NotDataSet = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_Field_A
                                ' GetTeiseiStyle classifies the row's correction quantity. When
                                ' the row is not Style_Zero, the strikethrough element for that
                                ' row is not written here and keeps whatever value it already had.
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(1)
                                End If
                            Next
                        ' The item-name column uses index 2 of Bln_Line_Teisei_Zero.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_HinName
                            .Bln_NotDataSet = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_HinName
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(2)
                                End If
                            Next
                            '受注数を取得する

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_OderSuu
                            ' Numeric columns set BlnCls_CutKanma once for the whole column,
                            ' before the row loop; how those flags are applied to the text is left
                            ' to Cls_PrintInfo.
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_OderSuu

                                ' Layouts 22, 26 and 28 leave the decimal part as it is. Every
                                ' other layout sets BlnCls_CutDesimal, which is a single
                                ' column-wide flag even though it is set inside the row loop.
                                Select Case (.Cls_PPI.Int_LayoutNo)
                                    Case 22
                                    Case 26
                                    Case 28
                                    Case Else
                                        .Cls_PrintInfo.BlnCls_CutDesimal = True
                                End Select

                                ' The order quantity uses index 0 of Bln_Line_Teisei_Zero.
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(0)
                                End If
                            Next
                        ' The corrected delivery quantity follows the same layout rules as the
                        ' delivery quantity below: layouts 22 and 26 get two decimal places, 28
                        ' gets one, and all others have their decimals cut.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiNouhinSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_TeiseiNouhinSuu

                                Select Case (.Cls_PPI.Int_LayoutNo)
                                    Case 22, 26
                                        ' SetDecimal reshapes the row's text to the stated number
                                        ' of decimal places, guided by the calculation info's zero
                                        ' style. BlnCls_CutDesimalMark is then set rather than
                                        ' BlnCls_CutDesimal.
                                        .Cls_PrintInfo.StrCls_Data(Cnt) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(Cnt), 2, _
                                                                                                       .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                        .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                                    Case 28
                                        .Cls_PrintInfo.StrCls_Data(Cnt) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(Cnt), 1, _
                                                                                                      .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                        .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                    ' In the default case the text is not reshaped, and only
                                    ' BlnCls_CutDesimal is set.
                                    Case Else
                                        .Cls_PrintInfo.BlnCls_CutDesimal = True
                                End Select

                                ' The corrected delivery quantity uses index 4 of
                                ' Bln_Line_Teisei_Zero.
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(4)
                                End If
                            Next

                        ' The delivery quantity column also feeds its footer total: a
                        ' strikethrough on any row sets Bln_Total_NouhinSuu_StrikethroughLine,
                        ' which the Footer_NouhinGoukeiSuu item copies later.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NouhinSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_NouhinSuu

                                Select Case (.Cls_PPI.Int_LayoutNo)
                                    Case 22, 26
                                        .Cls_PrintInfo.StrCls_Data(Cnt) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(Cnt), 2, _
                                                                                                       .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                        .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                                    Case 28
                                        .Cls_PrintInfo.StrCls_Data(Cnt) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(Cnt), 1, _
                                                                                                      .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                        .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                    Case Else
                                        .Cls_PrintInfo.BlnCls_CutDesimal = True
                                End Select

                                ' This column checks two correction styles. Style_Zero uses
                                ' Bln_Line_Teisei_Zero(3), and Style_Number uses
                                ' Bln_Line_Teisei_NotZero(0). Any other style leaves the row's
                                ' element unchanged.
                                Select Case (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)))

                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(3)

                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(0)

                                End Select

                                ' The total flag is only ever set to True here and never reset in
                                ' this method. Once any row shows a strikethrough, the footer
                                ' total will too, for as long as this info object is in use.
                                If (.Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = True) Then
                                    .Bln_Total_NouhinSuu_StrikethroughLine = True
                                End If


                            Next

                        ' The unit column uses index 5 of Bln_Line_Teisei_Zero.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Unit
                            .Bln_NotDataSet = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_Unit
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(5)
                                End If
                            Next
                        ' Unit prices always have both their thousands separator and decimals cut,
                        ' whatever the layout number. Index 6 of Bln_Line_Teisei_Zero applies to
                        ' this column.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimal = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_GenkaTanka
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(6)
                                End If
                            Next

                        ' The corrected cost amount applies index 8 of Bln_Line_Teisei_Zero. It
                        ' has no NotZero branch and no total flag.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meiasi_TeiseiGenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_TeiseiGenkaKin
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(8)
                                End If
                            Next
                        ' The cost amount checks both correction styles (Zero index 7, NotZero
                        ' index 1) and raises Bln_Total_GenkaKin_StrikethroughLine for
                        ' Footer_TotalGenkaKin.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_GenkaKin

                                Select Case (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)))

                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(7)

                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(1)

                                End Select

                                ' As with the quantity total, this flag is only set to True and is
                                ' not cleared within this method.
                                If (.Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = True) Then
                                    .Bln_Total_GenkaKin_StrikethroughLine = True
                                End If
                            Next

                        ' Text column with no number formatting; it uses index 9 of
                        ' Bln_Line_Teisei_Zero.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            .Bln_NotDataSet = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_Hikiai
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(9)
                                End If
                            Next
                        ' The selling unit price is handled like the cost unit price: separator
                        ' and decimals cut, with index 10 of Bln_Line_Teisei_Zero.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimal = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_BaikaTanka
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(10)
                                End If
                            Next


                        ' The corrected selling amount uses index 12 of Bln_Line_Teisei_Zero and
                        ' has no total flag.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_TeiseiBaikaKin
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(12)
                                End If
                            Next

                        ' The selling amount checks both correction styles (Zero index 11, NotZero
                        ' index 2) and raises Bln_Total_BaikaKin_StrikethroughLine for
                        ' Footer_TotalBaikaKin.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_BaikaKin


                                Select Case (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)))

                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(11)

                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(2)

                                End Select

                                If (.Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = True) Then
                                    .Bln_Total_BaikaKin_StrikethroughLine = True
                                End If

                            Next

                        ' The last per-row column uses index 13 of Bln_Line_Teisei_Zero, the
                        ' highest Zero index used here.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Field_D
                            .Bln_NotDataSet = True
                            For Cnt As Integer = 0 To MaxIndex
                                .Cls_PrintInfo.StrCls_Data(Cnt) = .Cls_MeisaiData(Cnt).Str_Field_D
                                If (Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(Cnt)) = NSDUriage_TeiseiSuuStyle.Style_Zero) Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(Cnt) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(13)
                                End If
                            Next

                            '-------------------------------------
                            'フッター部
                            '-------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_B
                            ' Footer and other items return a single value, so Bln_NotDataSet
                            ' stays False, and any strikethrough goes into element 0 of the array.
                            RtString = .Cls_HeaderData.Str_Field_B
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Field_C
                            RtString = .Cls_HeaderData.Str_Field_C
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo
                            RtString = .Cls_HeaderData.Str_Tekiyo
                        ' The delivery total follows the same layout rules as the per-row delivery
                        ' quantities, so the total and its rows show the same number of decimal
                        ' places.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_NouhinGoukeiSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtString = .Cls_HeaderData.Str_TotalSuu
                            Select Case (.Cls_PPI.Int_LayoutNo)

                                Case 22, 26
                                    RtString = Cls_UriageDenpyou.SetDecimal(RtString, 2, _
                                                                            .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                                Case 28

                                    RtString = Cls_UriageDenpyou.SetDecimal(RtString, 1, _
                                                                            .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                                Case Else
                                    .Cls_PrintInfo.BlnCls_CutDesimal = True
                            End Select

                            ' Copies the flag collected by the Meisai_NouhinSuu rows, so the total
                            ' is struck through only if that column was processed first and at
                            ' least one row was struck.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_NouhinSuu_StrikethroughLine
                        ' Uses the same decimal rules by layout as the plain delivery total, but
                        ' leaves element 0 of the strikethrough array unchanged.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiNouhinGoukeiSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtString = .Cls_HeaderData.Str_TeiseiTotalSuu
                            Select Case (.Cls_PPI.Int_LayoutNo)
                                Case 22, 26
                                    RtString = Cls_UriageDenpyou.SetDecimal(RtString, 2, _
                                                                            .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                                Case 28
                                    RtString = Cls_UriageDenpyou.SetDecimal(RtString, 1, _
                                                                            .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                                Case Else
                                    .Cls_PrintInfo.BlnCls_CutDesimal = True
                            End Select
                        ' Amount totals cut only the thousands separator. Their text is never
                        ' reshaped by layout.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtString = .Cls_HeaderData.Str_TotalGenka
                            ' Depends on the Meisai_GenkaKin column having been processed earlier
                            ' for the same info object.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_GenkaKin_StrikethroughLine
                        ' Corrected totals are returned as stored, with no strikethrough
                        ' assignment.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiselTotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtString = .Cls_HeaderData.Str_TeiseiTotalGenka
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtString = .Cls_HeaderData.Str_TotalBaika
                            ' Copies the flag raised by the Meisai_BaikaKin rows, so the order of
                            ' item processing matters here too.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_BaikaKin_StrikethroughLine
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiselTotalBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            RtString = .Cls_HeaderData.Str_TeiseiTotalBaika
                            '-------------------------------------
                            'その他属性
                            '-------------------------------------
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' The stored number is not printed directly; GetJisyaDenpyouNo derives
                            ' the printable form from it.
                            RtString = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay

                            ' The same sample-date substitution and per-item format rule as the
                            ' slip dates apply here. The difference is that the full formatted
                            ' string is returned instead of being stored and sliced.
                            Dim SetDate_ As Date = .Cls_HeaderData.Date_SeikyuDay
                            If (.Bln_SampleDataSet = True) Then
                                SetDate_ = Now
                            End If


                            ' With no custom format the default is yyyy/MM/dd, so the whole date
                            ' comes back as one printable value.
                            If (.Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True) Then
                                If (String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False) Then
                                    RtString = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                                           SetDate_, True)
                                Else
                                    RtString = .OneDate.GetDay_DateFormat("yyyy/MM/dd", _
                                                                       SetDate_, True)
                                End If
                            Else
                                RtString = .OneDate.GetDay_DateFormat("yyyy/MM/dd", _
                                                                          SetDate_, True)
                            End If

                        ' The four section-marker indexes are recognised but produce no text, so
                        ' they return Nothing with Bln_Exit still False.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo

                        ' Only an index not matched by any case above raises Bln_Exit, which
                        ' separates an unknown item from one that simply has no value.
                        Case Else
                            .Bln_Exit = True
                    End Select
                End With
            Catch ex As Exception

            End Try
            ' Any exception inside the Try is caught and discarded, so whatever RtString held at
            ' that point is returned. Fields already written to the info object before the failure
            ' also stay as they are.
            Return RtString
        End Function
#End Region

    End Class

End Class
