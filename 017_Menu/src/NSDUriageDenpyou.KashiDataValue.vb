' Turns one print item of a sales slip into text for the slip layout. GetDataValue receives a
' shared info object by reference and reads its item index to decide what is wanted. Header,
' footer and other items come back as a single string, while detail items fill one string per row
' into the print-info data array and return Nothing. Results are also reported through flags on
' the same object: Bln_NotDataSet marks that the row array was filled instead of the return value,
' and Bln_Exit marks an index that no case handles. Date items share one pattern: take the stored
' date, or Now when sample data is on, and format it with the item's own day-change format when
' one is set, otherwise with a fixed default.
Option Strict Off
Option Explicit On

Imports SyneLin.CYRIBEXCipher
Imports SyneLin.CYRIBEXStr
Imports SyneLin.NSDFSO
Imports SyneLin.CYRIBEXCsv

Partial Public Class NSDUriageDenpyou
    Implements ICloneable

    Partial Public Class NSDUriage_Kashi
        Implements IDisposable

        ''' <summary>
        ''' Callers must fill the info object before the call: the item index, header and detail
        ''' data, print info with its row array, the entry-item table indexed by item index, the
        ''' calculation settings, the date helper and whichever customer objects apply. The object
        ''' is passed ByRef, and its flags and print-info fields are changed in place, so the caller
        ''' reads them after return. Any exception inside is caught and dropped, and the caller gets
        ''' whatever return value had been assigned up to that point, or Nothing if none was.
        ''' </summary>
        Private Function GetDataValue(ByRef ClsRef_ValueInfo As CYRIBEX_DATA_VALUE_INFO) As String


            ' Nothing is the result on every path that assigns nothing: row items, missing
            ' customer objects, section markers and unknown indexes.
            GetDataValue = Nothing
            Try

                With ClsRef_ValueInfo
                    ' Both flags are reset on every call, so a value left by an earlier call on
                    ' the same object cannot carry over into this item's result.
                    .Bln_Exit = False
                    .Bln_NotDataSet = False

                    ' Highest detail row index to fill, computed for every item even though only
                    ' row items use it. Each row loop runs from 0 through this value inclusive, so
                    ' a result of 2 fills three rows and a negative result fills none.
                    Dim Int_MakerGyou As Integer = Cls_UriageDenpyou.GetMeisaiGyouMaxIndex( _
                                    .Cls_MeisaiData, .Cls_PrintInfo)

                    ' The item index selects one case. Header, footer and other items assign the
                    ' return value, and detail items write into the row array instead.
                    Select Case .Int_ItemIndex
                        ' The customer number is not stored directly. It is resolved from the
                        ' header's link number against the customer common info table.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                            GetDataValue = Cls_UriageDenpyou.GetCodeNo( _
                                            .Cls_HeaderData.Str_CustomerLinkNo, CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo)

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                            GetDataValue = .Cls_HeaderData.Str_TokuisakiName
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiECode
                            ' Each customer-derived header item returns Nothing when its customer
                            ' object was not supplied, which leaves that field empty.
                            If .One_Customer2 Is Nothing = False Then
                                GetDataValue = .One_Customer2.Str_ECode
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_1CodeNo
                            If .Cls_Customer1 Is Nothing = False Then
                                GetDataValue = .Cls_Customer1.Str_No
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_1CodeName
                            If .Cls_Customer1 Is Nothing = False Then
                                GetDataValue = .Cls_Customer1.Str_Name
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_1CodeECode
                            If .Cls_Customer1 Is Nothing = False Then
                                GetDataValue = .Cls_Customer1.Str_ECode
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_3CodeNo
                            If .One_Customer3 Is Nothing = False Then
                                GetDataValue = .One_Customer3.Str_No
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_3CodeName
                            If .One_Customer3 Is Nothing = False Then
                                GetDataValue = .One_Customer3.Str_Name
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_3CodeECode
                            If .One_Customer3 Is Nothing = False Then
                                GetDataValue = .One_Customer3.Str_ECode
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeNo
                            If .One_CustomerOtodoke Is Nothing = False Then
                                GetDataValue = .One_CustomerOtodoke.Str_No
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeName
                            If .One_CustomerOtodoke Is Nothing = False Then
                                GetDataValue = .One_CustomerOtodoke.Str_Name
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeECode
                            If .One_CustomerOtodoke Is Nothing = False Then
                                GetDataValue = .One_CustomerOtodoke.Str_ECode
                            End If
                        ' Address and telephone come from the delivery customer's common-info
                        ' object, which is a separate object from the one that supplies the
                        ' delivery number, name and code. Only the address passes through CutCrLf
                        ' before use.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeAddress
                            If .One_CustomerCommonOtodoke Is Nothing = False Then
                                GetDataValue = Cls_UriageDenpyou.CutCrLf(.One_CustomerCommonOtodoke.Str_Address)
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OtodokeCodeTEL
                            If .One_CustomerCommonOtodoke Is Nothing = False Then
                                GetDataValue = .One_CustomerCommonOtodoke.Str_Tel_1
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ChainCodeNo
                            If .One_CustomerChain Is Nothing = False Then
                                GetDataValue = .One_CustomerChain.Str_No
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ChainCodeName
                            If .One_CustomerChain Is Nothing = False Then
                                GetDataValue = .One_CustomerChain.Str_Name
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ChainCodeECode
                            If .One_CustomerChain Is Nothing = False Then
                                GetDataValue = .One_CustomerChain.Str_ECode
                            End If
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                            GetDataValue = .Cls_HeaderData.Str_TorihikisakiCode

                        ' Three naming styles choose between the name read into the header and the
                        ' name from the own-company table entry at Int_MyIndex. A style value not
                        ' listed here leaves the result Nothing.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                            Select Case .Int_CustomerNameStyle

                                ' The unknown style starts from the header name and then lets that
                                ' entry's print style decide. No-print clears the name,
                                ' my-info-print always replaces it with GetTokuisaki, and
                                ' denpyo-my-info replaces it only when the header name is empty. A
                                ' print style outside these three keeps the header name.
                                Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown
                                    GetDataValue = .Cls_HeaderData.Str_TorihikisakiName
                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        Select Case .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex).MyPrintStyle
                                            Case CYRIBEXSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_NoPrint
                                                GetDataValue = Nothing
                                            Case CYRIBEXSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_MyInfoPrint
                                                GetDataValue = Cls_UriageDenpyou.GetTokuisaki( _
                                                            .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                            Case CYRIBEXSystemTable.NSDMyCompany_Info.NSDMyNamePrintStyle.Style_DenpyoMyInfo
                                                If String.IsNullOrEmpty(GetDataValue) Then
                                                    GetDataValue = Cls_UriageDenpyou.GetTokuisaki( _
                                                                .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                                End If
                                        End Select
                                    End With

                                ' Table-first order: the table name wins, and the header name is
                                ' used only when the table yields an empty value. This is the
                                ' reverse of the read-data style below.
                                Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl
                                    '取引先名称整形処理なしの場合、系情報から取引先に対する設定名をセットする
                                    With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                        GetDataValue = Cls_UriageDenpyou.GetTokuisaki( _
                                                        .Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        If String.IsNullOrEmpty(GetDataValue) Then
                                            GetDataValue = ClsRef_ValueInfo.Cls_HeaderData. _
                                                                        Str_TorihikisakiName
                                        End If
                                    End With

                                ' Read-data order: the header name wins, and the table name is
                                ' used only when the header name is null or empty.
                                Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_ReadData
                                    GetDataValue = .Cls_HeaderData.Str_TorihikisakiName
                                    If String.IsNullOrEmpty(GetDataValue) Then
                                        With Mdl_Common.ClsPub_Table.MyCompanyInfo
                                            GetDataValue = Cls_UriageDenpyou.GetTokuisaki(.Cls_MyName(ClsRef_ValueInfo.Int_MyIndex))
                                        End With
                                    End If

                            End Select
                            ' This runs after whichever naming style was taken. When the
                            ' sample-program flag is False and the call is not a preview, the
                            ' chosen name is overwritten by a fixed three-line text joined with
                            ' vbCrLf.
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then
                                If .Bln_Preview = False Then
                                    GetDataValue = "サンプル商事㈱" & vbCrLf & _
                                                    "東京都千代田区1-1-1" & vbCrLf & _
                                                    "電話 (000)000-0000"
                                End If
                            End If

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_MakerCode
                            GetDataValue = .Cls_HeaderData.Str_MakerCode
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ShiireYMD
                            ' Date pattern shared by all date items: start from the stored date,
                            ' replace it with Now when sample data is being shown, then prefer the
                            ' entry item's day-change format.
                            Dim ObjDate As Date = .Cls_HeaderData.Date_Day01
                            If .Bln_SampleDataSet = True Then
                                ObjDate = Now
                            End If

                            ' The custom format applies only when Bln_DayChange is set and the
                            ' format string is non-empty, and Exit Select then skips the default
                            ' assignment below. If either test fails, the default is used; for
                            ' example, a set flag with an empty format still falls through to the
                            ' default.
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True Then
                                If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex). _
                                                    Str_DayChangeFormat) = False Then
                                    GetDataValue = .OneDate.GetDay_DateFormat( _
                                                .Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                ObjDate, True)
                                    Exit Select
                                End If
                            End If
                            ' Default for this header date. Each date item has its own default
                            ' literal, so changing one does not change the others.
                            GetDataValue = .OneDate.GetDay_DateFormat("yyyy.MM.dd", _
                                                            ObjDate, True)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_ShiireDenpyouNo
                            GetDataValue = .Cls_HeaderData.Str_ShiireDenpyouNo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OroshiYMD
                            ' Same date pattern as the header date above, applied to the second
                            ' header date with the same yyyy.MM.dd default.
                            Dim ObjDate As Date = .Cls_HeaderData.Date_Day02
                            If .Bln_SampleDataSet = True Then
                                ObjDate = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True Then
                                If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex). _
                                                    Str_DayChangeFormat) = False Then
                                    GetDataValue = .OneDate.GetDay_DateFormat( _
                                                .Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                ObjDate, True)
                                    Exit Select
                                End If
                            End If
                            GetDataValue = .OneDate.GetDay_DateFormat("yyyy.MM.dd", _
                                                            ObjDate, True)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Header_OroshiDenpyouNo
                            GetDataValue = .Cls_HeaderData.Str_OroshiDenpyouNo

                        ' Row items from here through the detail remark set Bln_NotDataSet and
                        ' write into StrCls_Data by row index instead of returning a value. The
                        ' array must hold index Int_MakerGyou; if it does not, the write throws
                        ' and the catch ends the fill partway through.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                ' Rows without a link number print the number as read. Rows with
                                ' one get the number resolved from the goods common info table,
                                ' the same lookup used for the customer number.
                                If String.IsNullOrEmpty(.Cls_MeisaiData(Int_i).Str_Goods_LinkNo) = True Then
                                    .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_Goods_ReadNo
                                Else
                                    .Cls_PrintInfo.StrCls_Data(Int_i) = Cls_UriageDenpyou.GetCodeNo( _
                                        .Cls_MeisaiData(Int_i).Str_Goods_LinkNo, CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo)
                                End If
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_OrosiNewDay
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                ' Same date rule as the header dates, but applied row by row, with
                                ' Now substituted for each row when sample data is on.
                                Dim ObjDate As Date = .Cls_MeisaiData(Int_i).Date_OrosiNewDay
                                If .Bln_SampleDataSet = True Then
                                    ObjDate = Now
                                End If
                                If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True Then
                                    If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex). _
                                                    Str_DayChangeFormat) = False Then
                                        .Cls_PrintInfo.StrCls_Data(Int_i) = .OneDate.GetDay_DateFormat( _
                                                    .Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                    ObjDate, True)
                                        ' The GoTo jumps to the label at the end of the loop body
                                        ' and acts as a continue. It stops the default format on
                                        ' the next statement from overwriting this row's
                                        ' custom-format value.
                                        GoTo BTTTT
                                    End If
                                End If
                                ' Default for the row date: two digits each for year, month and
                                ' day.
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .OneDate.GetDay_DateFormat("yyMMdd", _
                                                                ObjDate, True)
BTTTT:
                            Next
                        ' Name, common code, both content fields and the packed case count are
                        ' copied as read, with no numeric formatting.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_HinName
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_CommonCode
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_CommonCode
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Contents1
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_Contents1
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Contents2
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_Contents2
                            Next
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NiawaseCaseSuu
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_NiawaseCaseSuu
                            Next

                        ' Quantity items set BlnCls_CutKanma on the shared print info, and the
                        ' flag stays set on the object after return. Only non-empty numeric values
                        ' go through SetDecimal with 2 and the quantity zero style. Empty or
                        ' non-numeric values are printed exactly as read.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_CaseSuu
                                If String.IsNullOrEmpty(.Cls_PrintInfo.StrCls_Data(Int_i)) = False Then
                                    If IsNumeric(.Cls_PrintInfo.StrCls_Data(Int_i)) = True Then

                                        ' SetDecimal receives the digit count 2 and the quantity
                                        ' zero style, and TrimEnd then strips trailing whitespace
                                        ' from the formatted text before it is stored.
                                        .Cls_PrintInfo.StrCls_Data(Int_i) = Cls_UriageDenpyou. _
                                                    SetDecimal(.Cls_PrintInfo.StrCls_Data(Int_i), 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                        .Cls_PrintInfo.StrCls_Data(Int_i) = _
                                                    .Cls_PrintInfo.StrCls_Data(Int_i).TrimEnd

                                    End If

                                End If
                            Next

                        ' The packed ball count is copied without numeric formatting, unlike the
                        ' ball count that follows.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NiawaseBallSuu
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_NiawaseBallSuu
                            Next

                        ' Same numeric handling as the case count, applied to the ball count
                        ' field.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BallSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_BallSuu
                                If String.IsNullOrEmpty(.Cls_PrintInfo.StrCls_Data(Int_i)) = False Then
                                    If IsNumeric(.Cls_PrintInfo.StrCls_Data(Int_i)) = True Then
                                        .Cls_PrintInfo.StrCls_Data(Int_i) = Cls_UriageDenpyou. _
                                                    SetDecimal(.Cls_PrintInfo.StrCls_Data(Int_i), 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                        .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_PrintInfo.StrCls_Data(Int_i).TrimEnd

                                    End If
                                End If
                            Next

                        ' Same numeric handling again, applied to the loose count field.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaraSuu
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_BaraSuu
                                If String.IsNullOrEmpty(.Cls_PrintInfo.StrCls_Data(Int_i)) = False Then
                                    If IsNumeric(.Cls_PrintInfo.StrCls_Data(Int_i)) = True Then

                                        .Cls_PrintInfo.StrCls_Data(Int_i) = Cls_UriageDenpyou. _
                                                    SetDecimal(.Cls_PrintInfo.StrCls_Data(Int_i), 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)

                                        .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_PrintInfo.StrCls_Data(Int_i).TrimEnd
                                    End If
                                End If
                            Next

                        ' Copied as read, with no print-info flags set.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_Hikiai
                            Next

                        ' Unit price is handled differently from the quantities. It also sets
                        ' BlnCls_CutDesimalMark and uses the unit-price zero style. SetDecimal is
                        ' called for every row with no empty or numeric check, so empty or text
                        ' values reach it as well.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NoTaxTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            .Cls_PrintInfo.BlnCls_CutDesimalMark = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_NoTaxTanka
                                .Cls_PrintInfo.StrCls_Data(Int_i) = Cls_UriageDenpyou.SetDecimal( _
                                                 .Cls_PrintInfo.StrCls_Data(Int_i), 2, .Cls_CalcInfo.Int_CheckTankaDecimalPointZeroStyle)
                            Next

                        ' The amount and selling-price fields set BlnCls_CutKanma but are copied
                        ' without SetDecimal.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_NoTaxKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_NoTaxKin
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_BaikaTanka
                            Next

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                            .Bln_NotDataSet = True
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_BaikaKin
                            Next
                        ' This date item and the remark item below compete for the same row slots,
                        ' and Int_Setting_Money_Bikou decides which of them fills each row. The
                        ' date is written in every case except under the remark setting when the
                        ' row has a non-empty remark. For example, under the remark setting a row
                        ' with remark text is skipped here, while a row with an empty remark gets
                        ' the date.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_SyoumiDay
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                ' Starts True, so a setting value not listed in the Select still
                                ' writes the date.
                                Dim Bln_Set As Boolean = True

                                Select Case .Cls_CalcInfo.Int_Setting_Money_Bikou
                                    Case CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                                        Bln_Set = True
                                    Case CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_BIKOU
                                        If String.IsNullOrEmpty(.Cls_MeisaiData(Int_i). _
                                                Str_Bikou) = False Then
                                            Bln_Set = False
                                        End If
                                    Case CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY_AND_BIKOU
                                        Bln_Set = True
                                End Select

                                ' When Bln_Set is False the row's slot is not assigned at all, so
                                ' it keeps whatever the array held before this call.
                                If Bln_Set = True Then
                                    Dim ObjDate As Date = .Cls_MeisaiData(Int_i).Date_SyoumiDay
                                    If .Bln_SampleDataSet = True Then
                                        ObjDate = Now
                                    End If

                                    If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True Then
                                        If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex). _
                                                            Str_DayChangeFormat) = False Then
                                            .Cls_PrintInfo.StrCls_Data(Int_i) = .OneDate.GetDay_DateFormat( _
                                                         .Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                         ObjDate, True)
                                            ' Continue-style jump past the default format, the
                                            ' same as in the row date above.
                                            GoTo BZBZBZ
                                        End If
                                    End If
                                    ' Default format: a literal prefix followed by the two-digit
                                    ' year and month.
                                    .Cls_PrintInfo.StrCls_Data(Int_i) = .OneDate.GetDay_DateFormat("賞 yyMM", _
                                                                    ObjDate, True)
BZBZBZ:
                                End If
                            Next

                        ' Mirror rule for the remark. Under the money setting the remark is
                        ' written only when the row has no date; under the remark and combined
                        ' settings it is always written. Taken with the date item, the money
                        ' setting gives the date precedence, the remark setting gives the remark
                        ' precedence, and the combined setting writes both.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                            .Bln_NotDataSet = True
                            For Int_i As Integer = 0 To Int_MakerGyou
                                Dim Bln_Set As Boolean = True

                                Select Case .Cls_CalcInfo.Int_Setting_Money_Bikou
                                    Case CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                                        ' IsDateNothing decides whether the row has a date. When
                                        ' it does, the money setting leaves the remark slot
                                        ' untouched for this row.
                                        If .OneDate. _
                                                IsDateNothing(.Cls_MeisaiData(Int_i). _
                                                              Date_SyoumiDay) = False Then
                                            Bln_Set = False
                                        End If
                                    Case CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_BIKOU
                                        Bln_Set = True
                                    Case CYRIBEXSystemTable.NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY_AND_BIKOU
                                        Bln_Set = True
                                End Select

                                If Bln_Set = True Then
                                    .Cls_PrintInfo.StrCls_Data(Int_i) = .Cls_MeisaiData(Int_i).Str_Bikou
                                End If
                            Next

                        ' Footer and other items return single values again and leave
                        ' Bln_NotDataSet False.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TorihikiKbn
                            GetDataValue = .Cls_HeaderData.Str_TorihikiKbn

                        ' Footer dates follow the header date pattern with shorter defaults: a
                        ' two-digit year here, and month and day only for the two correction dates
                        ' below.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_SenyouDenpyoDay
                            Dim ObjDate As Date = .Cls_HeaderData.Date_SenyouDenpyoDay
                            If .Bln_SampleDataSet = True Then
                                ObjDate = Now
                            End If

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True Then
                                If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex). _
                                                    Str_DayChangeFormat) = False Then
                                    GetDataValue = .OneDate.GetDay_DateFormat( _
                                                .Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                ObjDate, True)
                                    Exit Select
                                End If
                            End If
                            GetDataValue = .OneDate.GetDay_DateFormat("yy.MM.dd", _
                                                            ObjDate, True)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_SenyouDenpyoNo
                            GetDataValue = .Cls_HeaderData.Str_SenyouDenpyoNo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TeibanTokubai
                            GetDataValue = .Cls_HeaderData.Str_TeibanTokubaiKbn

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_MakerTeiseiDay
                            Dim ObjDate As Date = .Cls_HeaderData.Date_MakerTeiseiDay
                            If .Bln_SampleDataSet = True Then
                                ObjDate = Now
                            End If

                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True Then
                                If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex). _
                                                    Str_DayChangeFormat) = False Then
                                    GetDataValue = .OneDate.GetDay_DateFormat( _
                                                .Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                ObjDate, True)
                                    Exit Select
                                End If
                            End If
                            ' Month and day only, so no year is printed by default.
                            GetDataValue = .OneDate.GetDay_DateFormat("MM.dd", _
                                                            ObjDate, True)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_MakerTeiseiDNo
                            GetDataValue = .Cls_HeaderData.Str_MakerTeiseiDNo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_OroshiTeiseiDay
                            Dim ObjDate As Date = .Cls_HeaderData.Date_OroshiTeiseiDay
                            If .Bln_SampleDataSet = True Then
                                ObjDate = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True Then
                                If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex). _
                                                    Str_DayChangeFormat) = False Then
                                    GetDataValue = .OneDate.GetDay_DateFormat( _
                                                .Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                ObjDate, True)
                                    Exit Select
                                End If
                            End If
                            GetDataValue = .OneDate.GetDay_DateFormat("MM.dd", _
                                                            ObjDate, True)
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_OroshiTeiseiDNo
                            GetDataValue = .Cls_HeaderData.Str_OroshiTeiseiDNo

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo1
                            GetDataValue = .Cls_HeaderData.Str_Tekiyou1

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo2
                            GetDataValue = .Cls_HeaderData.Str_Tekiyou2

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalNiawaseCaseSuu
                            GetDataValue = .Cls_HeaderData.Str_TotalNiawaseCaseSuu

                        ' Totals get the same numeric handling as the row quantities, but on the
                        ' return value. BlnCls_CutKanma is set, and only non-empty numeric text
                        ' goes through SetDecimal and TrimEnd.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalCaseSuu

                            If String.IsNullOrEmpty(GetDataValue) = False Then
                                If IsNumeric(GetDataValue) = True Then
                                    '小数以下の設定がされていない場合、
                                    '文字型は０を切り捨てる
                                    GetDataValue = Cls_UriageDenpyou.SetDecimal(GetDataValue, 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    GetDataValue = GetDataValue.TrimEnd
                                End If
                            End If


                        ' The packed ball total is returned as read, with no numeric handling.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalNiawaseBallSuu
                            GetDataValue = .Cls_HeaderData.Str_TotalNiawaseBallSuu

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBallSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalBallSuu
                            If String.IsNullOrEmpty(GetDataValue) = False Then
                                If IsNumeric(GetDataValue) = True Then
                                    '小数以下の設定がされていない場合、
                                    '文字型は０を切り捨てる
                                    GetDataValue = Cls_UriageDenpyou.SetDecimal(GetDataValue, 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    GetDataValue = GetDataValue.TrimEnd

                                End If
                            End If

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaraSuu
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalBaraSuu
                            If String.IsNullOrEmpty(GetDataValue) = False Then
                                If IsNumeric(GetDataValue) = True Then
                                    '小数以下の設定がされていない場合、
                                    '文字型は０を切り捨てる
                                    GetDataValue = Cls_UriageDenpyou.SetDecimal(GetDataValue, 2, .Cls_CalcInfo.Int_CheckSuuDecimalPointZeroStyle)
                                    GetDataValue = GetDataValue.TrimEnd
                                End If
                            End If


                        ' Money totals only set BlnCls_CutKanma. This item returns the header's
                        ' Str_TotalKin field.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalNoTaxKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalKin

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TeiseiTotalNoTaxKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalTeiseiKin

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBakiaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalBakiaKin

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalBakiaTax
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalBakiaTax

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalTeiseiBakiaKin
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalTeiseiBakiaKin

                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Footer_TotalTeiseiBakiaTax
                            .Cls_PrintInfo.BlnCls_CutKanma = True
                            GetDataValue = .Cls_HeaderData.Str_TotalTeiseiBakiaTax

                        ' The own slip number is passed through GetJisyaDenpyouNo rather than
                        ' returned as stored.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                            GetDataValue = Cls_UriageDenpyou.GetJisyaDenpyouNo( _
                                                             .Cls_HeaderData.Str_JisyaDenpyouNo)

                        ' The billing date uses the same date pattern, with a default of a
                        ' four-digit year and slash separators.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                            Dim ObjDate As Date = .Cls_HeaderData.Date_SeikyuDay
                            If .Bln_SampleDataSet = True Then
                                ObjDate = Now
                            End If
                            If .Cls_PPI.EntryItems(.Int_ItemIndex).Bln_DayChange = True Then
                                If String.IsNullOrEmpty(.Cls_PPI.EntryItems(.Int_ItemIndex). _
                                                    Str_DayChangeFormat) = False Then
                                    GetDataValue = .OneDate.GetDay_DateFormat( _
                                                .Cls_PPI.EntryItems(.Int_ItemIndex).Str_DayChangeFormat, _
                                                ObjDate, True)
                                    Exit Select
                                End If
                            End If
                            GetDataValue = .OneDate.GetDay_DateFormat("yyyy/MM/dd", _
                                                            ObjDate, True)
                        ' Section-marker indexes match a case with an empty body, so they return
                        ' Nothing without setting Bln_Exit. Only indexes with no matching case
                        ' reach Case Else.
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.FooterInfo
                        Case CYRIBEX_UriageDenpyou_Data_PrintState_Index.OtherInfo
                        ' This is the only place Bln_Exit becomes True, signalling back through
                        ' the shared object that the index matched no known item.
                        Case Else

                            '終わり
                            .Bln_Exit = True
                    End Select

                End With
            Catch ex As Exception

            End Try


        End Function


    End Class


End Class
