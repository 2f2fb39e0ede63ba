' Builds fixed column definitions for sales-detail turnaround data when each holder class is
' constructed: a search/display list of NSDSearch_ItemName rows and an output list of
' NSDOut_ItemName rows, plus a bulk-change holder that only declares its array. Both constructors
' follow the same pattern. An index walks a Select Case, each case builds a positional Object
' array for the item constructor, the target array grows by one with ReDim Preserve, and the first
' index without a case ends the loop. Exceptions are caught and dropped, so a failure leaves
' whatever rows were added before it.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic


Partial Public Class NSDSystemTable
    Implements IDisposable
    ''' <summary>
    ''' 詳細1項目定義
    ''' </summary>


    Partial Public Class NSDSearch_Uriage_Meisai_Turnaround_Info
        ''' <summary>
        ''' Fills Item with one NSDSearch_ItemName per case, in case order, so the array index
        ''' equals the case number.
        ''' </summary>
        Public Sub New()
            Dim objItemValue() As Object
            ' Every row gets the same style, Style_All, which is set once before the loop.
            Dim PI_DispListStyle As NSDSearch_ItemName.NSDDispListStyle
            Dim intI As Integer

            ' Any exception from an item constructor ends construction without being reported.
            ' Item then holds only the rows built before the failing one.
            Try

                intI = 0
                PI_DispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    ' Reset on each pass. Case Else leaves the loop before objItemValue is read,
                    ' so Nothing is never passed to the item constructor.
                    objItemValue = Nothing
                    Select Case intI
                        '--------------------------------------------------------------------
                        Case 0
                            ' The positional layout is caption, field name, the constant 100, two
                            ' empty strings, then the style. The order must match what the
                            ' NSDSearch_ItemName constructor reads, so a new row must copy it
                            ' exactly.
                            objItemValue = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", 100, "", "", PI_DispListStyle}
                        Case 1
                            objItemValue = New Object() {"行番号", "Str_GyouNo", 100, "", "", PI_DispListStyle}
                        Case 2
                            ' The caption here says ID, while the output list's row for the same
                            ' field Str_Goods_LinkNo is captioned without it and resolved through
                            ' a link instead.
                            objItemValue = New Object() {"商品№のID", "Str_Goods_LinkNo", 100, "", "", PI_DispListStyle}
                        Case 3
                            objItemValue = New Object() {"品名", "Str_HinName", 100, "", "", PI_DispListStyle}
                        Case 4
                            objItemValue = New Object() {"規格", "Str_Kikaku", 100, "", "", PI_DispListStyle}
                        Case 5
                            objItemValue = New Object() {"商品コード", "Str_GoodsCode", 100, "", "", PI_DispListStyle}
                        Case 6
                            objItemValue = New Object() {"色", "Str_Color", 100, "", "", PI_DispListStyle}
                        Case 7
                            objItemValue = New Object() {"入数", "Str_IriSuu", 100, "", "", PI_DispListStyle}
                        Case 8
                            objItemValue = New Object() {"サイズ", "Str_Size", 100, "", "", PI_DispListStyle}
                        Case 9
                            objItemValue = New Object() {"ケース", "Str_CaseSuu", 100, "", "", PI_DispListStyle}
                        Case 10
                            objItemValue = New Object() {"単位", "Str_Unit", 100, "", "", PI_DispListStyle}
                        Case 11
                            objItemValue = New Object() {"訂正後数量", "Str_TeiseiSuu", 100, "", "", PI_DispListStyle}
                        Case 12
                            objItemValue = New Object() {"数量", "Str_Suu", 100, "", "", PI_DispListStyle}
                        Case 13
                            objItemValue = New Object() {"引合", "Str_Hikiai", 100, "", "", PI_DispListStyle}
                        Case 14
                            objItemValue = New Object() {"区分", "Str_KBN", 100, "", "", PI_DispListStyle}
                        Case 15
                            objItemValue = New Object() {"原単価", "Str_GenkaTanka", 100, "", "", PI_DispListStyle}
                        Case 16
                            objItemValue = New Object() {"原価金額", "Str_GenkaKin", 100, "", "", PI_DispListStyle}
                        Case 17
                            objItemValue = New Object() {"訂正原価金額", "Str_TeiseiGenkaKin", 100, "", "", PI_DispListStyle}
                        Case 18
                            objItemValue = New Object() {"売単価", "Str_BaikaTanka", 100, "", "", PI_DispListStyle}
                        Case 19
                            objItemValue = New Object() {"売価金額", "Str_BaikaKin", 100, "", "", PI_DispListStyle}
                        Case 20
                            objItemValue = New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", 100, "", "", PI_DispListStyle}
                        Case 21
                            objItemValue = New Object() {"備考", "Str_Bikou", 100, "", "", PI_DispListStyle}
                        Case 22
                            ' The memo and update-date rows take their field names from shared
                            ' StrPub_ constants rather than literals. They therefore follow
                            ' whatever those constants hold.
                            objItemValue = New Object() {"メモ", StrPub_Field_Name_Memo, 100, "", "", PI_DispListStyle}
                        Case 23
                            objItemValue = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", PI_DispListStyle}

                        ' Reached first at intI = 24, so Item ends with 24 entries, indices 0 to
                        ' 23. To add a row, use the next consecutive case number. A gap would stop
                        ' the loop at the gap and silently drop every case after it.
                        Case Else
                            Exit Do
                    End Select
                    ' ReDim Preserve with upper bound intI grows the array by exactly one and
                    ' keeps earlier rows. For example, on pass 0 the length becomes 1, and on pass
                    ' 23 it becomes 24.
                    ReDim Preserve Item(intI)
                    '項目名
                    Item(intI) = New NSDSearch_ItemName(objItemValue)

                    ' The index advances only after a row is stored, so the next pass selects the
                    ' next case.
                    intI += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub
    End Class


    ''' <summary>
    ''' Out項目定義
    ''' </summary>


    Public Class NSDOut_Uriage_Meisai_Turnaround_InfoInfo
        ''' <summary>
        ''' Filled in case order. Because intNo rises in step with intI, each element's ColNo equals
        ''' its own index.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Same loop pattern as the search list, but this one builds 31 output columns and can
        ''' attach a value source to a column.
        ''' </summary>
        Public Sub New()
            Dim PI_ItemNameInfo As NSDOut_ItemNameInfo
            Dim intI As Integer
            ' intNo starts at 0 and is incremented once per stored row, alongside intI, so it
            ' always equals intI when ColNo is assigned.
            Dim intNo As Integer
            Dim objItemValue() As Object
            Dim objItemValueSrc As NSDOut_ItemName_ValueInfo
            Try
                intI = 0
                intNo = 0
                PI_ItemNameInfo = New NSDOut_ItemNameInfo
                Do
                    objItemValue = Nothing
                    ' Reset on every pass. Without this, the link value info built in case 2 would
                    ' still be set and would attach to every later column through the IsNot
                    ' Nothing check below.
                    objItemValueSrc = Nothing
                    Select Case intI
                        Case 0
                            ' The positional layout is caption, field name, -1, -1, an empty
                            ' string, run style Run_Normal, 0, an empty string, "@", and a
                            ' Boolean. All rows except the two update-date rows share it, and its
                            ' order must match what the NSDOut_ItemName constructor reads.
                            objItemValue = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 1
                            objItemValue = New Object() {"行番号", "Str_GyouNo", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}

                        ' This is the only row that carries a value source, and it is set only for
                        ' this case.
                        Case 2
                            objItemValue = New Object() {"商品№", "Str_Goods_LinkNo", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}

                            '値情報(リンクの商品情報の№を取得)
                            objItemValueSrc = New NSDOut_ItemName_ValueInfo
                            ' Value_GetLinkData with one entry naming Tbl_GoodsCommonInfo and
                            ' field Str_No. The column value is meant to come from the linked
                            ' goods record instead of the raw Str_Goods_LinkNo value.
                            With objItemValueSrc
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' The entry array is sized from ValueCount, so a count of 1 gives
                                ' the single slot at index 0. If ValueCount is changed, the
                                ' ValueEntry assignments must change with it.
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The first two constructor arguments are empty strings. Only the
                                ' table and field identify what is read.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry("", "", TableNo.Tbl_GoodsCommonInfo, "Str_No")
                                '同一グループのアイテムはエントリー順に値を差し替えていく
                                .Int_GroupNo = 1
                            End With
                        Case 3
                            objItemValue = New Object() {"品名", "Str_HinName", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 4
                            objItemValue = New Object() {"規格", "Str_Kikaku", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 5
                            objItemValue = New Object() {"商品コード", "Str_GoodsCode", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 6
                            objItemValue = New Object() {"色", "Str_Color", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 7
                            objItemValue = New Object() {"入数", "Str_IriSuu", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 8
                            objItemValue = New Object() {"サイズ", "Str_Size", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 9
                            objItemValue = New Object() {"ケース", "Str_CaseSuu", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 10
                            objItemValue = New Object() {"単位", "Str_Unit", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 11
                            objItemValue = New Object() {"訂正後数量", "Str_TeiseiSuu", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 12
                            objItemValue = New Object() {"数量", "Str_Suu", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 13
                            objItemValue = New Object() {"引合", "Str_Hikiai", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 14
                            objItemValue = New Object() {"区分", "Str_KBN", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 15
                            objItemValue = New Object() {"原単価", "Str_GenkaTanka", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 16
                            objItemValue = New Object() {"原価金額", "Str_GenkaKin", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 17
                            objItemValue = New Object() {"訂正原価金額", "Str_TeiseiGenkaKin", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 18
                            objItemValue = New Object() {"売単価", "Str_BaikaTanka", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 19
                            objItemValue = New Object() {"売価金額", "Str_BaikaKin", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 20
                            objItemValue = New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", -1, -1, "", _
                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                 True}
                        Case 21
                            objItemValue = New Object() {"備考", "Str_Bikou", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 22
                            ' Cases 22 to 27 are the six tax-amount columns, which exist only in
                            ' the output list. From here on the two lists' indices diverge: memo
                            ' is index 22 in the search list but 28 here, so code must not pair
                            ' them by position.
                            objItemValue = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 23
                            objItemValue = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 24
                            objItemValue = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 25
                            objItemValue = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 26
                            objItemValue = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", _
                                                 NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                   True}
                        Case 27
                            objItemValue = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", _
                                                 NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                   True}
                        Case 28
                            objItemValue = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "", "@", _
                                                  True}
                        Case 29
                            ' Unlike the text rows, this row passes "yyyy/MM/dd" and "yyyy/m/d"
                            ' where the others pass "" and "@". Its last argument is True.
                            objItemValue = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                 NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", _
                                                   True}
                        Case 30
                            ' This reads the same field as case 29 and differs only in carrying
                            ' time in both patterns and in its last argument being False. One
                            ' stored value thus yields two columns.
                            objItemValue = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", _
                                                  False}

                        ' Reached first at intI = 31, giving 31 columns, indices 0 to 30. As in
                        ' the search list, case numbers must stay consecutive, or rows after a gap
                        ' are never built.
                        Case Else
                            Exit Do
                    End Select
                    ' Grows Items by one per row while keeping the earlier rows, the same way as
                    ' in the search list.
                    ReDim Preserve Items(intI)
                    Items(intI) = New NSDOut_ItemName(objItemValue)
                    ' If the constructor leaves DispName empty, OutName is copied in, so every
                    ' column has a non-empty display name whenever OutName is set.
                    If String.IsNullOrEmpty(Items(intI).DispName) Then Items(intI).DispName = Items(intI).OutName
                    ' Stores the running column number. For example, the third row, case 2, gets
                    ' ColNo 2.
                    Items(intI).ColNo = intNo
                    ' Only the link row has a non-Nothing source here. Every other column keeps
                    ' whatever ValueInfo NSDOut_ItemName set for itself.
                    If objItemValueSrc IsNot Nothing Then Items(intI).ValueInfo = objItemValueSrc
                    intNo += 1

                    intI += 1
                Loop

                PI_ItemNameInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 一括変更項目定義
    ''' </summary>
    Partial Public Class NSDWrite_Uriage_Meisai_Turnaround_InfoInfo
        ''' <summary>
        ''' No constructor or initializer in this class assigns Items, so it stays Nothing until
        ''' other code assigns it. Any reader must check for Nothing before using its length.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

    End Class
End Class
