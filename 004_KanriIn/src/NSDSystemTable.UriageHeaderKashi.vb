' Defines, inside the partial NSDSystemTable, the list of columns for a header output. The
' constructor of NSDOut_Uriage_Header_Kashi_InfoInfo steps a counter through a Select Case. It
' turns each case's object array into an NSDOut_ItemName and appends it to Items with a sequential
' column number. Two entries also receive value info that reads linked data from the customer
' common table. The order of the cases fixes the order of the columns, and the loop ends at the
' first counter value that has no case. NSDOut_Uriage_Header_Gyousai_InfoInfo declares only an
' Items array and fills nothing.
Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "出力帳票名称一覧"
    Partial Public Class NSDOut_Uriage_Header_Kashi_InfoInfo
        ''' <summary>
        ''' Filled by the constructor with one entry per case, and each entry's index equals its
        ''' case number. A run that reaches Case Else leaves 50 entries, indexes 0 to 49.
        ''' </summary>
        Public Items() As NSDOut_ItemName                                           '表示名称及び出力対象設定

        ''' <summary>
        ''' 初期化
        ''' </summary>
        Public Sub New()
            ' Both holders are rebuilt on every pass of the loop below, from the case that matches
            ' the current counter.
            Dim Obj_Item() As Object
            Dim Obj_ValueInfo As NSDOut_ItemName_ValueInfo
            Try
                Dim Int_Count As Integer = 0
                Dim Int_ColNo As Integer = 0
                Dim InfoItem As New NSDOut_ItemNameInfo
                ' The loop has no condition of its own and stops only through Exit While in Case
                ' Else. To add a column, add a Case with the next number. A gap in the numbering
                ' would end the loop at the gap and drop every later case.
                While True
                    ' Reset on each pass so that a ValueInfo built for one case is never attached
                    ' to a later one. Only cases 1 and 2 set it.
                    Obj_Item = Nothing
                    Obj_ValueInfo = Nothing
                    Select Case Int_Count
                        Case 0
                            ' Each array goes straight to the NSDOut_ItemName constructor. In this
                            ' list the first element is a label and the second a field name. Text
                            ' columns pass "" and "@" in the eighth and ninth positions, and date
                            ' columns pass a pair of date patterns there instead.
                            Obj_Item = New Object() {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            Obj_Item = New Object() {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Case 1 and case 2 both read through Value_GetLinkData from
                            ' TableNo.Tbl_CustomerCommonInfo. This case takes Str_No and case 2
                            ' takes Str_RName, and both use group 0.
                            Obj_ValueInfo = New NSDOut_ItemName_ValueInfo
                            With Obj_ValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ReDim with ValueCount - 1 gives exactly ValueCount slots, here
                                ' one, so index 0 is the only entry to fill.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                .Int_GroupNo = 0
                            End With
                        Case 2
                            ' The label 得意先名 appears twice. This entry uses Str_CustomerName with
                            ' a linked lookup, while case 8 uses Str_TokuisakiName with no value
                            ' info.
                            Obj_Item = New Object() {"得意先名", "Str_CustomerName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Obj_ValueInfo = New NSDOut_ItemName_ValueInfo
                            With Obj_ValueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                .Int_GroupNo = 0
                            End With
                        Case 3
                            Obj_Item = New Object() {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            Obj_Item = New Object() {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            ' Date columns carry two patterns. With "yyyy/MM/dd" the month and day
                            ' are zero-padded to two digits, and "yyyy/m/d" is the form passed in
                            ' the slot where text columns pass "@".
                            Obj_Item = New Object() {"仕入年月日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            Obj_Item = New Object() {"卸年月日", "Date_Day02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            Obj_Item = New Object() {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 8
                            Obj_Item = New Object() {"得意先名", "Str_TokuisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            Obj_Item = New Object() {"請求先", "Str_1Code", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            Obj_Item = New Object() {"三次店", "Str_3Code", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11
                            Obj_Item = New Object() {"お届先", "Str_OtodokeCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            Obj_Item = New Object() {"チェーン店", "Str_ChainCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            Obj_Item = New Object() {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            Obj_Item = New Object() {"取引先名", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15
                            Obj_Item = New Object() {"メーカーコード", "Str_MakerCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 16
                            Obj_Item = New Object() {"仕入先伝票№", "Str_ShiireDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17
                            Obj_Item = New Object() {"卸伝票№", "Str_OroshiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            Obj_Item = New Object() {"取引区分", "Str_TorihikiKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 19
                            Obj_Item = New Object() {"専用伝票日付", "Date_SenyouDenpyoDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 20
                            Obj_Item = New Object() {"専用伝票№", "Str_SenyouDenpyoNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21
                            Obj_Item = New Object() {"定番・特売区分", "Str_TeibanTokubaiKbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22
                            Obj_Item = New Object() {"メーカー【仕入先】訂正元伝票日", "Date_MakerTeiseiDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 23
                            Obj_Item = New Object() {"メーカー【仕入先】訂正元伝票№", "Str_MakerTeiseiDNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24
                            Obj_Item = New Object() {"卸【得意先】訂正元伝票日", "Date_OroshiTeiseiDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 25
                            Obj_Item = New Object() {"卸【得意先】訂正元伝票№", "Str_OroshiTeiseiDNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26
                            Obj_Item = New Object() {"摘要1", "Str_Tekiyou1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27
                            Obj_Item = New Object() {"摘要2", "Str_Tekiyou2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 28
                            Obj_Item = New Object() {"荷合包装合計数", "Str_TotalNiawaseCaseSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 29
                            Obj_Item = New Object() {"ケース数合計", "Str_TotalCaseSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 30
                            Obj_Item = New Object() {"荷合端数合計", "Str_TotalNiawaseBallSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 31
                            Obj_Item = New Object() {"ボール数合計", "Str_TotalBallSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 32
                            Obj_Item = New Object() {"バラ総数合計", "Str_TotalBaraSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 33
                            Obj_Item = New Object() {"税別金額合計", "Str_TotalKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 34
                            Obj_Item = New Object() {"訂正税別金額合計", "Str_TotalTeiseiKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 35
                            Obj_Item = New Object() {"正味金額合計", "Str_TotalBakiaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 36
                            Obj_Item = New Object() {"消費税額合計", "Str_TotalBakiaTax", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 37
                            Obj_Item = New Object() {"訂正正味金額合計", "Str_TotalTeiseiBakiaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 38
                            Obj_Item = New Object() {"訂正消費税額合計", "Str_TotalTeiseiBakiaTax", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 39
                            Obj_Item = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 40
                            Obj_Item = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 41
                            Obj_Item = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 42
                            Obj_Item = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 43
                            Obj_Item = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 44
                            Obj_Item = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 45
                            Obj_Item = New Object() {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 46
                            Obj_Item = New Object() {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 47
                            Obj_Item = New Object() {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 48
                            ' Cases 48 and 49 both point at StrPub_Field_Name_DataInputLastDay, so
                            ' one field produces two columns. This one is date only, and case 49
                            ' adds the time.
                            Obj_Item = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 49
                            ' Pairs "yyyy/MM/dd HH:mm:ss" with "yyyy/m/d h:mm:ss". This is the
                            ' only entry in the list whose last element is False rather than True.
                            Obj_Item = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Reached when Int_Count is 50. The exit comes before the ReDim below,
                            ' so no empty trailing entry is appended.
                            Exit While
                    End Select

                    ' ReDim Preserve grows Items by one slot on each pass and keeps the entries
                    ' already built. On the first pass Items is Nothing, and the statement creates
                    ' a one-slot array. Each later pass copies the whole array again.
                    ReDim Preserve Items(Int_Count)
                    Items(Int_Count) = New NSDOut_ItemName(Obj_Item)
                    ' An entry with an empty DispName falls back to its OutName, so no entry is
                    ' left with an empty display name.
                    If String.IsNullOrEmpty(Items(Int_Count).DispName) Then
                        Items(Int_Count).DispName = Items(Int_Count).OutName
                    End If
                    ' Int_ColNo and Int_Count both start at 0 and both rise by one per pass, so
                    ' ColNo always equals the array index. For example, case 5 lands at Items(5)
                    ' with ColNo 5. Reordering cases therefore renumbers columns.
                    Items(Int_Count).ColNo = Int_ColNo
                    ' Only cases 1 and 2 reach this assignment. Every other entry keeps whatever
                    ' ValueInfo NSDOut_ItemName gave it on construction.
                    If Obj_ValueInfo IsNot Nothing Then
                        Items(Int_Count).ValueInfo = Obj_ValueInfo
                    End If
                    Int_ColNo = Int_ColNo + 1
                    Int_Count = Int_Count + 1
                End While
                InfoItem = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    Partial Public Class NSDOut_Uriage_Header_Gyousai_InfoInfo
        ''' <summary>
        ''' Declared with no initializer and no constructor in this class, so Items is Nothing until
        ''' some caller assigns it.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class
#End Region

End Class
