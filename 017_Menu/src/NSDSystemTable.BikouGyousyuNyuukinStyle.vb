' Builds fixed column tables for the 備考, 業種 and 入金種類 tables in three forms (search columns, output
' columns and write text slots), each filled once by its own constructor. Every constructor steps
' a row counter through a Select Case, packs one row's settings into an Object array, hands it to
' the matching item constructor and grows the public array by one slot per row until Case Else
' ends the loop. The output constructors also number each column and attach use-kind value info to
' the 使用種類 row. An exception inside a constructor is caught and dropped, so the array keeps
' whatever rows were stored before it.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports SyneLin.NSDTextBox

Partial Public Class NSDSystemTable

    Partial Class NSDOut_BikouInfo
        '集計項目テーブル
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Fills Items with 17 output rows, indexes 0 to 16. The array has no initializer, so if
        ''' the constructor throws before its first store, Items stays Nothing.
        ''' </summary>
        Public Sub New()
            Try
                Dim RowIndex As Integer = 0
                Dim colNo As Integer = 0

                ' Created once before the loop and reused. Only the 使用種類 row calls it, to get the
                ' value info attached to that column.
                Dim itemInfo As New NSDOut_ItemNameInfo

                Dim setObjA() As Object
                Dim vlinfo As NSDOut_ItemName_ValueInfo
                Do
                    ' setObjA is cleared on each pass, so a row can never reuse the array built
                    ' for the previous row.
                    setObjA = Nothing
                    ' vlinfo must be reset on every pass. Only the 使用種類 case sets it, and without
                    ' the reset every row after 14 would inherit that value info through the check
                    ' below.
                    vlinfo = Nothing
                    Select Case RowIndex
                        Case 0 : setObjA = New Object() {"備考№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Row 1 and row 2 both show 内容1. Row 1 reads the ten content fields joined
                        ' with "+", while rows 2 to 11 each read a single field. The last element
                        ' is True for row 1 and False for rows 2 to 11.
                        Case 1 : setObjA = New Object() {"内容1", "Str_Contents1+Str_Contents2+Str_Contents3+Str_Contents4+Str_Contents5+Str_Contents6+Str_Contents7+Str_Contents8+Str_Contents9+Str_Contents10", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2 : setObjA = New Object() {"内容1", "Str_Contents1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 3 : setObjA = New Object() {"内容2", "Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 4 : setObjA = New Object() {"内容3", "Str_Contents3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 5 : setObjA = New Object() {"内容4", "Str_Contents4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 6 : setObjA = New Object() {"内容5", "Str_Contents5", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 7 : setObjA = New Object() {"内容6", "Str_Contents6", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 8 : setObjA = New Object() {"内容7", "Str_Contents7", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 9 : setObjA = New Object() {"内容8", "Str_Contents8", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 10 : setObjA = New Object() {"内容9", "Str_Contents9", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 11 : setObjA = New Object() {"内容10", "Str_Contents10", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        ' 分類 is row 12 here but slot 11 in NSDWrite_BikouInfo, because the write
                        ' table has no slot for the joined 内容1 row.
                        Case 12 : setObjA = New Object() {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13 : setObjA = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14 : setObjA = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' A Select Case branch can hold several statements, so this line
                            ' belongs to case 14 alone and runs only for the 使用種類 row.
                            vlinfo = itemInfo.GetItemNameValueInfo_UseInfo()
                        ' 更新日 and 更新日時 read the same field, DataInputLastDay. They differ only in
                        ' their two format strings, with row 16 adding a time part to both.
                        Case 15 : setObjA = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 16 : setObjA = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' Exit Do runs before ReDim Preserve, so the first index with no case, 17,
                        ' never gets a slot. Items ends with exactly 17 entries.
                        Case Else : Exit Do
                    End Select

                    ' ReDim Preserve grows the array by one and keeps the earlier rows, so
                    ' Items(RowIndex) is always the new last slot when the row is stored.
                    ReDim Preserve Items(RowIndex)

                    Items(RowIndex) = New NSDOut_ItemName(setObjA)
                    ' If the item constructor leaves DispName empty, the row falls back to
                    ' OutName, so every stored row has a non-empty display name whenever OutName
                    ' is set.
                    If String.IsNullOrEmpty(Items(RowIndex).DispName) Then Items(RowIndex).DispName = Items(RowIndex).OutName
                    ' colNo and RowIndex rise together, so ColNo equals the row's array index: 0 for
                    ' 備考№ and 16 for 更新日時.
                    Items(RowIndex).ColNo = colNo

                    '値情報
                    If vlinfo IsNot Nothing Then Items(RowIndex).ValueInfo = vlinfo

                    ' colNo is incremented before RowIndex on every pass that stores a row, and
                    ' never on a skipped row, so the two counters stay equal.
                    colNo += 1
                    RowIndex += 1
                Loop

                ' Only drops the local reference. Value info already handed to the 使用種類 row stays
                ' on that item.
                itemInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class


    ''' <summary>
    ''' 備考情報
    ''' </summary>    
    ''' <remarks></remarks>
    Class NSDWrite_BikouInfo
        '集計項目テーブル
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Fills Items with 15 write slots, 0 to 14. Each row pairs 100 with one
        ''' NSD_Bikou_TextIndex member and otherwise fixed settings. There are two fewer rows than
        ''' in NSDOut_BikouInfo, because the joined 内容1 row and 更新日時 have no write slot.
        ''' </summary>
        Public Sub New()
            Try
                Dim RowIndex As Integer = 0

                Dim setObjA() As Object
                Do
                    setObjA = Nothing
                    Select Case RowIndex
                        ' Only the second element changes from row to row. The rest of the array
                        ' is the same for all 15 rows.
                        Case 0 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_No, 0,
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents5, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents6, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents7, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents8, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents9, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents10, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' From here on the write index is one less than the output index for the
                        ' same field. For example, Txt_Memo is slot 12 here and メモ is row 13 in
                        ' the output table.
                        Case 11 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Bunrui1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' The last slot is the DataInputLastDay text index. The output table reads
                        ' that same field twice, in rows 15 and 16.
                        Case 14 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' Index 15 exits before any ReDim, so Items holds exactly 15 entries.
                        Case Else : Exit Do
                    End Select

                    ReDim Preserve Items(RowIndex)
                    ' If this constructor throws, the catch below ends the constructor and the
                    ' slot just added by ReDim Preserve stays Nothing.
                    Items(RowIndex) = New NSDWrite_ItemName(setObjA)
                    RowIndex += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 業種情報
    ''' </summary>   
    ''' <remarks></remarks>
    Class NSDSearch_Gyousyu
        ''' <summary>
        ''' Starts as Nothing and becomes an 8-entry array, 0 to 7, once the constructor finishes.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' Each row passes its display name, a field name or field expression, the number 100, two
        ''' empty strings and the shared display style.
        ''' </summary>
        Public Sub New()
            Try
                Dim RowIndex As Integer = 0
                ' Set once and shared by all 8 rows, so every search column gets Style_All.
                Dim disp As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Dim setObjA() As Object

                Do
                    setObjA = Nothing
                    Select Case RowIndex
                        Case 0 : setObjA = New Object() {"業種№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", disp}
                        ' 分類コード reads the 大分類 and 中分類 fields joined with "+". Rows 2 and 4 then
                        ' list the same two fields on their own.
                        Case 1 : setObjA = New Object() {"分類コード", "Str_Classification01+Str_Classification02", 100, "", "", disp}
                        Case 2 : setObjA = New Object() {"大分類", "Str_Classification01", 100, "", "", disp}
                        Case 3 : setObjA = New Object() {"大分類名", "Str_Classification_Name01", 100, "", "", disp}
                        Case 4 : setObjA = New Object() {"中分類", "Str_Classification02", 100, "", "", disp}
                        Case 5 : setObjA = New Object() {"中分類名", "Str_Classification_Name02", 100, "", "", disp}
                        Case 6 : setObjA = New Object() {"分類", "Str_Bunrui1", 100, "", "", disp}
                        Case 7 : setObjA = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", disp}
                        ' Index 8 has no case, so Item ends with exactly 8 entries.
                        Case Else : Exit Do
                    End Select

                    ' ReDim Preserve grows Item by one and keeps the earlier entries, so Item(RowIndex)
                    ' is the new last slot.
                    ReDim Preserve Item(RowIndex)
                    Item(RowIndex) = New NSDSearch_ItemName(setObjA)

                    RowIndex += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 業種情報
    ''' </summary>    
    ''' <remarks></remarks>
    Class NSDOut_GyousyuInfo
        '集計項目テーブル
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Builds 10 output rows, 0 to 9, with the same steps as NSDOut_BikouInfo. Here the first
        ''' nine rows keep the same order as the nine slots in NSDWrite_GyousyuInfo.
        ''' </summary>
        Public Sub New()
            Try
                Dim RowIndex As Integer = 0
                Dim colNo As Integer = 0

                Dim itemInfo As New NSDOut_ItemNameInfo

                Dim setObjA() As Object
                Dim vlinfo As NSDOut_ItemName_ValueInfo
                Do
                    setObjA = Nothing
                    vlinfo = Nothing
                    Select Case RowIndex
                        Case 0 : setObjA = New Object() {"業種№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Row 1, 大分類, lines up with write slot 1, Txt_Classification01, and the
                        ' same match holds through row 8.
                        Case 1 : setObjA = New Object() {"大分類", "Str_Classification01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2 : setObjA = New Object() {"大分類名", "Str_Classification_Name01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3 : setObjA = New Object() {"中分類", "Str_Classification02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4 : setObjA = New Object() {"中分類名", "Str_Classification_Name02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5 : setObjA = New Object() {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6 : setObjA = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7 : setObjA = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' As in the 備考 table, only the 使用種類 row, row 7 here, gets value info.
                            vlinfo = itemInfo.GetItemNameValueInfo_UseInfo()
                        Case 8 : setObjA = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        ' 更新日時 is the only output row with no write slot, and it is the last one,
                        ' so it does not shift any index that comes before it.
                        Case 9 : setObjA = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else : Exit Do
                    End Select

                    ReDim Preserve Items(RowIndex)

                    Items(RowIndex) = New NSDOut_ItemName(setObjA)
                    ' The same fallback as in the 備考 table: an empty DispName takes the OutName
                    ' value.
                    If String.IsNullOrEmpty(Items(RowIndex).DispName) Then Items(RowIndex).DispName = Items(RowIndex).OutName
                    ' ColNo runs from 0 to 9, the same as the row's index in Items.
                    Items(RowIndex).ColNo = colNo

                    '値情報
                    If vlinfo IsNot Nothing Then Items(RowIndex).ValueInfo = vlinfo

                    colNo += 1
                    RowIndex += 1
                Loop

                itemInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 業種情報
    ''' </summary>   
    ''' <remarks></remarks>
    Class NSDWrite_GyousyuInfo
        '集計項目テーブル
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Builds 9 write slots, 0 to 8. Each one uses an NSD_Gyousyu_TextIndex member and the same
        ''' fixed settings as the 備考 write rows.
        ''' </summary>
        Public Sub New()
            Try
                Dim RowIndex As Integer = 0

                Dim setObjA() As Object
                Do
                    setObjA = Nothing
                    Select Case RowIndex
                        ' This array continues on the next line. Its values match the single-line
                        ' rows below, differing only in the text index.
                        Case 0 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_No, 0,
                            NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Classification01, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Classification_Name01, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Classification02, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Classification_Name02, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Bunrui1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' Index 9 exits before any ReDim, so Items holds exactly 9 entries.
                        Case 8 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else : Exit Do
                    End Select

                    ReDim Preserve Items(RowIndex)
                    Items(RowIndex) = New NSDWrite_ItemName(setObjA)
                    RowIndex += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 入金種類情報
    ''' </summary>   
    ''' <remarks></remarks>
    Class NSDSearch_NyuukinStyle
        ''' <summary>
        ''' Starts as Nothing and holds 3 search columns, 0 to 2, after construction.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        ''' <summary>
        ''' Follows the same loop as NSDSearch_Gyousyu, with every row using Style_All and the
        ''' number 100.
        ''' </summary>
        Public Sub New()
            Try
                Dim RowIndex As Integer = 0
                Dim disp As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Dim setObjA() As Object

                Do
                    setObjA = Nothing
                    Select Case RowIndex
                        Case 0 : setObjA = New Object() {"区分№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", disp}
                        ' The search column is labelled 名前, while the output table labels the same
                        ' Str_Name field 区分名.
                        Case 1 : setObjA = New Object() {"名前", "Str_Name", 100, "", "", disp}
                        Case 2 : setObjA = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", disp}
                        Case Else : Exit Do
                    End Select

                    ' ReDim Preserve grows Item by one and keeps the earlier entries, so Item(RowIndex)
                    ' is the new last slot.
                    ReDim Preserve Item(RowIndex)
                    Item(RowIndex) = New NSDSearch_ItemName(setObjA)

                    RowIndex += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 入金種類情報
    ''' </summary>    
    ''' <remarks></remarks>
    Class NSDOut_NyuukinStyleInfo
        '集計項目テーブル
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Builds 7 output rows, 0 to 6. The first six line up one-for-one with the six slots in
        ''' NSDWrite_NyuukinStyleInfo, and 更新日時 is the extra row.
        ''' </summary>
        Public Sub New()
            Try
                Dim RowIndex As Integer = 0
                Dim colNo As Integer = 0

                Dim itemInfo As New NSDOut_ItemNameInfo

                Dim setObjA() As Object
                Dim vlinfo As NSDOut_ItemName_ValueInfo
                Do
                    setObjA = Nothing
                    vlinfo = Nothing
                    Select Case RowIndex
                        Case 0 : setObjA = New Object() {"区分№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 : setObjA = New Object() {"区分名", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' 集計区分 reads the integer field Int_Kbn but still gets the "@" format used
                        ' by the text rows.
                        Case 2 : setObjA = New Object() {"集計区分", "Int_Kbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3 : setObjA = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4 : setObjA = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only row 4, 使用種類, gets value info. vlinfo is reset at the start of
                            ' each pass, so rows 5 and 6 do not carry it.
                            vlinfo = itemInfo.GetItemNameValueInfo_UseInfo()
                        ' The second format string here is "yyyy/m/d". The 備考 and 業種 更新日 rows use
                        ' "yyyy/mm/dd" in this position.
                        Case 5 : setObjA = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6 : setObjA = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else : Exit Do
                    End Select

                    ReDim Preserve Items(RowIndex)

                    ' If this constructor throws, the slot added by ReDim Preserve stays Nothing
                    ' and the later rows are never built.
                    Items(RowIndex) = New NSDOut_ItemName(setObjA)
                    If String.IsNullOrEmpty(Items(RowIndex).DispName) Then Items(RowIndex).DispName = Items(RowIndex).OutName
                    Items(RowIndex).ColNo = colNo

                    '値情報
                    If vlinfo IsNot Nothing Then Items(RowIndex).ValueInfo = vlinfo

                    colNo += 1
                    RowIndex += 1
                Loop

                itemInfo = Nothing

            Catch ex As Exception

            End Try
        End Sub
    End Class

    ''' <summary>
    ''' 入金種類情報
    ''' </summary>   
    ''' <remarks></remarks>
    Class NSDWrite_NyuukinStyleInfo
        '集計項目テーブル
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' Builds 6 write slots, 0 to 5, each using an NSD_NyuukinStyle_TextIndex member and the
        ''' same fixed settings as the other write tables.
        ''' </summary>
        Public Sub New()
            Try
                Dim RowIndex As Integer = 0

                Dim setObjA() As Object
                Do
                    setObjA = Nothing
                    Select Case RowIndex
                        ' Slot 0 matches output row 0, 区分№. The two tables keep matching indexes
                        ' through slot 5.
                        Case 0 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_Kbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' Index 6 exits before any ReDim, so Items holds exactly 6 entries.
                        Case 5 : setObjA = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else : Exit Do
                    End Select

                    ReDim Preserve Items(RowIndex)
                    Items(RowIndex) = New NSDWrite_ItemName(setObjA)
                    RowIndex += 1
                Loop

            Catch ex As Exception

            End Try
        End Sub

    End Class

    ''' <summary>
    ''' 入金伝票クラス
    ''' </summary>    
    ''' <remarks></remarks>
    Partial Class NSDSearch_NyuukinDenpyou

        ''' <summary>
        ''' Declared with no initializer and set by no constructor in this class, so Item is Nothing
        ''' until it is assigned.
        ''' </summary>
        Public Item() As NSDSearch_ItemName

    End Class

End Class
