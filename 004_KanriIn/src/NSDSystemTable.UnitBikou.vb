' Builds the fixed item lists for unit, Bikou and Gyousyu records inside NSDSystemTable: output
' column lists, write lists keyed by text index, and search-condition lists. Each constructor
' steps an Index counter through a Select Case that yields one Object() row per position. It grows
' the public array by one slot with ReDim Preserve and wraps the row in NSDOut_ItemName,
' NSDWrite_ItemName or NSDSearch_ItemName. The first Index with no Case ends the loop. Output
' lists also number each item's ColNo in order, fill an empty display name, and attach the
' use-kind value table from NSDOut_ItemNameInfo. No state is shared between the classes, and each
' instance builds its array once, in New.
Option Explicit On

Imports System.Data.OleDb

Partial Public Class NSDSystemTable
    Implements IDisposable

    Partial Public Class NSDOut_UnitInfo
        ''' <summary>
        ''' 出力項目情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Fills Items with eight output entries, one per Case 0 through 7. Both date entries read
        ''' StrPub_Field_Name_DataInputLastDay and differ only in their format strings and final
        ''' flag, so the same column yields a date-only and a date-time entry.
        ''' </summary>
        Public Sub New()
            Try
                ' Index picks the Case and is also the array position; Col counts output columns.
                Dim Index As Integer = 0
                Dim Col As Integer = 0
                Dim OutNameInfo As New NSDOut_ItemNameInfo
                ' The loop has no bound of its own. It stops at the first Index with no Case, here
                ' 8, before any slot is added for it, so Items ends with exactly as many entries
                ' as there are Cases.
                While (True)
                    Dim loadValue As Object() = Nothing
                    ' Reset to Nothing on every pass so that a value table fetched for one item
                    ' cannot carry over to the next.
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case Index
                        Case 0
                            ' Each row is handed whole to the NSDOut_ItemName constructor, so keep
                            ' all ten values in the same order and types when adding or editing a
                            ' Case.
                            loadValue = New Object() {"単位№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            loadValue = New Object() {"記号", "Str_UnitMark", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            loadValue = New Object() {"単位名", "Str_UnitName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            loadValue = New Object() {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            loadValue = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            loadValue = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only this entry gets a value table; it is taken from
                            ' GetItemNameValueInfo_UseInfo and attached after the item is built.
                            ValueInfo = OutNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 6
                            ' The first format string follows .NET custom date patterns, where MM
                            ' is month and mm is minutes. The second string is a separate value
                            ' with its own pattern, so change both when changing how this date
                            ' appears.
                            loadValue = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 7
                            loadValue = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select

                    ' ReDim Preserve grows Items by one slot and keeps the earlier entries; at
                    ' Index 0 it also creates the array from Nothing.
                    ReDim Preserve Items(Index)
                    Items(Index) = New NSDOut_ItemName(loadValue)
                    ' When the built item has no display name, its OutName is copied in, so
                    ' DispName is non-empty wherever OutName is.
                    If (String.IsNullOrEmpty(Items(Index).DispName) = True) Then Items(Index).DispName = Items(Index).OutName
                    ' Col advances in step with Index, so ColNo equals the item's position in
                    ' Items; for example, the use-kind entry at Index 5 gets ColNo 5. Inserting a
                    ' Case renumbers every later column.
                    Items(Index).ColNo = Col
                    ' Items without a value table keep whatever ValueInfo the NSDOut_ItemName
                    ' constructor set.
                    If (ValueInfo IsNot Nothing) Then
                        Items(Index).ValueInfo = ValueInfo
                    End If
                    Col += 1 : Index += 1
                End While
                ' Releases the helper that was used only for the use-kind lookup.
                OutNameInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Seven write entries, one per NSD_Unit_TextIndex member from Txt_No to Txt_DataInputLastDay.
    ''' They follow the output list's order but have a single date entry, so positions here and in
    ''' NSDOut_UnitInfo match only up to Index 6.
    ''' </summary>
    Public Class NSDWrite_UnitInfo
        ''' <summary>
        ''' 出力項目情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' Only Index advances here; the rows get no column number, no display-name default and no
        ''' value table.
        ''' </summary>
        Public Sub New()
            Try
                Dim Index As Integer = 0
                Dim Col As Integer = 0
                Dim OutNameInfo As New NSDOut_ItemNameInfo
                While (True)
                    Dim loadValue As Object() = Nothing
                    Select Case Index
                        Case 0
                            ' Every row has the same shape: 100, a text index, 0, STYLE_NotChange,
                            ' False, -1, -1. Only the second value differs between Cases.
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_UnitMark, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_UnitName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_Bunrui1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit While
                    End Select
                    ' Each pass adds one slot, so the loop ends at Index 7 with Items(0) to
                    ' Items(6).
                    ReDim Preserve Items(Index)
                    Items(Index) = New NSDWrite_ItemName(loadValue)
                    Index += 1
                End While
                OutNameInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' 備考リスト管理項目　条件項目
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDSearch_Bikou
        ''' <summary>
        ''' Starts as Nothing and stays Nothing until New adds the first row.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Builds four search conditions, each with 100 as its third value, two empty strings and
        ''' the same list style.
        ''' </summary>
        Public Sub New()
            Dim Sort As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle
            Try
                Dim Index As Integer = 0
                ' Style_All is chosen once and shared by every row, so changing it here changes
                ' the style of all four conditions.
                Sort = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                While (True)
                    Dim loadValue As Object() = Nothing
                    Select Case Index
                        Case 0
                            loadValue = New Object() {"備考№", StrPub_Field_Name_No, 100, "", "", Sort}
                        Case 1
                            ' This condition's field text joins the ten content column names with
                            ' '+' as a single expression, rather than listing them as ten separate
                            ' conditions.
                            loadValue = New Object() {"内容", "Str_Contents1+Str_Contents2+Str_Contents3+Str_Contents4+Str_Contents5+Str_Contents6+Str_Contents7+Str_Contents8+Str_Contents9+Str_Contents10", 100, "", "", Sort}
                        Case 2
                            loadValue = New Object() {"分類", "Str_Bunrui1", 100, "", "", Sort}
                        Case 3
                            loadValue = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", Sort}
                        Case Else
                            Exit While
                    End Select
                    ' Grows Item by one slot per Case, so after Case 3 it holds four conditions,
                    ' Item(0) to Item(3).
                    ReDim Preserve Item(Index)
                    Item(Index) = New NSDSearch_ItemName(loadValue)
                    Index += 1
                End While
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Seventeen output entries for Bikou records: the number, a combined contents entry, each of
    ''' the ten content columns on its own, then Bunrui1, memo, use kind and the two date forms.
    ''' </summary>
    Public Class NSDOut_BikouInfo
        ''' <summary>
        ''' 出力項目情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' Built the same way as NSDOut_UnitInfo, with more Cases; the loop ends at Index 17,
        ''' leaving ColNo 0 to 16.
        ''' </summary>
        Public Sub New()
            Try
                Dim Index As Integer = 0
                Dim Col As Integer = 0
                Dim OutNameInfo As New NSDOut_ItemNameInfo
                While (True)
                    Dim loadValue As Object() = Nothing
                    Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case Index
                        Case 0
                            loadValue = New Object() {"備考№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ' This combined entry ends with True, while the ten single-column
                            ' entries after it end with False, as does the date-time entry at Case
                            ' 16.
                            loadValue = New Object() {"内容1", "Str_Contents1+Str_Contents2+Str_Contents3+Str_Contents4+Str_Contents5+Str_Contents6+Str_Contents7+Str_Contents8+Str_Contents9+Str_Contents10", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            loadValue = New Object() {"内容1", "Str_Contents1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 3
                            loadValue = New Object() {"内容2", "Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 4
                            loadValue = New Object() {"内容3", "Str_Contents3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 5
                            loadValue = New Object() {"内容4", "Str_Contents4", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 6
                            loadValue = New Object() {"内容5", "Str_Contents5", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 7
                            loadValue = New Object() {"内容6", "Str_Contents6", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 8
                            loadValue = New Object() {"内容7", "Str_Contents7", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 9
                            loadValue = New Object() {"内容8", "Str_Contents8", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 10
                            loadValue = New Object() {"内容9", "Str_Contents9", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 11
                            loadValue = New Object() {"内容10", "Str_Contents10", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 12
                            loadValue = New Object() {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 13
                            loadValue = New Object() {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 14
                            loadValue = New Object() {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' The use-kind entry sits at Index 14 here, so it gets ColNo 14,
                            ' against ColNo 5 in the unit list.
                            ValueInfo = OutNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 15
                            loadValue = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 16
                            loadValue = New Object() {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Items(Index)
                    Items(Index) = New NSDOut_ItemName(loadValue)
                    ' An empty display name falls back to OutName, the same as in the unit output
                    ' list.
                    If (String.IsNullOrEmpty(Items(Index).DispName) = True) Then Items(Index).DispName = Items(Index).OutName
                    Items(Index).ColNo = Col
                    If (ValueInfo IsNot Nothing) Then
                        Items(Index).ValueInfo = ValueInfo
                    End If
                    Col += 1 : Index += 1
                End While
                OutNameInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Fifteen write entries following NSD_Bikou_TextIndex. With no combined-contents entry and one
    ''' date entry, Txt_Contents1 sits at Index 1, while the output list puts the single
    ''' Str_Contents1 column at Index 2. The two arrays therefore cannot be paired by index.
    ''' </summary>
    Public Class NSDWrite_BikouInfo
        ''' <summary>
        ''' 出力項目情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Items() As NSDWrite_ItemName
        Public Sub New()
            Try
                Dim Index As Integer = 0
                Dim Col As Integer = 0
                Dim OutNameInfo As New NSDOut_ItemNameInfo
                While (True)
                    Dim loadValue As Object() = Nothing
                    Select Case Index
                        Case 0
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents4, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents5, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents6, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents7, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents8, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents9, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Contents10, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Bunrui1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 13
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 14
                            loadValue = New Object() {100, NSDSystemTableWrite.NSD_Bikou_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit While
                    End Select
                    ' After Case 14 the loop exits at Index 15, leaving Items(0) to Items(14).
                    ReDim Preserve Items(Index)
                    Items(Index) = New NSDWrite_ItemName(loadValue)
                    Index += 1
                End While
                OutNameInfo = Nothing
            Catch ex As Exception
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Search conditions for Gyousyu records: eight rows, each built like NSDSearch_Bikou's, with
    ''' 100 and Style_All.
    ''' </summary>
    Public Class NSDSearch_Gyousyu
        Public Item() As NSDSearch_ItemName = Nothing
        Public Sub New()
            Dim Sort As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle
            Try
                Dim Index As Integer = 0
                ' The single Style_All value applies to all eight conditions.
                Sort = NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                While (True)
                    Dim loadValue As Object() = Nothing
                    Select Case Index
                        Case 0
                            loadValue = New Object() {"業種№", StrPub_Field_Name_No, 100, "", "", Sort}
                        Case 1
                            ' Joins the two classification code columns with '+' in one field
                            ' text. Cases 2 and 4 list the same columns separately, next to their
                            ' name columns in Cases 3 and 5.
                            loadValue = New Object() {"分類コード", "Str_Classification01+Str_Classification02", 100, "", "", Sort}
                        Case 2
                            loadValue = New Object() {"大分類", "Str_Classification01", 100, "", "", Sort}
                        Case 3
                            loadValue = New Object() {"大分類名", "Str_Classification_Name01", 100, "", "", Sort}
                        Case 4
                            loadValue = New Object() {"中分類", "Str_Classification02", 100, "", "", Sort}
                        Case 5
                            loadValue = New Object() {"中分類名", "Str_Classification_Name02", 100, "", "", Sort}
                        Case 6
                            loadValue = New Object() {"分類", "Str_Bunrui1", 100, "", "", Sort}
                        Case 7
                            loadValue = New Object() {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", Sort}
                        Case Else
                            Exit While
                    End Select
                    ' Item gets eight entries, Item(0) to Item(7), and the loop ends at Index 8.
                    ReDim Preserve Item(Index)
                    Item(Index) = New NSDSearch_ItemName(loadValue)
                    Index += 1
                End While
            Catch ex As Exception
            End Try
        End Sub
    End Class
End Class
