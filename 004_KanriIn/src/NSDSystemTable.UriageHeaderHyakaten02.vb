' Builds, in a constructor, the ordered list of output-column descriptors for a header record.
' Each field gets one NSDOut_ItemName, holding a display label, a field name, format strings and
' flags. A counter drives a Select Case that yields one Object array per index. Each array is
' wrapped in an NSDOut_ItemName, appended to Items and given its column number. Two entries also
' get a link-data rule that reads their value from the customer common table. A second nested
' class only declares an Items array of the same descriptor type.
Partial Public Class NSDSystemTable : Implements IDisposable


    Partial Public Class NSDOut_Uriage_Header_Hyakaten02_InfoInfo
        ''' <summary>
        ''' Fills Items in one pass and in a fixed order, so the array index, the case number and
        ''' ColNo always agree for every entry. Any exception is caught and ignored, so Items then
        ''' holds only the entries appended before the failure.
        ''' </summary>
        Public Sub New()
            Try
                ' Case selector and index into Items. It goes 0 to 47, and the first unmatched
                ' value, 48, ends the loop.
                Dim int_Sel As Integer = 0
                ' Column counter. It is incremented right next to int_Sel, so the two stay equal.
                ' For example, the entry built in Case 5 gets ColNo 5.
                Dim int_Count As Integer = 0
                Dim tmp_ItemInfo As NSDOut_ItemNameInfo
                '[NSDOut_Uriage_Header_Hyakaten02_Info]　の出力項目情報
                tmp_ItemInfo = New NSDOut_ItemNameInfo

                ' Loops with no condition of its own. Only the Case Else branch leaves it, once
                ' int_Sel passes the last defined case.
                While (1 = 1)
                    ' The explicit Nothing initializer matters. A VB local declared inside a loop
                    ' without one keeps its value from the previous pass. The array is always
                    ' reassigned anyway, but this keeps the pattern uniform.
                    Dim tmp_ItemName() As Object = CType(Nothing, Object())
                    ' Resetting to Nothing each pass is essential. Without it, the link rule set
                    ' in Case 2 would stay in the variable, and case 3 and every later entry would
                    ' get it through the IsNot Nothing check below.
                    Dim tmp_ValueInfo As NSDOut_ItemName_ValueInfo = CType(Nothing, NSDOut_ItemName_ValueInfo)
                    ' Each case supplies a ten-element array whose first two slots are the display
                    ' label and the field name. Slots 7 and 8 hold a pair of format strings, and
                    ' the final Boolean is True for every entry except case 47.
                    Select Case int_Sel
                        Case 0
                            tmp_ItemName = New Object() {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            tmp_ItemName = New Object() {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Case 1 is one of only two cases that attach a value rule. Every
                            ' other entry leaves tmp_ValueInfo as Nothing.
                            tmp_ValueInfo = New NSDOut_ItemName_ValueInfo
                            With tmp_ValueInfo
                                ' Marks the value as fetched through a link. The single entry
                                ' names TableNo.Tbl_CustomerCommonInfo and the column "Str_No" to
                                ' read from.
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ValueCount 1 gives ReDim an upper bound of 0, which is exactly
                                ' one slot for the entry filled next.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                ' Cases 1 and 2 both use group 0, so the customer number and
                                ' customer name rules share one group number.
                                .Int_GroupNo = 0
                            End With
                        Case 2
                            tmp_ItemName = New Object() {"得意先名", "Str_CustomerName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Same rule shape as Case 1 on the same table, but it reads
                            ' "Str_RName" instead of "Str_No".
                            tmp_ValueInfo = New NSDOut_ItemName_ValueInfo
                            With tmp_ValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With
                        Case 3
                            tmp_ItemName = New Object() {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            tmp_ItemName = New Object() {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' The date fields, cases 5 to 7 and 46, use the pair "yyyy/MM/dd" and
                            ' "yyyy/m/d" in slots 7 and 8. Text fields use "" and "@".
                            tmp_ItemName = New Object() {"発注日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            tmp_ItemName = New Object() {"納品予定日", "Date_Day02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            tmp_ItemName = New Object() {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 8
                            tmp_ItemName = New Object() {"IDコード", "Str_IDCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            tmp_ItemName = New Object() {"百貨店コード", "Str_HyakatenCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            tmp_ItemName = New Object() {"店コード", "Str_MiseCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            tmp_ItemName = New Object() {"百貨店名", "Str_HyakatenName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            tmp_ItemName = New Object() {"仕入形態", "Str_SiireKeitai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            tmp_ItemName = New Object() {"品別番号", "Str_HinNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            tmp_ItemName = New Object() {"A(百貨店用)", "Str_Field_A", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            tmp_ItemName = New Object() {"値札", "Str_Nefuda", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            tmp_ItemName = New Object() {"税種", "Str_TaxKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            tmp_ItemName = New Object() {"値札方法", "Str_NefudaHouhou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            tmp_ItemName = New Object() {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            tmp_ItemName = New Object() {"BR", "Str_BR", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            tmp_ItemName = New Object() {"取引先名", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            tmp_ItemName = New Object() {"納品場所", "Str_NouhinArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            tmp_ItemName = New Object() {"店出場所", "Str_MisedashiArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            tmp_ItemName = New Object() {"売場名", "Str_UribaArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            tmp_ItemName = New Object() {"担当者", "Str_Tantousya", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            tmp_ItemName = New Object() {"内線電話", "Str_NaisenTEL", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26
                            tmp_ItemName = New Object() {"B欄", "Str_Field_B", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            tmp_ItemName = New Object() {"C欄", "Str_Field_C", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 28
                            tmp_ItemName = New Object() {"発注合計数", "Str_TotalOderSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 29
                            tmp_ItemName = New Object() {"訂正合計数", "Str_TotalTeiseiSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 30
                            tmp_ItemName = New Object() {"原価金額合計", "Str_TotalGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 31
                            tmp_ItemName = New Object() {"税額", "Str_TotalTax", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 32
                            tmp_ItemName = New Object() {"訂正原価合計", "Str_TotalTeiseiGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 33
                            tmp_ItemName = New Object() {"売価金額合計", "Str_TotalBaika", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 34
                            tmp_ItemName = New Object() {"税抜金額", "Str_TotalNoTax", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 35
                            tmp_ItemName = New Object() {"訂正売価合計", "Str_TotalTeiseiBaika", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 36
                            tmp_ItemName = New Object() {"D欄", "Str_Field_D", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 37
                            tmp_ItemName = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 38
                            tmp_ItemName = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 39
                            tmp_ItemName = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 40
                            tmp_ItemName = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 41
                            tmp_ItemName = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 42
                            tmp_ItemName = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 43
                            tmp_ItemName = New Object() {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 44
                            tmp_ItemName = New Object() {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 45
                            tmp_ItemName = New Object() {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 46
                            ' Cases 46 and 47 point at the same field,
                            ' Mdl_Common.StrPub_Field_Name_DataInputLastDay. They differ only in
                            ' label, format strings and the final flag.
                            tmp_ItemName = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 47
                            ' This is the only entry whose last element is False. It also carries
                            ' a date-and-time format pair instead of a date-only one.
                            tmp_ItemName = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' Reached at int_Sel 48. It exits before the ReDim below, so Items ends
                        ' with 48 elements, indexes 0 to 47.
                        Case Else
                            Exit While
                    End Select

                    ' Grows the array by one slot per pass and keeps the earlier entries. With 48
                    ' entries, that is 48 reallocations.
                    ReDim Preserve Items(int_Sel)
                    ' The NSDOut_ItemName constructor turns the Object array into a descriptor.
                    ' The DispName fallback below relies on that object already existing.
                    Items(int_Sel) = New NSDOut_ItemName(tmp_ItemName)
                    'DispNameが設定されていなければ、OutNameと同じにする
                    If String.IsNullOrEmpty(Items(int_Sel).DispName) Then Items(int_Sel).DispName = Items(int_Sel).OutName
                    ' Column numbers start at 0 and follow the case order. Reordering the cases
                    ' reorders the columns.
                    Items(int_Sel).ColNo = int_Count

                    ' Only cases 1 and 2 reach the assignment. For every other entry, ValueInfo
                    ' keeps whatever NSDOut_ItemName set up.
                    If tmp_ValueInfo IsNot Nothing Then
                        'Valueの固定設定がある場合

                        Items(int_Sel).ValueInfo = tmp_ValueInfo

                    End If
                    ' Both counters advance together, and int_Sel then selects the next case on
                    ' the following pass.
                    int_Count += 1
                    int_Sel += 1
                End While
                tmp_ItemInfo = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class


    Partial Public Class NSDOut_Uriage_Header_Kagu_InfoInfo
        ''' <summary>
        ''' Public descriptor array. This class declares it without an initializer, so it stays
        ''' Nothing until something assigns it.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class


End Class
