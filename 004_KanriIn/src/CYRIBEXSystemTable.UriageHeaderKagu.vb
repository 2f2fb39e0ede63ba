' Builds a fixed list of output column definitions for one export layout and keeps it in the
' nested class's Items array. The constructor walks a counter through a Select Case, and each case
' supplies one column as a ten-element Object array. Each array is turned into a
' CYRIBEXOut_ItemName, given a display-name fallback and a sequential column number, and stored at
' the same index. Two columns, 得意先№ and 得意先名, also get a link-data lookup against
' TableNo.Tbl_CustomerCommonInfo. The second nested class only declares an Items array, and
' nothing in this file fills it.
Partial Public Class CYRIBEXSystemTable
    Implements IDisposable

    Partial Public Class CYRIBEXOut_Uriage_Header_Kagu_InfoInfo

        ''' <summary>
        ''' One entry per Case, filled in case order, so Items(n).ColNo equals n. It is Nothing
        ''' until the constructor runs. If any step throws, the array keeps only the entries built
        ''' so far, because the exception is caught and ignored.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName

        Public Sub New()
            Try
                Dim Int_Loop As Integer
                Dim Int_No As Integer

                ' Int_Loop picks the Case and the array index, and Int_No is the column number.
                ' Both start at 0 and rise together, so case 5 (発行年月日) lands in Items(5) with
                ' ColNo 5.
                Int_Loop = 0
                Int_No = 0

                With New CYRIBEXOut_ItemNameInfo
                    ' The loop has no counter limit and ends only when Int_Loop passes the last
                    ' Case, after 36 entries (0 to 35).
                    Do
                        ' Both locals are declared with "= Nothing" inside the loop so they reset
                        ' on every pass. Without the initializer, VB would keep the case 2
                        ' ValueInfo and attach it to case 3 and every later column.
                        Dim Obj_Items() As Object = Nothing
                        Dim ValueInfo As CYRIBEXOut_ItemName_ValueInfo = Nothing
                        Select Case Int_Loop
                            Case 0
                                ' Every case uses the same ten-position layout: display label,
                                ' field name, -1, -1, "", run style, 0, a .NET format, an
                                ' Excel-style format ("@" for text), and a Boolean. New entries
                                ' must keep this order.
                                Obj_Items = New Object() {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 1
                                Obj_Items = New Object() {"得意先№", "Str_CustomerLinkNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                ' This ValueInfo makes the column take its value from linked data
                                ' rather than directly from the named field. Its single entry
                                ' points at the Str_No field of the customer common table, with
                                ' group number 0.
                                ValueInfo = New CYRIBEXOut_ItemName_ValueInfo
                                With ValueInfo
                                    .ValueStyle = CYRIBEX_OutItemValueStyle.Value_GetLinkData
                                    .ValueCount = 1
                                    ' ValueCount - 1 sizes the array to indices 0..0, which holds
                                    ' exactly the one entry set on the next line.
                                    ReDim .ValueEntry(.ValueCount - 1)
                                    .ValueEntry(0) = New CYRIBEXOut_ItemName_ValueEntry("", "", TableNo.Tbl_CustomerCommonInfo, "Str_No")
                                    .Int_GroupNo = 0
                                End With
                            Case 2
                                Obj_Items = New Object() {"得意先名", "Str_CustomerName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                ValueInfo = New CYRIBEXOut_ItemName_ValueInfo
                                With ValueInfo
                                    .ValueStyle = CYRIBEX_OutItemValueStyle.Value_GetLinkData
                                    .ValueCount = 1
                                    ReDim .ValueEntry(.ValueCount - 1)
                                    ' Same link setup as case 1, but it reads Str_RName from the
                                    ' customer common table.
                                    .ValueEntry(0) = New CYRIBEXOut_ItemName_ValueEntry("", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName")
                                    .Int_GroupNo = 0
                                End With
                            Case 3
                                Obj_Items = New Object() {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 4
                                Obj_Items = New Object() {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 5
                                ' Date columns carry a .NET pattern (yyyy/MM/dd) and an
                                ' Excel-style pattern (yyyy/m/d) in place of the empty string and
                                ' "@" used by text columns.
                                Obj_Items = New Object() {"発行年月日", "Date_Day01", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 6
                                Obj_Items = New Object() {"請求日", "Date_SeikyuDay", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 7
                                Obj_Items = New Object() {"得意先名1", "Str_CustomerName1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 8
                                Obj_Items = New Object() {"営業所コード", "Str_EigyousyoCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 9
                                Obj_Items = New Object() {"営業所名", "Str_EigyousyoName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 10
                                Obj_Items = New Object() {"取引区分", "Str_TorihikiKbun", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 11
                                Obj_Items = New Object() {"注文番号", "Str_OderNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 12
                                Obj_Items = New Object() {"ご注文者", "Str_OderName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 13
                                Obj_Items = New Object() {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 14
                                Obj_Items = New Object() {"取引先名", "Str_TorihikisakiName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 15
                                Obj_Items = New Object() {"明細備考名", "Str_MeisaiBikou", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 16
                                Obj_Items = New Object() {"摘要1", "Str_Tekiyo1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 17
                                Obj_Items = New Object() {"摘要2", "Str_Tekiyo2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 18
                                Obj_Items = New Object() {"数量合計", "Str_TotalSuu", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 19
                                Obj_Items = New Object() {"訂正数量合計", "Str_TotalTeiseiSuu", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 20
                                Obj_Items = New Object() {"金額合計", "Str_TotalGenka", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 21
                                Obj_Items = New Object() {"訂正金額合計", "Str_TotalTeiseiGenka", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 22
                                Obj_Items = New Object() {"売価金額合計", "Str_TotalBaika", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 23
                                Obj_Items = New Object() {"訂正売価金額合計", "Str_TotalTeiseiBaika", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 24
                                Obj_Items = New Object() {"受領年月日", "Date_JyuryouDay", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 25
                                Obj_Items = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 26
                                Obj_Items = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 27
                                Obj_Items = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 28
                                Obj_Items = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 29
                                Obj_Items = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 30
                                Obj_Items = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 31
                                Obj_Items = New Object() {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 32
                                Obj_Items = New Object() {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 33
                                Obj_Items = New Object() {"明細ID", "Int64_MeisaiID", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 34
                                ' Cases 34 and 35 read the same field,
                                ' StrPub_Field_Name_DataInputLastDay, which yields two columns
                                ' from one value.
                                Obj_Items = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 35
                                ' Differs from case 34 by showing the time in both patterns and by
                                ' passing False as the last element, where every other case passes
                                ' True.
                                Obj_Items = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                            Case Else
                                ' Exit Do runs before the ReDim, so no empty trailing entry is
                                ' added. To add a column, insert the next Case number ahead of
                                ' Case Else.
                                Exit Do
                        End Select

                        ' ReDim Preserve grows the array by one slot each pass while keeping
                        ' earlier entries, giving 36 reallocations for 36 columns.
                        ReDim Preserve Items(Int_Loop)
                        Items(Int_Loop) = New CYRIBEXOut_ItemName(Obj_Items)
                        ' An empty display name falls back to the output name.
                        If String.IsNullOrEmpty(Items(Int_Loop).DispName) = True Then Items(Int_Loop).DispName = Items(Int_Loop).OutName
                        Items(Int_Loop).ColNo = Int_No
                        ' Only cases 1 and 2 build a ValueInfo, so every other item keeps whatever
                        ' ValueInfo its constructor set.
                        If ValueInfo IsNot Nothing Then Items(Int_Loop).ValueInfo = ValueInfo
                        Int_No = Int_No + 1
                        Int_Loop = Int_Loop + 1
                    Loop
                End With

            Catch ex As Exception

            End Try
        End Sub


    End Class

    Partial Public Class CYRIBEXOut_Uriage_Header_Kashi_InfoInfo

        ''' <summary>
        ''' Declared only. This class has no constructor here that fills it, so it stays Nothing.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName

    End Class

End Class
