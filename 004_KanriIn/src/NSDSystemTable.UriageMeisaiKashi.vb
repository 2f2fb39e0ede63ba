' Builds the column descriptor arrays for the Uriage_Meisai_Kashi table: one set for search and
' one set for output, plus a holder for write descriptors. Each of the two constructors steps an
' integer index through a Select Case. Every case fills a parameter array, and that array is
' turned into a descriptor appended to an array grown one slot at a time. Building stops at the
' first index that has no case, so the case numbers must stay contiguous from 0. The search list
' and the output list take different field sets and different parameter layouts, so a field added
' to one is not picked up by the other. If an exception is raised while building, the constructor
' ends quietly and keeps only the entries built so far.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class NSDSystemTable
    Implements System.IDisposable
    Partial Public Class NSDSearch_Uriage_Meisai_Kashi_Info
        ''' <summary>
        ''' Fills Item with 19 search descriptors, for indices 0 to 18. Each Param array holds the
        ''' display name and the field name, then the same 100, two empty strings and the shared
        ''' list style. NSDSearch_ItemName receives these in that order.
        ''' </summary>
        Public Sub New()
            Try
                Dim Int_Index As Integer = 0

                ' Every search entry in this list gets Style_All, because this single value is
                ' reused for all 19 Param arrays.
                Dim Int_SearchList_Style As KanriIn.NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle = KanriIn.NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    ' Param is reset to Nothing on every pass, so an index can never reuse the
                    ' array built on the previous pass.
                    Dim Param() As Object = Nothing

                    ' The case number is also the entry's position in Item. Renumbering or
                    ' reordering cases changes the order in which the search fields appear.
                    Select Case Int_Index

                        Case 0

                            '伝票ID
                            Param = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", Int_SearchList_Style}

                        Case 1

                            '行番号
                            Param = New Object() {"行番号", "Str_GyouNo", 100, "", "", Int_SearchList_Style}

                        Case 2

                            '商品№のID
                            Param = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", Int_SearchList_Style}

                        Case 3

                            '品名
                            Param = New Object() {"品名", "Str_HinName", 100, "", "", Int_SearchList_Style}

                        Case 4

                            '共通コード
                            Param = New Object() {"共通コード", "Str_CommonCode", 100, "", "", Int_SearchList_Style}

                        Case 5

                            '内容
                            Param = New Object() {"内容", "Str_Contents", 100, "", "", Int_SearchList_Style}

                        Case 6

                            '訂正ケース数
                            Param = New Object() {"訂正ケース数", "Str_TeiseiCaseSuu", 100, "", "", Int_SearchList_Style}

                        Case 7

                            'ケース数
                            Param = New Object() {"ケース数", "Str_CaseSuu", 100, "", "", Int_SearchList_Style}

                        Case 8

                            '訂正ボール数
                            Param = New Object() {"訂正ボール数", "Str_TeiseiBallSuu", 100, "", "", Int_SearchList_Style}

                        Case 9

                            'ボール数
                            Param = New Object() {"ボール数", "Str_BallSuu", 100, "", "", Int_SearchList_Style}

                        Case 10

                            '訂正バラ総数
                            Param = New Object() {"訂正バラ総数", "Str_TeiseiBaraSuu", 100, "", "", Int_SearchList_Style}

                        Case 11

                            'バラ総数
                            Param = New Object() {"バラ総数", "Str_BaraSuu", 100, "", "", Int_SearchList_Style}

                        Case 12

                            '引合
                            Param = New Object() {"引合", "Str_Hikiai", 100, "", "", Int_SearchList_Style}

                        Case 13

                            '税別単価
                            Param = New Object() {"税別単価", "Str_NoTaxTanka", 100, "", "", Int_SearchList_Style}

                        Case 14

                            '訂正税別金額
                            Param = New Object() {"訂正税別金額", "Str_TeiseiNoTaxKin", 100, "", "", Int_SearchList_Style}

                        Case 15

                            '税別金額
                            Param = New Object() {"税別金額", "Str_NoTaxKin", 100, "", "", Int_SearchList_Style}

                        Case 16

                            '明細備考
                            Param = New Object() {"明細備考", "Str_Bikou", 100, "", "", Int_SearchList_Style}
                        ' Memo and last-update date take their field names from Mdl_Common rather
                        ' than literals, so they follow whatever common field names that module
                        ' defines.
                        Case 17

                            'メモ
                            Param = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, 100, "", "", Int_SearchList_Style}
                        Case 18

                            '更新日
                            Param = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", Int_SearchList_Style}

                        Case Else

                            ' Index 19 has no case, so the loop leaves before the ReDim and Item
                            ' keeps upper bound 18. A skipped case number would end the list early
                            ' at that gap.
                            Exit Do

                    End Select

                    ' ReDim Preserve keeps the earlier descriptors and sets the upper bound to the
                    ' current index. For example, at index 3 Item grows from 3 to 4 entries.
                    ReDim Preserve Item(Int_Index)

                    Item(Int_Index) = New KanriIn.NSDSystemTable.NSDSearch_ItemName(Param)

                    Int_Index += 1

                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Output-side column list for the same table, with a wider field set than the search side,
    ''' including dates, sale-price columns and tax amounts.
    ''' </summary>
    Public Class NSDOut_Uriage_Meisai_Kashi_InfoInfo
        ''' <summary>
        ''' After construction this holds 29 descriptors, and each descriptor's ColNo equals its
        ''' index.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        Public Sub New()
            Try
                Dim Int_Index As Integer = 0
                ' Column numbers come from their own counter, but it rises in step with Int_Index,
                ' so ColNo always equals the array position here.
                Dim Int_ColNo As Integer = 0
                Dim ets As New NSDOut_ItemNameInfo()
                Do
                    Dim Param() As Object = Nothing
                    ' Value is cleared each pass, and only case 2 sets it. Every other column gets
                    ' no value info from this loop.
                    Dim Value As KanriIn.NSDSystemTable.NSDOut_ItemName_ValueInfo = Nothing
                    Select Case Int_Index
                        ' Output Param layout is output name, field name, -1, -1, an empty string,
                        ' Run_Normal and 0, then two format strings and a Boolean. Text columns
                        ' pass an empty string and "@" as the formats.
                        Case 0

                            '伝票ID

                            Param = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1

                            '行番号

                            Param = New Object() {"行番号", "Str_GyouNo", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2

                            '商品№
                            Param = New Object() {"商品№", "Str_Goods_LinkNo", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The product number column gets value info of style
                            ' Value_GetLinkData. Its single entry names Tbl_GoodsCommonInfo and
                            ' its field Str_No, and it is tagged with group number 1.
                            Value = New KanriIn.NSDSystemTable.NSDOut_ItemName_ValueInfo
                            With Value
                                .ValueStyle = KanriIn.NSDSystemTable.NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' The entry array is sized from ValueCount: a count of 1 gives
                                ' upper bound 0, which matches the single assignment on the next
                                ' line.
                                ReDim .ValueEntry(.ValueCount - 1)
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", KanriIn.NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, "Str_No"})
                                .Int_GroupNo = 1
                            End With
                        ' Date columns pass "yyyy/MM/dd" and "yyyy/m/d" in place of the empty
                        ' string and "@" that text columns use.
                        Case 3

                            '卸最新在庫日付
                            Param = New Object() {"卸最新在庫日付", "Date_OrosiNewDay", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 4

                            '品名
                            Param = New Object() {"品名", "Str_HinName", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5

                            '共通コード
                            Param = New Object() {"共通コード", "Str_CommonCode", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6

                            '荷合入数内容
                            Param = New Object() {"荷合入数内容", "Str_Contents1", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7

                            '商品入数内容
                            Param = New Object() {"商品入数内容", "Str_Contents2", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8

                            '荷合梱包
                            Param = New Object() {"荷合梱包", "Str_NiawaseCaseSuu", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9

                            'ケース数
                            Param = New Object() {"ケース数", "Str_CaseSuu", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10

                            '荷合端数
                            Param = New Object() {"荷合端数", "Str_NiawaseBallSuu", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 11

                            'ボール数
                            Param = New Object() {"ボール数", "Str_BallSuu", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12

                            'バラ総数
                            Param = New Object() {"バラ総数", "Str_BaraSuu", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13

                            '引合
                            Param = New Object() {"引合", "Str_Hikiai", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14

                            '税別単価
                            Param = New Object() {"税別単価", "Str_NoTaxTanka", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 15

                            '税別金額
                            Param = New Object() {"税別金額", "Str_NoTaxKin", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 16

                            '売価単価
                            Param = New Object() {"売価単価", "Str_BaikaTanka", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 17

                            '正味金額
                            Param = New Object() {"正味金額", "Str_BaikaKin", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 18
                            '賞味期限
                            Param = New Object() {"賞味期限", "Date_SyoumiDay", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 19
                            '明細備考
                            Param = New Object() {"明細備考", "Str_Bikou", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 20

                            '原価又は訂正原価金額の外税額1
                            Param = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 21

                            '原価又は訂正原価金額の外税額2
                            Param = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 22

                            '原価又は訂正原価金額の外税額3
                            Param = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 23

                            '売価金額又は訂正売価金額の外税額1
                            Param = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 24

                            '売価金額又は訂正売価金額の外税額2
                            Param = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 25

                            '売価金額又は訂正売価金額の外税額3
                            Param = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 26

                            'メモ
                            Param = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 27

                            '更新日
                            Param = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        ' Index 28 reuses the same last-update field as index 27, but with a
                        ' date-and-time format pair. It is the only output entry whose final flag
                        ' is False.
                        Case 28

                            '更新日時
                            Param = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", KanriIn.NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' Index 29 has no case, so building stops with Items upper bound 28. A new
                        ' column must take the next case number or be inserted with the later
                        ' cases shifted up.
                        Case Else

                            Exit Do

                    End Select

                    ' Grows Items by one slot and keeps the descriptors already built, so the new
                    ' slot's index equals Int_Index.
                    ReDim Preserve Items(Int_Index)

                    Items(Int_Index) = New NSDOut_ItemName(Param)

                    ' When NSDOut_ItemName leaves DispName empty, the output name is copied in, so
                    ' every column ends up with a non-empty display name.
                    If String.IsNullOrEmpty(Items(Int_Index).DispName) Then
                        Items(Int_Index).DispName = Items(Int_Index).OutName
                    End If
                    ' ColNo is set after construction, so whatever column number the descriptor's
                    ' constructor chose is overwritten by the loop position.
                    Items(Int_Index).ColNo = Int_ColNo
                    ' ValueInfo is replaced only for columns that built a Value (here just the
                    ' product number column). The other columns keep what NSDOut_ItemName set up.
                    If Value IsNot Nothing Then
                        Items(Int_Index).ValueInfo = Value
                    End If
                    Int_ColNo += 1

                    Int_Index += 1

                Loop
                ets = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class

    Partial Public Class NSDWrite_Uriage_Meisai_Kashi_InfoInfo
        ''' <summary>
        ''' Holds the write descriptors. This part of the class declares only the array and has no
        ''' constructor, so it stays Nothing until it is assigned.
        ''' </summary>
        Public Items() As KanriIn.NSDSystemTable.NSDWrite_ItemName
    End Class
End Class
