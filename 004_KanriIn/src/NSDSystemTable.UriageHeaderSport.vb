' Builds a fixed, ordered list of 33 output column definitions for the header of a sports-style
' slip, inside the constructor of a nested class of NSDSystemTable. Each pass of one loop creates
' an object array describing a column, turns it into an NSDOut_ItemName, and gives it the next
' column number. The customer number and customer name columns also get value info that reads them
' as link data from the customer common table. The turnaround class alongside it only declares the
' same kind of Items array. Any exception during building is swallowed, so Items can be left
' partly filled.
Imports KanriIn.Mdl_Common

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "様式ヘッダスポーツ情報明細の情報 クラス"

    Partial Public Class NSDOut_Uriage_Header_Sport_InfoInfo
        ''' <summary>
        ''' Filled by the constructor with entries at indexes 0 to 32, where each entry's ColNo
        ''' equals its index.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        Sub New()
            ' The Catch is empty, so a failure stops building without any notice. Items then keeps
            ' only the entries made before the failure, or stays Nothing if the first entry
            ' failed.
            Try 'ErrTrap

                Dim Info_Cnt As Integer = 0
                Dim Col_No As Integer = 0
                Dim ItemName_Info As New NSDOut_ItemNameInfo

                ' The upper bound must match the last Case. A new column needs both a new Case and
                ' a higher bound, or the new Case is never reached.
                For Info_Cnt = 0 To 32
                    ' Both variables are declared inside the loop and start as Nothing on each
                    ' pass, so value info set for one column cannot carry over to the next.
                    Dim Item_Obj() As Object = Nothing
                    Dim Item_Value As NSDOut_ItemName_ValueInfo = Nothing

                    Select Case Info_Cnt
                        Case 0
                            ' Every entry passes the same positional layout to NSDOut_ItemName:
                            ' display name, field name, two -1 values, an empty string, a run
                            ' style, 0, two format strings and a boolean flag.
                            Item_Obj = {"自社伝票№", "Str_JisyaDenpyouNo", _
                                        -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 1
                            Item_Obj = {"得意先№", "Str_CustomerLinkNo", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                            ' The customer number is given as link data. Its single entry names
                            ' the Str_No field of Tbl_CustomerCommonInfo in group 0.
                            Item_Value = New NSDOut_ItemName_ValueInfo
                            With Item_Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' Sizing to ValueCount - 1 makes the array length equal
                                ' ValueCount. A count of 1 gives only index 0, which the next line
                                ' fills.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                .Int_GroupNo = 0
                            End With

                        Case 2
                            Item_Obj = {"得意先名", "Str_CustomerName", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                            Item_Value = New NSDOut_ItemName_ValueInfo
                            With Item_Value
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' Same link setup as the customer number, but it reads the
                                ' Str_RName field of the same table.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry({"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With

                        Case 3
                            Item_Obj = {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            Item_Obj = {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}


                        Case 5
                            ' Date columns pass a pair of date format strings, where text columns
                            ' pass "" and "@".
                            Item_Obj = {"年月日", "Date_Day01", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 6
                            Item_Obj = {"請求日", "Date_SeikyuDay", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 7
                            Item_Obj = {"お得意先", "Str_TokuisakiName", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 8
                            Item_Obj = {"a欄のタイトル", "Str_Title_Field_A", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 9
                            Item_Obj = {"a欄の内容", "Str_Contens_Field_A", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 10
                            Item_Obj = {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 11
                            Item_Obj = {"取引先", "Str_TorihikisakiName", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 12
                            Item_Obj = {"送り先・備考", "Str_OkuriBikou", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 13
                            Item_Obj = {"運送方法", "Str_UnsouHouhou", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 14
                            Item_Obj = {"d欄", "Str_Field_d", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 15
                            Item_Obj = {"諸掛", "Str_Syogakari", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 16
                            Item_Obj = {"個数", "Str_TotalSuu", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 17
                            Item_Obj = {"運賃", "Str_Untin", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 18
                            Item_Obj = {"運賃区分", "Str_UntinKbn", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 19
                            Item_Obj = {"品代合計", "Str_TotalKin", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 20
                            Item_Obj = {"消費税等", "Str_TotalTax", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 21
                            Item_Obj = {"総合計", "Str_Total", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 22
                            Item_Obj = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 23
                            Item_Obj = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 24
                            Item_Obj = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 25
                            Item_Obj = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 26
                            Item_Obj = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 27
                            Item_Obj = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 28
                            Item_Obj = {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 29
                            ' This integer field and the Int64 ID below still use the same text
                            ' formatting pair as the string columns.
                            Item_Obj = {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 30
                            Item_Obj = {"明細ID", "Int64_MeisaiID", -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 31
                            ' Cases 31 and 32 bind to the same shared field name from Mdl_Common.
                            ' Case 31 shows only the date.
                            Item_Obj = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 32
                            ' Same field as case 31, but formatted with the time. It is the only
                            ' entry whose final flag is False.
                            Item_Obj = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else
                            ' Not reached while the loop bound is 32. If the bound is raised
                            ' without adding a Case, this ends building before an entry with no
                            ' definition is stored.
                            Exit For
                    End Select

                    ' Grows the array by one on each pass and keeps the earlier entries, so after
                    ' pass n its length is n + 1.
                    ReDim Preserve Items(Info_Cnt)
                    Items(Info_Cnt) = New NSDOut_ItemName(Item_Obj)

                    ' An empty display name falls back to the output name, so every column gets a
                    ' non-empty caption as long as OutName is set.
                    If String.IsNullOrEmpty(Items(Info_Cnt).DispName) Then
                        Items(Info_Cnt).DispName = Items(Info_Cnt).OutName
                    End If

                    ' Col_No starts at 0 and goes up once for each stored entry, so it always
                    ' equals Info_Cnt. For example, the customer name at index 2 gets ColNo 2.
                    Items(Info_Cnt).ColNo = Col_No
                    ' Only cases 1 and 2 create value info. Every other entry keeps whatever
                    ' ValueInfo the NSDOut_ItemName constructor left.
                    If Item_Value IsNot Nothing Then
                        Items(Info_Cnt).ValueInfo = Item_Value
                    End If

                    Col_No += 1
                Next

                ItemName_Info = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

#End Region

#Region "様式ヘッダ返し情報明細の情報 クラス"

    Partial Public Class NSDOut_Uriage_Header_Turnaround_InfoInfo
        ''' <summary>
        ''' This block only declares the array. It holds Nothing until it is assigned, unlike the
        ''' sports class, which fills its array in its constructor.
        ''' </summary>
        Public Items() As NSDOut_ItemName


    End Class

#End Region

End Class
