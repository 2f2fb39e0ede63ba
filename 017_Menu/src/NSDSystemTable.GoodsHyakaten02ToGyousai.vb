' Builds fixed row tables held in nested classes: write tables of NSDWrite_ItemName edit rows,
' search tables of NSDSearch_ItemName rows with an enum naming their positions, and output tables
' of NSDOut_ItemName rows. Every constructor runs the same loop. A counter picks a Select Case
' branch that fills an Object array, ReDim Preserve grows the table by one slot, and the row
' type's constructor reads that array. Case Else ends the loop. Output constructors also number
' columns, fill empty display names, and attach value info from one NSDOut_ItemNameInfo that each
' creates for its own use.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports DAO = Microsoft.Office.Interop.Access.Dao

Partial Public Class NSDSystemTable
    Implements IDisposable
    '--------------------------------------------
    '   商品画帳納品書2情報テーブル
    '--------------------------------------------
    Partial Public Class NSDWrite_GoodsHyakaten02InfoInfo
        ''' <summary>
        ''' Row i comes from Case i, so Items(5) is the Txt_MeisaiBikou row. The array is Nothing
        ''' until the first ReDim Preserve in the constructor runs.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Builds twelve edit rows. Each row is an Object array handed to NSDWrite_ItemName,
        ''' so its element order must follow what that constructor reads. Neither the element count
        ''' nor the element types are checked when compiling.
        ''' </summary>
        Sub New()
            ' Any exception from an NSDWrite_ItemName constructor is caught and discarded.
            ' Construction still returns, and Items keeps whatever rows were built up to that
            ' point.
            Try
                Dim i As Integer = 0
                ' Case Else is the only way out of this loop, reached when i passes the last Case;
                ' here i = 12 leaves it.
                Do
                    ' A VB local declared in a loop without an initializer keeps its previous
                    ' value. Every Case assigns this array before use and Case Else exits first,
                    ' so no row is built from the previous pass's array.
                    Dim CYRIBEXWrite_ItemNameInit() As Object
                    Select Case i
                        Case 0
                            ' Only the second element differs between rows. The other six values,
                            ' 100, 0, STYLE_NotChange, False, -1 and -1, are the same in every row
                            ' of this table, so changing one field's settings means editing only
                            ' that field's row.
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_No, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 1
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_HinName, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 2
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_SCode, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Unit, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4
                            ' A row's position in Items is its Case number, so inserting a Case
                            ' above this one would move Txt_Check to a higher index.
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Check, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_MeisaiBikou, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 6
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Bikou, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 7
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_DGetCode, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_Memo, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 9
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_UseKind, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_LinkDataParentID, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 11
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsHyakaten02Info_TextIndex.Txt_DataInputLastDay, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' Reached at i = 12, before any ReDim, so no empty slot is added after the
                        ' last row.
                        Case Else
                            Exit Do
                    End Select

                    ' ReDim Preserve sets the upper bound to i, growing the array one slot per
                    ' pass while keeping earlier rows. It runs before the constructor, so if that
                    ' constructor throws, slot i already exists and is left as Nothing.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDWrite_ItemName(CYRIBEXWrite_ItemNameInit)
                    i = i + 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class


    '------------------------------------------------------------
    '   商品加硬情報テーブル
    '------------------------------------------------------------
    Public Class CYRIBEXSearch_GoodsKaguInfo
        ''' <summary>
        ''' Search rows in Case order. NSD_SearchIndexNo names their positions, and Item stays
        ''' Nothing if the first row fails.
        ''' </summary>
        Public Item() As CYRIBEXSystemTable.NSDSearch_ItemName = Nothing


        ''' <summary>
        ''' Builds four search rows. Adding, removing or reordering a Case shifts every later
        ''' position, and NSD_SearchIndexNo must be changed to match.
        ''' </summary>
        Sub New()
            ' A failing NSDSearch_ItemName constructor ends the build without an error reaching
            ' the caller, as in the write tables.
            Try
                Dim i As Integer = 0
                ' Read once and placed as the last element of every row, so all four rows get
                ' Style_All.
                Dim StyleALL As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim CYRIBEXSearch_ItemNameInfoInit() As Object
                    Select Case i
                        Case 0
                            ' Row layout: caption, field name, 100, two empty strings, list style.
                            ' This row takes its field name from Mdl_Common.StrPub_Field_Name_No,
                            ' while the other rows spell theirs as string literals.
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", StyleALL}

                        Case 1
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"品名", "Str_HinName", 100, "", "", StyleALL}

                        Case 2
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"規格", "Str_Kikaku", 100, "", "", StyleALL}

                        Case 3
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"データ取込コード", "Str_DGetCode", 100, "", "", StyleALL}
                        ' i = 4 ends the loop, giving four rows with upper bound 3, the value of
                        ' Index_DGetCode.
                        Case Else
                            Exit Do
                    End Select

                    ' The slot is added before the row is constructed. If the constructor throws,
                    ' Item keeps this slot as Nothing and the Catch ends the loop.
                    ReDim Preserve Item(i)
                    Item(i) = New NSDSearch_ItemName(CYRIBEXSearch_ItemNameInfoInit)
                    i = i + 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

        '定数：ヘッダ情報関連インデックス設定
        Enum NSD_SearchIndexNo
            ''' <summary>
            ''' Only this member has an explicit value; the rest follow as 1, 2 and 3. Each member
            ''' therefore equals the Case number of its row, for example Index_Kikaku = 2 selects
            ''' the Str_Kikaku row.
            ''' </summary>
            Index_No = 0
            Index_HinName
            Index_Kikaku
            Index_DGetCode
        End Enum
    End Class

    '------------------------------------------------------------
    '   商品加硬情報出力情報テーブル
    '------------------------------------------------------------
    Public Class CYRIBEXOut_GoodsKaguInfoInfo
        ''' <summary>
        ''' Output rows in Case order, each given a ColNo equal to its position in this array.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        Sub New()
            Try
                Dim i As Integer = 0
                ' Counts columns alongside i. Both start at 0 and rise once per pass, so the
                ' UseKind row at Case 8 gets ColNo 8.
                Dim ColNo As Integer = 0
                ' Created once and shared by every pass, although only the UseKind row asks it for
                ' value info.
                Dim OutPutInfo As New NSDOut_ItemNameInfo()
                Do
                    Dim CYRIBEXOutItemNameInit() As Object
                    ' The = Nothing initializer resets this on every pass. Without it, the value
                    ' info set by the UseKind row would still be present on each later pass and
                    ' would be attached to those rows too.
                    Dim OutItemNameValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case i
                        Case 0
                            ' Ten elements per row: caption, field name, -1, -1, an empty string,
                            ' run style, 0, a format string, "@" and a flag. Across rows only the
                            ' caption and field name change, plus the two format strings and the
                            ' flag in the date rows.
                            CYRIBEXOutItemNameInit = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            CYRIBEXOutItemNameInit = New Object() {"品名", "Str_HinName", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2
                            CYRIBEXOutItemNameInit = New Object() {"規格", "Str_Kikaku", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 3
                            CYRIBEXOutItemNameInit = New Object() {"引合", "Str_Reference", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4
                            CYRIBEXOutItemNameInit = New Object() {"明細備考", "Str_MeisaiBikou", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 5
                            CYRIBEXOutItemNameInit = New Object() {"備考", "Str_Bikou", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            CYRIBEXOutItemNameInit = New Object() {"データ取込コード", "Str_DGetCode", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            CYRIBEXOutItemNameInit = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 8
                            CYRIBEXOutItemNameInit = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The only row that gets value info. It comes from OutPutInfo and is
                            ' attached after the row is constructed, in the If block below.
                            OutItemNameValueInfo = OutPutInfo.GetItemNameValueInfo_UseInfo
                        Case 9
                            ' The field name is a literal string here, unlike the Memo and UseKind
                            ' rows, which use Mdl_Common constants.
                            CYRIBEXOutItemNameInit = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", _
                                  NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 10
                            ' This row and the next read the same DataInputLastDay field. They
                            ' differ in the two format strings (date only here, date with time
                            ' next) and in the final flag, which is True here and False there.
                            CYRIBEXOutItemNameInit = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 11
                            CYRIBEXOutItemNameInit = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                       NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' i = 12 ends the loop, giving twelve rows with ColNo 0 to 11.
                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Items(i)
                    ' The ten-element array is read by CYRIBEX_OutItemName in its own order. Keep
                    ' every row the same length and layout.
                    Items(i) = New NSDOut_ItemName(CYRIBEXOutItemNameInit)
                    ' When the constructor leaves DispName empty or Nothing, OutName is copied in,
                    ' so every row ends with a display name.
                    If String.IsNullOrEmpty(Items(i).DispName) = True Then Items(i).DispName = Items(i).OutName
                    Items(i).ColNo = ColNo
                    ' Rows without their own value info keep whatever NSDOut_ItemName set up.
                    If OutItemNameValueInfo IsNot Nothing Then
                        ' Assigned after construction, so it replaces any ValueInfo the
                        ' NSDOut_ItemName constructor set for this row.
                        Items(i).ValueInfo = OutItemNameValueInfo
                    End If

                    ColNo = ColNo + 1
                    i = i + 1
                Loop
                ' Drops the reference once all rows exist. If a row constructor threw, control
                ' jumps to the Catch and this line is skipped.
                OutPutInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class


    '--------------------------------------------
    '   商品書換2情報テーブル
    '--------------------------------------------
    Public Class CYRIBEXWrite_GoodsKaguInfoInfo
        ''' <summary>
        ''' Eleven rows, upper bound 10, in Case order. The fields and their order match the first
        ''' ten rows of CYRIBEXOut_GoodsKaguInfoInfo, with one DataInputLastDay row where that
        ''' output table has two.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Uses the same loop as the other write tables. An exception from NSDWrite_ItemName is
        ''' swallowed and leaves Items partly filled.
        ''' </summary>
        Sub New()
            Try
                Dim i As Integer = 0
                Do
                    Dim CYRIBEXWrite_ItemNameInit() As Object
                    Select Case i
                        Case 0
                            ' All rows use the NSD_GoodsKaguInfo_TextIndex set. A member from
                            ' another table's set would still compile here, because the array
                            ' holds Object.
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_No, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 1
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_HinName, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 2
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_Kikaku, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_Reference, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_MeisaiBikou, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_Bikou, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 6
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_DGetCode, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_Memo, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 8
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_UseKind, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_LinkDataParentID, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 10
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKaguInfo_TextIndex.Txt_DataInputLastDay, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Reached at i = 11, after the Txt_DataInputLastDay row.
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Items to upper bound i before the row is built, keeping the rows
                    ' already made.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDWrite_ItemName(CYRIBEXWrite_ItemNameInit)
                    i = i + 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class

    '------------------------------------------------------------
    '   商品加硬情報テーブル
    '------------------------------------------------------------
    Public Class CYRIBEXSearch_GoodsKashiInfo
        ''' <summary>
        ''' Six rows, Item(0) to Item(5), one for each NSD_SearchIndexNo member in the same order.
        ''' </summary>
        Public Item() As CYRIBEXSystemTable.NSDSearch_ItemName = Nothing


        ''' <summary>
        ''' Builds six search rows. Positions 0 to 5 are named by NSD_SearchIndexNo below, so
        ''' any change to the Case order must be repeated there.
        ''' </summary>
        Sub New()
            Try
                Dim i As Integer = 0
                ' Shared by all six rows as their last element.
                Dim StyleALL As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim CYRIBEXSearch_ItemNameInfoInit() As Object
                    Select Case i
                        Case 0
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", StyleALL}

                        Case 1
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"品名", "Str_HinName", 100, "", "", StyleALL}

                        Case 2
                            ' Str_CommonCode, Str_Content1 and Str_Content2 take the place of the
                            ' Kagu search table's Str_Kikaku row. Index_No and Index_HinName keep
                            ' positions 0 and 1 in both tables, but later members differ between
                            ' the two enums.
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"共通コード", "Str_CommonCode", 100, "", "", StyleALL}

                        Case 3
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"ボール内容", "Str_Content1", 100, "", "", StyleALL}
                        Case 4
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"ケース内容", "Str_Content2", 100, "", "", StyleALL}
                        Case 5
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"データ取込コード", "Str_DGetCode", 100, "", "", StyleALL}
                        ' i = 6 ends the loop without adding a slot.
                        Case Else
                            Exit Do
                    End Select

                    ' The slot exists before the constructor runs, so a throw here leaves Item(i)
                    ' as Nothing.
                    ReDim Preserve Item(i)
                    Item(i) = New NSDSearch_ItemName(CYRIBEXSearch_ItemNameInfoInit)
                    i = i + 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

        '定数：ヘッダ情報関連インデックス設定
        Enum NSD_SearchIndexNo
            ''' <summary>
            ''' Later members count up from this 0, giving Index_Content1 = 3 for the Case 3 row.
            ''' </summary>
            Index_No = 0
            Index_HinName
            Index_CommonCode
            Index_Content1
            Index_Content2
            ''' <summary>
            ''' Index_DGetCode is 5 here, but 3 in CYRIBEXSearch_GoodsKaguInfo and 2 in
            ''' CYRIBEXSearch_GoodsGyousaiInfo. Each enum matches only its own table's Item array.
            ''' </summary>
            Index_DGetCode
        End Enum
    End Class


    '------------------------------------------------------------
    '   商品加硬情報出力情報テーブル
    '------------------------------------------------------------
    Public Class CYRIBEXOut_GoodsKashiInfoInfo
        ''' <summary>
        ''' Fourteen output rows, ColNo 0 to 13, in Case order.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        Sub New()
            Try
                Dim i As Integer = 0
                Dim ColNo As Integer = 0
                ' Shared across passes and asked for value info only by the Case 10 row.
                Dim OutPutInfo As New NSDOut_ItemNameInfo()
                Do
                    Dim CYRIBEXOutItemNameInit() As Object
                    ' The "= Nothing" initializer must stay for the same reason as in
                    ' CYRIBEXOut_GoodsKaguInfoInfo: without it the value info would carry over to
                    ' every later row.
                    Dim OutItemNameValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case i
                        Case 0
                            CYRIBEXOutItemNameInit = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            CYRIBEXOutItemNameInit = New Object() {"品名", "Str_HinName", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2
                            CYRIBEXOutItemNameInit = New Object() {"共通コード", "Str_CommonCode", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 3
                            CYRIBEXOutItemNameInit = New Object() {"ボール内容", "Str_Content1", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            CYRIBEXOutItemNameInit = New Object() {"ケース内容", "Str_Content2", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 5
                            CYRIBEXOutItemNameInit = New Object() {"引合", "Str_Reference", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 6
                            CYRIBEXOutItemNameInit = New Object() {"明細備考", "Str_MeisaiBikou", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 7
                            CYRIBEXOutItemNameInit = New Object() {"備考", "Str_Bikou", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            CYRIBEXOutItemNameInit = New Object() {"データ取込コード", "Str_DGetCode", -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            CYRIBEXOutItemNameInit = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 10
                            CYRIBEXOutItemNameInit = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' UseKind is Case 10 here but Case 8 in the Kagu output table. The
                            ' Str_CommonCode, Str_Content1 and Str_Content2 rows replace the
                            ' single Str_Kikaku row there, which shifts every later row by two.
                            OutItemNameValueInfo = OutPutInfo.GetItemNameValueInfo_UseInfo

                        Case 11
                            CYRIBEXOutItemNameInit = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", _
                               NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        ' Same pair as in the Kagu output table: two rows on the DataInputLastDay
                        ' field, differing in the format strings and the final flag.
                        Case 12
                            CYRIBEXOutItemNameInit = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                                                               NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 13
                            CYRIBEXOutItemNameInit = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", _
                                        NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}


                        ' i = 14 ends the loop before another slot is added.
                        Case Else
                            Exit Do
                    End Select

                    ReDim Preserve Items(i)
                    Items(i) = New NSDOut_ItemName(CYRIBEXOutItemNameInit)
                    ' An empty or Nothing DispName falls back to OutName.
                    If String.IsNullOrEmpty(Items(i).DispName) = True Then Items(i).DispName = Items(i).OutName
                    ' ColNo equals i, for example the Memo row at Case 9 gets ColNo 9.
                    Items(i).ColNo = ColNo
                    If OutItemNameValueInfo IsNot Nothing Then
                        Items(i).ValueInfo = OutItemNameValueInfo
                    End If

                    ' Both counters advance together, which keeps ColNo equal to the row's index.
                    ColNo = ColNo + 1
                    i = i + 1
                Loop
                ' Not reached if a row constructor threw, because the Catch takes over first.
                OutPutInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class


    '--------------------------------------------
    '   商品書換2情報テーブル
    '--------------------------------------------
    Public Class CYRIBEXWrite_GoodsKashiInfoInfo
        ''' <summary>
        ''' The fields and their order match CYRIBEXOut_GoodsKashiInfoInfo, except that
        ''' DataInputLastDay appears once instead of twice.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Builds thirteen edit rows, upper bound 12, from the NSD_GoodsKashiInfo_TextIndex
        ''' set.
        ''' </summary>
        Sub New()
            ' An exception from any row constructor stops the loop; the rows built before it stay
            ' in Items.
            Try
                Dim i As Integer = 0
                Do
                    Dim CYRIBEXWrite_ItemNameInit() As Object
                    Select Case i
                        Case 0
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_No, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 1
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_HinName, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 2
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_CommonCode, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_Content1, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_Content2, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_Reference, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 6
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_MeisaiBikou, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 7
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_Bikou, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 8
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_DGetCode, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_Memo, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Txt_UseKind sits at position 10, the same position the UseKind row has
                        ' in the Kashi output table.
                        Case 10
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_UseKind, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_LinkDataParentID, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 12
                            CYRIBEXWrite_ItemNameInit = New Object() {100, CYRIBEXSystemTableWrite.NSD_GoodsKashiInfo_TextIndex.Txt_DataInputLastDay, 0,
                                                        CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' Reached at i = 13, after the Txt_DataInputLastDay row.
                        Case Else
                            Exit Do
                    End Select

                    ' Adds slot i, keeping earlier rows, before the row is constructed into it.
                    ReDim Preserve Items(i)
                    Items(i) = New NSDWrite_ItemName(CYRIBEXWrite_ItemNameInit)
                    i = i + 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class

    '------------------------------------------------------------
    '   商品加硬情報テーブル
    '------------------------------------------------------------
    Public Class CYRIBEXSearch_GoodsGyousaiInfo
        ''' <summary>
        ''' Three rows, Item(0) to Item(2), named by the NSD_SearchIndexNo enum below.
        ''' </summary>
        Public Item() As CYRIBEXSystemTable.NSDSearch_ItemName = Nothing


        ''' <summary>
        ''' Builds three search rows with the same loop as the other search tables. A thrown
        ''' constructor leaves the array as it was built up to that point.
        ''' </summary>
        Sub New()
            Try
                Dim i As Integer = 0
                Dim StyleALL As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim CYRIBEXSearch_ItemNameInfoInit() As Object
                    Select Case i
                        Case 0
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", StyleALL}

                        Case 1
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"品名", "Str_HinName", 100, "", "", StyleALL}

                        ' Str_DGetCode is at position 2 in this table, the value of Index_DGetCode
                        ' below.
                        Case 2
                            CYRIBEXSearch_ItemNameInfoInit = New Object() {"データ取込コード", "Str_DGetCode", 100, "", "", StyleALL}

                        ' i = 3 ends the loop.
                        Case Else
                            Exit Do
                    End Select

                    ' The slot is added before the constructor runs, so a throw leaves Item(i) as
                    ' Nothing.
                    ReDim Preserve Item(i)
                    Item(i) = New NSDSearch_ItemName(CYRIBEXSearch_ItemNameInfoInit)
                    i = i + 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

        '定数：ヘッダ情報関連インデックス設定
        Enum NSD_SearchIndexNo
            ''' <summary>
            ''' Later members count up from 0, so the three values are 0, 1 and 2, the Case numbers
            ''' of their rows.
            ''' </summary>
            Index_No = 0
            Index_HinName
            Index_DGetCode
        End Enum
    End Class


    '------------------------------------------------------------
    '   発注商品一覧表出力情報テーブル
    '------------------------------------------------------------
    Partial Public Class CYRIBEXOut_GoodsGyousaiInfoInfo
        ''' <summary>
        ''' Holds NSDOut_ItemName rows like the other output tables. It has no initializer, so it is
        ''' Nothing until assigned.
        ''' </summary>
        Public Items() As NSDOut_ItemName
    End Class

End Class
