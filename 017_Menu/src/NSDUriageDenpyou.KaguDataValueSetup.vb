' Maps each print-layout item index of the NSDUriage_Kagu slip to the text it prints. Header,
' footer and other items come back as a single string. Detail items instead fill one entry per row
' in the caller's print info and mark rows for strikethrough according to a per-row correction
' style. Init_DenpyouStyleNo stores the style number and prepares a per-style information folder
' once. Init_Item then builds a 40-entry layout carrying that number, and GetGroupNo and
' SetGroupInfo pass customer group data through to Cls_Item. The Suu, GenkaKin and BaikaKin detail
' items raise total-level flags on the shared value info that the matching footer totals later
' copy, so those detail items must be fetched before their totals.
Option Explicit On
Option Strict On

Imports System.IO

Imports SyneLin.NSDInputCtrl
Imports SyneLin.NSDPrintPreviewCtrl

Imports Menu.NSDSystemTable
Imports Menu.NSDUriageDenpyouInputData
Imports Menu.NSDCsv

Partial Public Class NSDUriageDenpyou
    Implements ICloneable

    '***** ここから売上伝票の入力情報（カラー）クラス情報 *****
    Partial Public Class NSDUriage_Kagu
        Implements IDisposable


        ''' <summary>
        ''' Returns the text for the item at ClsRef_ValueInfo.Int_ItemIndex, or Nothing when the
        ''' item writes per-row data instead. Bln_NotDataSet tells the caller the result sits in
        ''' Cls_PrintInfo.StrCls_Data, and Bln_Exit tells it the index was not recognised. The
        ''' argument is ByRef and is both read and changed: print-info arrays, comma and decimal
        ''' flags and the three total strikethrough flags are updated as side effects.
        ''' </summary>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As NSD_DATA_VALUE_INFO) As String

            ' Starts as Nothing, so detail items, the four group-info indices and unknown indices
            ' all return Nothing. Any exception raised later is caught silently, and the value
            ' assigned up to that point is returned.
            Dim StrVal_Value As String = Nothing

            Try
                With ClsRef_ValueInfo
                    ' Both flags are reset on every call so a value left by the previous item does
                    ' not carry into this one; only Case Else and the detail cases set them to
                    ' True.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    '明細行数最大値（Max値）を求める
                    Dim IntVal_MeisaiMaxIndex As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex(.Cls_MeisaiData, .Cls_PrintInfo)

                    ' IntVal_MeisaiMaxIndex, computed above for every item, is the inclusive upper
                    ' bound of every detail loop below. A value of 2 processes rows 0, 1 and 2,
                    ' and -1 skips the loop so no row is written. Cls_MeisaiData, Str_TeiseiSuu,
                    ' StrCls_Data and BlnCls_StrikethroughLine each need at least that bound plus
                    ' one entries.
                    Select Case .Int_ItemIndex
                        'ヘッダー項目
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            ' The customer link number is turned into a printable code through the
                            ' customer common table rather than printed as stored.
                            StrVal_Value = Cls_UriageDenpyou.GetCodeNo(.Cls_HeaderData.Str_CustomerLinkNo, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                            StrVal_Value = .Cls_HeaderData.Str_CustomerName1

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_EigyousyoCode
                            StrVal_Value = .Cls_HeaderData.Str_EigyousyoCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_EigyousyoName
                            StrVal_Value = .Cls_HeaderData.Str_EigyousyoName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikiKbn
                            StrVal_Value = .Cls_HeaderData.Str_TorihikiKbun

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderNo
                            StrVal_Value = .Cls_HeaderData.Str_OderNo

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderName
                            StrVal_Value = .Cls_HeaderData.Str_OderName

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            StrVal_Value = .Cls_HeaderData.Str_TorihikisakiCode

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName

                            ' The name depends first on Int_CustomerNameStyle and, for the unknown
                            ' style, on the print style of the own-company name entry chosen by
                            ' Int_MyIndex. A style value outside the three cases leaves the result
                            ' Nothing until the sample check below.
                            Select Case .Int_CustomerNameStyle
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    ' The unknown style starts from the slip's own name. NoPrint
                                    ' clears it, MyInfoPrint always replaces it with
                                    ' GetTokuisaki's text, DenpyoMyInfo replaces it only when the
                                    ' slip name is empty, and any other print style keeps the slip
                                    ' name.
                                    StrVal_Value = .Cls_HeaderData.Str_TorihikisakiName
                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        ' Inside this nested With the leading dot refers to
                                        ' MyCompanyInfo, so the value info has to be named
                                        ' explicitly as ClsRef_ValueInfo to reach Int_MyIndex.
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                StrVal_Value = Nothing
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                StrVal_Value = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            Case NSDSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                If String.IsNullOrEmpty(StrVal_Value) = True Then
                                                    StrVal_Value = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If
                                        End Select
                                    End With

                                ' Table-first order: GetTokuisaki's text wins, and the slip's name
                                ' is only a fallback when that text is null or empty. The ReadData
                                ' case below uses the opposite order.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        StrVal_Value = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(StrVal_Value) = True Then
                                            StrVal_Value = ClsRef_ValueInfo.Cls_HeaderData.Str_TorihikisakiName
                                        End If
                                    End With

                                ' Slip-first order: the name read with the slip wins, and
                                ' GetTokuisaki is consulted only when that name is null or empty.
                                Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    StrVal_Value = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(StrVal_Value) = True Then
                                        With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                            StrVal_Value = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If
                            End Select

                            '無登録時サンプル印字
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False AndAlso .Bln_Preview = False Then
                                ' When BlnPub_SampleProgram is False and the call is not a
                                ' preview, the name resolved above is overwritten by this fixed
                                ' three-line sample block joined with vbCrLf. The name-style logic
                                ' therefore only reaches print in preview or when that flag is
                                ' True.
                                StrVal_Value = "見本商事㈱" & vbCrLf & "東京都千代田区見本町1-1" & vbCrLf & "電話 (000)000-0000"
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MeisaiBikouName
                            StrVal_Value = .Cls_HeaderData.Str_MeisaiBikou

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_HakouYMD
                            ' With Bln_SampleDataSet the stored date is replaced by Now, so the
                            ' printed date follows the clock rather than the slip.
                            Dim IdateVal_Day01 As DateTime = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet = True Then
                                IdateVal_Day01 = Now
                            End If
                            ' A per-item format is used only when Bln_DayChange is True and its
                            ' format string is non-empty; otherwise the fixed "yyMMdd" pattern is
                            ' passed. The receipt and billing dates below repeat this choice with
                            ' their own default patterns.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True _
                                AndAlso String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                StrVal_Value = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, IdateVal_Day01, True)
                            Else
                                StrVal_Value = .OneDate.GetDay_DateFormat("yyMMdd", IdateVal_Day01, True)
                            End If

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                            ' The header slip number is the partner's slip number field; the own
                            ' slip number is handled under Other_JisyaDenpyouNo.
                            StrVal_Value = .Cls_HeaderData.Str_AitesakiDenpyouNo

                            '明細項目
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            ' Detail items set Bln_NotDataSet and write one string per row into
                            ' StrCls_Data, leaving the return value Nothing. Every detail case
                            ' below follows this shape.
                            .Bln_NotDataSet = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                ' A row without a goods link number prints its read number as
                                ' stored; a linked row prints the code looked up from the goods
                                ' common table.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(IntVal_Loop1).Str_Goods_LinkNo) = True Then
                                    .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = Cls_UriageDenpyou.GetCodeNo(.Cls_MeisaiData(IntVal_Loop1).Str_Goods_LinkNo _
                                                                                              , NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    ' The row's correction style comes from the value info's own
                                    ' Str_TeiseiSuu array, not from the row's Str_TeiseiSuu field.
                                    ' A Style_Zero row takes its strikethrough flag from the group
                                    ' setting at this column's index. The indices are 0 here, then
                                    ' GoodsName 1, Kikaku 2, Suu 3, TeiseiSuu 4, Hikiai 5,
                                    ' GenkaTanka 6, GenkaKin 7, TeiseiGenkaKin 8, BaikaTanka 9,
                                    ' BaikaKin 10, TeiseiBaikaKin 11 and MeisaiBikou 12. Rows of
                                    ' other styles keep whatever flag the array already held,
                                    ' since nothing here resets it.
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(0)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            .Bln_NotDataSet = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_HinName

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(1)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kikaku
                            .Bln_NotDataSet = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_Kikaku

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(2)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiSuu
                            .Bln_NotDataSet = True
                            ' BlnCls_CutKanma is set once for the whole column before the loop.
                            ' This method never sets it back to False.
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                ' The printed text is the row's own Str_TeiseiSuu field, while the
                                ' strikethrough test still reads the value info's Str_TeiseiSuu
                                ' array.
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_TeiseiSuu

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(4)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_Suu

                                '訂正取消
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1))
                                    ' Suu checks two styles: a Style_Zero row uses group index 3,
                                    ' and a Style_Number row uses the NotZero setting at index 0.
                                    ' GenkaKin and BaikaKin follow the same two-way rule with
                                    ' NotZero indices 1 and 2.
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(3)
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(0)
                                End Select

                                ' Once any row ends up struck through, the total flag turns True.
                                ' It stays True for later calls on the same value info, because
                                ' nothing here sets it to False. For example, rows 0 and 2
                                ' unstruck and row 1 struck still give True, which Footer_TotalSuu
                                ' later copies.
                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = True Then
                                    .Bln_Total_Suuryou_StrikethroughLine = True
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            .Bln_NotDataSet = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_Hikiai

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(5)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            ' GenkaTanka is the only detail column that also sets
                            ' BlnCls_CutDesimalMark. It is also the only one that passes each
                            ' value through SetDecimal with 2 and
                            ' Int_CheckTankaDecimalPointZeroStyle, replacing the raw text just
                            ' stored; BaikaTanka gets neither step.
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_GenkaTanka
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = Cls_UriageDenpyou.SetDecimal(.Cls_PrintInfo.StrCls_Data(IntVal_Loop1), 2 _
                                                                                , ClsRef_ValueInfo.Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(6)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiGenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_TeiseiGenkaKin

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(8)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_GenkaKin

                                '訂正取消
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(7)
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(1)
                                End Select

                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = True Then
                                    ' Same accumulation as the quantity total, read later by
                                    ' Footer_TotalGenkaKin.
                                    .Bln_Total_GenkaKin_StrikethroughLine = True
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_BaikaTanka

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(9)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_TeiseiBaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_TeiseiBaikaKin

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(11)
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_BaikaKin

                                '訂正取消
                                Select Case Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1))
                                    Case NSDUriage_TeiseiSuuStyle.Style_Zero
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(10)
                                    Case NSDUriage_TeiseiSuuStyle.Style_Number
                                        .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(2)
                                End Select

                                If .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = True Then
                                    ' Bln_Total_BykaKin_StrikethroughLine is the flag that
                                    ' Footer_TotalBaikaKin reads.
                                    .Bln_Total_BykaKin_StrikethroughLine = True
                                End If
                            Next

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                            .Bln_NotDataSet = True

                            For IntVal_Loop1 As Integer = 0 To IntVal_MeisaiMaxIndex
                                .Cls_PrintInfo.StrCls_Data(IntVal_Loop1) = .Cls_MeisaiData(IntVal_Loop1).Str_Bikou

                                '訂正取消
                                If Cls_UriageDenpyou.GetTeiseiStyle(.Str_TeiseiSuu(IntVal_Loop1)) = NSDUriage_TeiseiSuuStyle.Style_Zero Then
                                    .Cls_PrintInfo.BlnCls_StrikethroughLine(IntVal_Loop1) = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(12)
                                End If
                            Next

                            '備考項目
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo1
                            ' Footer and other items return a single string like the header items,
                            ' with Bln_NotDataSet left False.
                            StrVal_Value = .Cls_HeaderData.Str_Tekiyo1

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo2
                            StrVal_Value = .Cls_HeaderData.Str_Tekiyo2

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            StrVal_Value = .Cls_HeaderData.Str_TotalSuu
                            ' A single-value footer item uses only entry 0 of
                            ' BlnCls_StrikethroughLine. It copies the flag gathered while
                            ' Meisai_Suu ran, so if Meisai_Suu has not run first on this value
                            ' info, the total prints with whatever the flag already held. The
                            ' GenkaKin and BaikaKin totals below work the same way.
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_Suuryou_StrikethroughLine

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            ' The corrected totals set no strikethrough entry, so entry 0 keeps
                            ' whatever it already holds.
                            StrVal_Value = .Cls_HeaderData.Str_TotalTeiseiSuu

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            StrVal_Value = .Cls_HeaderData.Str_TotalGenka
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_GenkaKin_StrikethroughLine

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalGenkaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            StrVal_Value = .Cls_HeaderData.Str_TotalTeiseiGenka

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            StrVal_Value = .Cls_HeaderData.Str_TotalBaika
                            .Cls_PrintInfo.BlnCls_StrikethroughLine(0) = .Bln_Total_BykaKin_StrikethroughLine

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalBaikaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True

                            StrVal_Value = .Cls_HeaderData.Str_TotalTeiseiBaika

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_JyuryouYMD
                            Dim IdateVal_JyuryouDay As DateTime = .Cls_HeaderData.Date_JyuryouDay
                            If .Bln_SampleDataSet = True Then
                                IdateVal_JyuryouDay = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True _
                                AndAlso String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                StrVal_Value = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, IdateVal_JyuryouDay, True)
                            Else
                                ' The receipt date follows the same sample and format rules as the
                                ' issue date, but its default pattern "yy MM dd" puts spaces
                                ' between the parts.
                                StrVal_Value = .OneDate.GetDay_DateFormat("yy MM dd", IdateVal_JyuryouDay, True)
                            End If

                            'その他項目
                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            ' The own slip number goes through GetJisyaDenpyouNo before printing
                            ' rather than being returned as stored.
                            StrVal_Value = Cls_UriageDenpyou.GetJisyaDenpyouNo(.Cls_HeaderData.Str_JisyaDenpyouNo)

                        Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            Dim IdateVal_SeikyuDay As DateTime = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet = True Then
                                IdateVal_SeikyuDay = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True _
                                AndAlso String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat) = False Then
                                StrVal_Value = .OneDate.GetDay_DateFormat(.Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, IdateVal_SeikyuDay, True)
                            Else
                                ' The billing date's default pattern is "yyyy/MM/dd", with a
                                ' four-digit year and slashes.
                                StrVal_Value = .OneDate.GetDay_DateFormat("yyyy/MM/dd", IdateVal_SeikyuDay, True)
                            End If

                        ' The four group-info indices match and do nothing, so they return Nothing
                        ' with Bln_Exit still False, unlike unknown indices.
                        Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                            '排他

                        Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                            '排他

                        Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo
                            '排他

                        Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo
                            '排他

                        Case Else
                            ' An index not listed above sets Bln_Exit, which distinguishes an
                            ' unrecognised item from one that simply has no text.
                            .Bln_Exit = True
                            Exit Select
                    End Select
                End With
            Catch ex As Exception

            End Try

            ' Also reached after a caught exception, returning the value assigned up to the
            ' failure.
            Return StrVal_Value
        End Function


        '項目情報初期化
        Public Sub Init_Item(ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, ByVal IntVal_DenpyouStyle As Integer)
            Try
                ' A Nothing layout is replaced with a new instance, and because the parameter is
                ' ByRef the caller receives that instance.
                If ClsRef_PPI Is Nothing = True Then
                    ClsRef_PPI = New NSDPrinterPrintInfo.NSD_P_LayoutInfo
                End If
                ' The layout number comes from IntCls_StyleNo, which Init_DenpyouStyleNo stores.
                ' That call has to come first, or the layout carries whatever value the field held
                ' before.
                ClsRef_PPI.Int_LayoutNo = IntCls_StyleNo
                Cls_Item.IntCls_DenpyouStyleNo = IntVal_DenpyouStyle
                ' An upper bound of 39 gives 40 entries and replaces any previous array. Set_Item
                ' fills them in index order, and the loop stops at the first False, leaving later
                ' entries as created.
                ClsRef_PPI.EntryItems = New NSDPrinterPrintInfo.NSDPPI_ItemInfo(39) {}
                With ClsRef_PPI
                    For IntVal_Loop1 As Integer = 0 To .EntryItems.Length - 1
                        If Set_Item(IntVal_Loop1, .EntryItems(IntVal_Loop1)) = False Then
                            Exit For
                        End If
                    Next
                End With
            Catch ex As Exception

            End Try
        End Sub

        '出力のための部品スタイルを準備
        Public Function Init_DenpyouStyleNo(ByVal IntVal_StyleNo As Integer) As Boolean
            ' The result starts True and turns False only when an exception is caught.
            Init_DenpyouStyleNo = True

            Try
                ' The style number is stored on every call, but the folder step below runs only
                ' once per Cls_Item.
                IntCls_StyleNo = IntVal_StyleNo
                If Cls_Item.BlnCls_InitDenpyouStyleNo = False Then
                    ' The path is appended to rather than assigned, which is why the
                    ' BlnCls_InitDenpyouStyleNo guard is needed: a second pass would add the style
                    ' subfolder again. For example, with InformationFolder "Info" and style 3, the
                    ' path becomes "Info", the directory separator, StrPub_DenpyouStyleFolderName
                    ' and "3".
                    Cls_Item.Cls_PrinterInfo.InformationFolder &= System.IO.Path.DirectorySeparatorChar & StrPub_DenpyouStyleFolderName & IntVal_StyleNo.ToString
                    Using OneNSDFile As New NSDFile
                        OneNSDFile.CreateFolder(Cls_Item.Cls_PrinterInfo.InformationFolder)
                    End Using
                    ' The guard is set only after CreateFolder returns. An exception from folder
                    ' creation leaves it False, and the method returns False.
                    Cls_Item.BlnCls_InitDenpyouStyleNo = True
                End If
            Catch ex As Exception
                Init_DenpyouStyleNo = False
            End Try
        End Function

        Public Function GetGroupNo(ByVal StrVal_CustomerLinkNo As String) As Boolean
            GetGroupNo = False

            Try
                ' Delegates to Cls_Item's group lookup with the Style_KaguInfo strikethrough style
                ' fixed; an exception yields False.
                GetGroupNo = Cls_Item.GetGroupNo(StrVal_CustomerLinkNo, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_KaguInfo)
            Catch ex As Exception

            End Try
        End Function

        Public Sub SetGroupInfo(ByVal ClsVal_GroupInfo As NSDSystemTable.NSDCustomerGroupItem_Info)
            Try
                ' Replaces Cls_Item's group info with the passed object; an exception is swallowed
                ' without changing the result of later calls here.
                Cls_Item.GroupItemInfo = ClsVal_GroupInfo
            Catch ex As Exception

            End Try
        End Sub

    End Class

End Class
