' Builds the fixed column list for a type E sales header as an array of CYRIBEXOut_ItemName
' entries, filled once when the object is constructed. On each pass of a single loop, a Select
' Case picks a definition by index and wraps it in a new item. The item then gets a column number,
' and the two customer columns also get a rule that looks up the customer table. The loop stops at
' the first index that has no Case, so the order of the Case branches is the column order. When no
' step throws, Items ends with 34 entries, at indices 0 to 33.
Option Strict Off
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Public Class CYRIBEXSystemTable
    Implements IDisposable

    Partial Public Class CYRIBEXOut_Uriage_Header_TypeE_InfoInfo
        ''' <summary>
        ''' Runs the whole build during construction, so Items is ready as soon as the object exists
        ''' and no other call is needed first.
        ''' </summary>
        Sub New()
            Try
                Dim Int_Loop As Integer = 0
                ' Int_ColNo goes up in step with Int_Loop, so each item's ColNo equals its array
                ' index; for example, the 請求日 item at index 6 gets ColNo 6.
                Dim Int_ColNo As Integer = 0
                Dim TempItemInfo As New CYRIBEXOut_ItemNameInfo
                ' The loop has no fixed bound and ends only through Case Else. A new column is
                ' added by writing the next numbered Case, with no other change.
                Do
                    ' Temp and ValueTemp are declared inside the loop and start as Nothing on
                    ' every pass, so a lookup rule from case 1 or 2 never carries into the next
                    ' column.
                    Dim Temp As Object() = Nothing
                    Dim ValueTemp As CYRIBEXOut_ItemName_ValueInfo = Nothing
                    Select Case Int_Loop
                        Case 0
                            ' Every definition uses the same ten-slot layout: a Japanese heading,
                            ' the source field name, two -1 values, an empty string, the run
                            ' style, 0, then two format strings and a flag. Text columns use ""
                            ' and "@" for the two format slots.
                            Temp = New Object() {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 1
                            Temp = New Object() {"得意先№", "Str_CustomerLinkNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The customer number and customer name columns are filled by lookup
                            ' rather than directly. Each has one entry naming
                            ' TableNo.Tbl_CustomerCommonInfo and the field to read: Str_No here
                            ' and Str_RName in case 2, both in group 0.
                            ValueTemp = New CYRIBEXOut_ItemName_ValueInfo
                            With ValueTemp
                                .ValueStyle = CYRIBEX_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ReDim to ValueCount - 1 creates an array of exactly ValueCount
                                ' slots, which here is one slot at index 0.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New CYRIBEXOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                .Int_GroupNo = 0
                            End With
                        Case 2
                            Temp = New Object() {"得意先名", "Str_CustomerName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ValueTemp = New CYRIBEXOut_ItemName_ValueInfo
                            With ValueTemp
                                .ValueStyle = CYRIBEX_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New CYRIBEXOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With
                        Case 3
                            Temp = New Object() {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Temp = New Object() {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' Date columns replace the "" and "@" pair with two date patterns; the
                            ' same pair is used again for 請求日 and 更新日.
                            Temp = New Object() {"出荷日", "Date_Day01", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            Temp = New Object() {"請求日", "Date_SeikyuDay", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            Temp = New Object() {"得意先", "Str_TokuisakiName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            Temp = New Object() {"納品場所", "Str_NouhinArea", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Temp = New Object() {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Temp = New Object() {"取引先", "Str_TorihikisakiName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            Temp = New Object() {"請求月", "Str_SeikyuMonth", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            Temp = New Object() {"発注者", "Str_OderName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            Temp = New Object() {"発注№", "Str_OderNo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            Temp = New Object() {"納品区分", "Str_NouhinKbn", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            Temp = New Object() {"発注店コード", "Str_OderShopCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            Temp = New Object() {"発注店名", "Str_OderShopName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            Temp = New Object() {"CD(チェックデジット)", "Str_CD", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            Temp = New Object() {"摘要", "Str_Tekiyo", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            Temp = New Object() {"合計数量", "Str_TotalSuu", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 20
                            Temp = New Object() {"合計金額", "Str_TotalKin", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            Temp = New Object() {"受領確認コード", "Str_JuryoukakuninCode", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            Temp = New Object() {"受領確認者", "Str_JuryoukakuninName", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23
                            Temp = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            Temp = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25
                            Temp = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26
                            Temp = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            Temp = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 28
                            Temp = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 29
                            Temp = New Object() {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 30
                            ' Int_DenpyouWriteStyle and the Int64 detail ID in case 31 are numeric
                            ' fields, yet they still carry the "" and "@" format pair used by the
                            ' text columns.
                            Temp = New Object() {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 31
                            Temp = New Object() {"明細ID", "Int64_MeisaiID", -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 32
                            ' Cases 32 and 33 read the same field,
                            ' StrPub_Field_Name_DataInputLastDay, once as a date and once as a
                            ' date with time. Only case 33 has False in the last slot.
                            Temp = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 33
                            Temp = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", CYRIBEX_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' First reached at index 34, which ends the loop with Items holding
                        ' indices 0 to 33.
                        Case Else
                            Exit Do
                    End Select
                    ' ReDim Preserve grows Items by one slot per pass and keeps the earlier
                    ' entries. On the first pass it creates a one-slot array from Nothing.
                    ReDim Preserve Items(Int_Loop)
                    Items(Int_Loop) = New CYRIBEXOut_ItemName(Temp)
                    ' A blank display name falls back to OutName, so DispName is non-empty
                    ' whenever OutName is non-empty.
                    If String.IsNullOrEmpty(Items(Int_Loop).DispName) Then Items(Int_Loop).DispName = Items(Int_Loop).OutName
                    Items(Int_Loop).ColNo = Int_ColNo
                    ' Only the lookup columns (cases 1 and 2) get a ValueInfo here. Every other
                    ' column keeps the one New CYRIBEXOut_ItemName gave it.
                    If ValueTemp IsNot Nothing Then Items(Int_Loop).ValueInfo = ValueTemp
                    Int_ColNo += 1
                    ' Both counters must rise together; advancing only one would break the rule
                    ' that ColNo equals the array index.
                    Int_Loop += 1
                Loop
                TempItemInfo = Nothing


            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Indexed from 0 in column order, and the ColNo of each entry equals its index.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName
    End Class
    Partial Public Class CYRIBEXOut_Uriage_Header_Sport_InfoInfo
        ''' <summary>
        ''' Declares Items with the same element type as the type E list, but nothing in this class
        ''' body fills it.
        ''' </summary>
        Public Items() As CYRIBEXOut_ItemName
    End Class

End Class
