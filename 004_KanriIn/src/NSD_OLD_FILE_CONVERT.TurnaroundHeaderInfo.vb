' Translates one version-6 turnaround header record into the settings of a read-data info object,
' so old header files can be loaded through the current configuration classes. SetHeaderInfo reads
' the old record's fields in a fixed order and checks each enumerated code against its allowed
' range. Accepted values are copied into the CSV, calculation and strikethrough sub-objects of the
' info object passed by reference. It stops at the first unsupported value, and any fields written
' before that point keep their new values. Two strikethrough flag arrays are rebuilt and filled
' through index maps from the old record's arrays, and the caller learns the outcome from the
' Boolean return and the error code.
Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable

    Partial Public Class NSD_DataLayout_Turnaround : Implements IDisposable

        ''' <summary>
        ''' ヘッダー内容格納
        ''' </summary>
        ''' <param name="ClsRef_Info">(In/Out)ヘッダー情報ｸﾗｽ</param>
        ''' <param name="ClsVal_OLD">(In)ヘッダー情報(旧)</param>
        ''' <param name="IntRef_Err">(Out)エラーNo</param>
        Private Function SetHeaderInfo(ByRef ClsRef_Info As NSD_Denpyo_ReadData_Info, ByVal ClsVal_OLD As NSD_DataLayout_Turnaround.NSD_OLD_DATA, ByRef IntRef_Err As NSD_ERR_NO) As Boolean
            ' The result stays False unless every check passes, because each Exit Try skips the
            ' final assignment. IntRef_Err is set by the range checks; an exception also
            ' returns False, with IntRef_Err set to ERR_NOT_Read.
            SetHeaderInfo = False


            ' Fields are validated in sequence and written as each one passes, so on failure the
            ' info object holds a partial update: fields before the failing one are new, and
            ' fields after it keep their previous values.
            Try
                ' Both loops below share these two indexes: the first is the position written in
                ' the new flag array, the second the position read from the old record's array;
                ' each Select Case sets both before the assignment uses them.
                Dim intTmpRCI As Integer = 0        '// ﾚｺｰﾄﾞ区分群用
                Dim intTmpRCII As Integer = 0       '// ﾚｺｰﾄﾞ区分群用

                With Cls_OldFileConvert

                    ' Only file version 6 is accepted, and any other value gets its own version
                    ' error code rather than the generic read error, so a caller can tell a wrong
                    ' format from a bad field. Example: a record with version 7 returns False with
                    ' ERR_NOT_ReadVersion before any field of ClsRef_Info is touched.
                    If ClsVal_OLD.Int32_FileVersion <> 6 Then
                        '// 旧バージョンでない場合

                        '// エラー値設定
                        IntRef_Err = NSD_ERR_NO.ERR_NOT_ReadVersion

                        '// 処理中断
                        Exit Try
                    End If

                    ' From here on, leading dots refer to the old record rather than to
                    ' Cls_OldFileConvert.
                    With ClsVal_OLD

                        '// データセット
                        Select Case .Int32_PrintDenpyou                 '// 伝票種類

                            ' Slip kinds 0 to 4 are copied unchanged, so old and new codes share
                            ' one numbering; 5 or a negative value ends with ERR_NOT_Read.
                            Case 0, 1, 2, 3, 4

                                ClsRef_Info.Cls_Csv_Info.Int_DenpyouStyle = .Int32_PrintDenpyou

                            Case Else

                                '// エラー値設定
                                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                '// 処理中断
                                Exit Try

                        End Select


                        ' The file kind decides which old field supplies the header row count and
                        ' whether the record-type settings are read at all: kind 0 takes the
                        ' skip-row field, kind 1 takes the skip-byte field and also checks record
                        ' size and line-end code, and any other kind fails.
                        Select Case .Int32_FileKind                     '// ヘッダー取入ファイル種類

                            Case 0      '// CSV形式ファイル

                                ClsRef_Info.Int_ReadFileStyle = NSD_Denpyo_ReadData_Info.NSD_Denpyo_ReadFile_Style.Style_Csv

                                '// ヘッダー行数
                                ClsRef_Info.Cls_Csv_Info.Int_TitleRowCount = .Int32_SkipRow

                            Case 1      '// レコード区分設定ファイル形式

                                ClsRef_Info.Int_ReadFileStyle = NSD_Denpyo_ReadData_Info.NSD_Denpyo_ReadFile_Style.Style_RecodeType

                                '// ヘッダー行数
                                ClsRef_Info.Cls_Csv_Info.Int_TitleRowCount = .Int32_SkipByte

                                ' Record sizes 0 to 5 are copied as they are; this check and the
                                ' line-end check run only for kind 1, so a CSV-kind header leaves
                                ' Int_RecodeSize and Int_CrlfCode untouched.
                                Select Case .Int16_OneRecordSize                    '// １レコードが複数行か

                                    Case 0, 1, 2, 3, 4, 5

                                        ClsRef_Info.Cls_Csv_Info.Int_RecodeSize = .Int16_OneRecordSize

                                    Case Else

                                        '// エラー値設定
                                        IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                        '// 処理中断
                                        Exit Try
                                End Select


                                ' Line-end codes 0 to 2 pass. A value of 3 fails with ERR_NOT_Read
                                ' even though the record size has already been written.
                                Select Case .Int16_CrLf_Kind                        '// CRLFコード指定

                                    Case 0, 1, 2

                                        ClsRef_Info.Cls_Csv_Info.Int_CrlfCode = .Int16_CrLf_Kind

                                    Case Else

                                        '// エラー値設定
                                        IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                        '// 処理中断
                                        Exit Try

                                End Select

                            Case Else

                                '// エラー値設定
                                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                '// 処理中断
                                Exit Try

                        End Select

                        ' Unlike the surrounding checks, the layout code is translated rather than
                        ' copied: 0 maps to STYLE_HeaderMeisaiEqualData and 1 maps to
                        ' STYLE_HeaderMeisaiData.
                        Select Case .Int32_LayOutKind                       '// ヘッダーレイアウト種類
                            Case 0
                                ClsRef_Info.Cls_Csv_Info.Int_DataStructure = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiEqualData
                            Case 1
                                ClsRef_Info.Cls_Csv_Info.Int_DataStructure = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiData
                            Case Else
                                '// エラー値設定
                                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                '// 処理中断
                                Exit Try
                        End Select


                        ' The rounding mode goes into the calculation-print settings, not the CSV
                        ' settings; only 0 to 2 pass.
                        Select Case .Int32_HasuuSyori                         '// 端数処理　0:金額にて計算する 1:数量にて計算する 2:単価にて計算する

                            Case 0, 1, 2

                                ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Int_HasuuStyle = .Int32_HasuuSyori

                            Case Else

                                '// エラー値設定
                                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                '// 処理中断
                                Exit Try

                        End Select


                        ' Customer read mode must be 0 or 1, and the value is stored in the CSV
                        ' settings.
                        Select Case .Int16_TorihikisakiReadData   '// 取引先読込  0:コード 1:名称

                            Case 0, 1

                                ClsRef_Info.Cls_Csv_Info.Int_CustomerNameStyle = .Int16_TorihikisakiReadData

                            Case Else
                                '// エラー値設定
                                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                '// 処理中断
                                Exit Try

                        End Select


                        '// 明細スペース設定
                        ClsRef_Info.Cls_Csv_Info.Bln_SetMeisaiSpace = .Bln_MeisaiSpaceLineCheck
                        ' Both detail-space strings are trimmed with Cls_String.NSDTrim, and
                        ' neither they nor the flag above are range-checked. An old array shorter
                        ' than two elements makes the indexing throw, and the Catch turns that
                        ' into ERR_NOT_Read.
                        ClsRef_Info.Cls_Csv_Info.Str_SetMeisaiSpace01 = Cls_String.NSDTrim(.Str_MeisaiSpaceLine(0))
                        ClsRef_Info.Cls_Csv_Info.Str_SetMeisaiSpace02 = Cls_String.NSDTrim(.Str_MeisaiSpaceLine(1))

                        ' The correction-total mode accepts only 0 or 1.
                        Select Case .Int16_TeiseiGoukeiCalcKind       '// 訂正合計計算方法　0:計算方法に合わせる 1:金額にめり込まない

                            Case 0, 1

                                ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Int_TotalTeiseiCalcStyle = .Int16_TeiseiGoukeiCalcKind

                            Case Else
                                '// エラー値設定
                                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                '// 処理中断
                                Exit Try

                        End Select


                        ' Line style codes 0 to 3 are stored unchanged; the per-row flags that
                        ' follow are filled whatever style was chosen.
                        Select Case .Int16_CancellationlineStyle      '// 取消線種　0:打ち消し線　1:二重線　2:単一線　3:指定無し

                            Case 0, 1, 2, 3

                                ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Int_LineStyle = .Int16_CancellationlineStyle

                            Case Else
                                '// エラー値設定
                                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                '// 処理中断
                                Exit Try

                        End Select


                        ' ReDim without Preserve replaces both arrays with new ones of 3 and 19
                        ' elements, all False, so flags from an earlier header are discarded. The
                        ' loops below take their bounds from these lengths.
                        With ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo
                            ReDim .Bln_Line_Teisei_NotZero(2)
                            ReDim .Bln_Line_Teisei_Zero(18)
                        End With

                        '// ０以外の取消線設定
                        For intTmpCnt As Integer = 0 To ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero.Length - 1

                            ' Each pass picks a destination and a source: new element 0 takes old
                            ' element 9, element 1 takes the old element at Cst_Prn_D_Sports2, and
                            ' element 2 takes old element 17. The Case Else cannot run while the
                            ' array has three elements.
                            Select Case intTmpCnt

                                Case 0
                                    intTmpRCI = 0
                                    intTmpRCII = 9
                                Case 1
                                    intTmpRCI = 1
                                    intTmpRCII = Cst_Prn_D_Sports2       '// 価格行
                                Case 2
                                    intTmpRCI = 2
                                    intTmpRCII = 17
                                Case Else
                                    '// 此処には来ない
                                    Exit For
                            End Select

                            ' The old array must reach index 17 and the Cst_Prn_D_Sports2
                            ' position; a shorter array throws, which ends in ERR_NOT_Read.
                            ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_NotZero(intTmpRCI) = .Bln_OneCancellationlineStyle(intTmpRCII)

                        Next intTmpCnt


                        '// ０の取消線設定
                        For intTmpCnt As Integer = 0 To ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero.Length - 1

                            ' From case 10 on, the named row-kind constants are used, and each
                            ' constant is the source in one case and the destination in the next.
                            ' So the value read at a constant's position in the old array lands
                            ' one case later in the new one. Example: case 13 copies the old
                            ' element at Cst_Prn_D_Sports1 into the new element at
                            ' Cst_Prn_D_Type_E.
                            Select Case intTmpCnt

                                Case 0
                                    intTmpRCI = 0
                                    intTmpRCII = 0
                                Case 1
                                    intTmpRCI = 1
                                    intTmpRCII = 1
                                Case 2
                                    intTmpRCI = 2
                                    intTmpRCII = 2
                                Case 3
                                    intTmpRCI = 2
                                    intTmpRCII = 3
                                Case 4
                                    intTmpRCI = 3
                                    intTmpRCII = 4
                                Case 5
                                    intTmpRCI = 4
                                    intTmpRCII = 5
                                Case 6
                                    intTmpRCI = 5
                                    intTmpRCII = 6
                                Case 7
                                    intTmpRCI = 6
                                    intTmpRCII = 7
                                Case 8
                                    intTmpRCI = 7
                                    intTmpRCII = 8
                                Case 9
                                    intTmpRCI = 8
                                    intTmpRCII = 9
                                Case 10
                                    intTmpRCI = 9
                                    intTmpRCII = Cst_Prn_D_Gyousai       '// 行間制御行
                                Case 11
                                    intTmpRCI = Cst_Prn_D_Gyousai        '// 行間制御行
                                    intTmpRCII = Cst_Prn_D_Type_C        '// 高速基本行
                                Case 12
                                    intTmpRCI = Cst_Prn_D_Type_C         '// 高速基本行
                                    intTmpRCII = Cst_Prn_D_Type_E        '// ファンクション実行行
                                Case 13
                                    intTmpRCI = Cst_Prn_D_Type_E         '// ファンクション実行行
                                    intTmpRCII = Cst_Prn_D_Sports1       '// 汎用行
                                Case 14
                                    intTmpRCI = Cst_Prn_D_Sports1        '// 汎用行
                                    intTmpRCII = Cst_Prn_D_Sports2       '// 価格行
                                Case 15
                                    intTmpRCI = Cst_Prn_D_Sports2        '// 価格行
                                    intTmpRCII = Cst_Prn_D_Hyakaten_6Line   '// 百貨店特殊B
                                Case 16
                                    intTmpRCI = Cst_Prn_D_Hyakaten_6Line '// 百貨店特殊B
                                    intTmpRCII = 16
                                Case 17
                                    intTmpRCI = 16
                                    intTmpRCII = 17
                                Case 18
                                    intTmpRCI = 17
                                    intTmpRCII = 18
                                Case Else
                                    '// 此処には来ない
                                    Exit For
                            End Select

                            ' The destination must fall within the 19-element array and the source
                            ' within the old record's array; any constant outside those bounds
                            ' raises an exception that is reported as ERR_NOT_Read.
                            ClsRef_Info.Cls_GroupItemInfo.Cls_PrintStrikethroughInfo.Bln_Line_Teisei_Zero(intTmpRCI) = .Bln_AllCancellationlineStyle(intTmpRCII)

                        Next intTmpCnt

                        ' The overflow flag is copied directly with no check; True means
                        ' overflowing amounts are not printed.
                        ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Bln_OverFlow = .Bln_OverFlowNotPrint  '// オーバーフロー金額を印字　[FALSE:印字する] [TRUE:印字しない]

                        ' Unit-cost decimal printing accepts only 0 or 1.
                        Select Case .Int16_GenTankaDecimalPointPrintStyle          '// 原単価小数点以下印字　0:行わない 1:行う

                            Case 0, 1

                                ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Int_CheckTankaDecimalPointZeroStyle = .Int16_GenTankaDecimalPointPrintStyle

                            Case Else
                                '// エラー値設定
                                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                '// 処理中断
                                Exit Try

                        End Select


                        ' Quantity decimal printing also accepts only 0 or 1. A failure here still
                        ' leaves every earlier setting written, including both rebuilt flag
                        ' arrays.
                        Select Case .Int16_SuuryouDecimalPointPrintStyle                '// 数量小数点以下印字　0:行わない 1:行う

                            Case 0, 1

                                ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Int_CheckSuuDecimalPointZeroStyle = .Int16_SuuryouDecimalPointPrintStyle

                            Case Else
                                '// エラー値設定
                                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read

                                '// 処理中断
                                Exit Try

                        End Select

                        ' Both byte fields are turned into Booleans by CBool2, with False passed
                        ' as its second argument. They are the last fields handled and are not
                        ' range-checked.
                        ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Bln_AutoSettingTeiseiAri = CBool2(.Byte_TeiseiAriAutoSet, False) '// 訂正Ｎｏ有り印字　[True:有り] [False:無し]
                        ClsRef_Info.Cls_GroupItemInfo.Cls_CalcPrintInfo.Bln_CheckTeiseiEqualSuu = CBool2(.Byte_CheckTeiseiSuu, False) '// 訂正数量チェック　[True:行う] [False:行わない]

                    End With

                End With

                ' This line is reached only when no check left the Try early and nothing threw.
                SetHeaderInfo = True


            Catch ex As Exception
                ' Any exception, such as an index outside an old array, is mapped to the generic
                ' read error. The result stays False because the True assignment was skipped.
                IntRef_Err = NSD_ERR_NO.ERR_NOT_Read
            Finally

            End Try
        End Function

    End Class

End Class
