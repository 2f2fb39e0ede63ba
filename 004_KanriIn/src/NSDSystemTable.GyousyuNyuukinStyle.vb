' Builds fixed field-definition tables for industry classification records ("Gyousyu") and
' "NyuukinStyle" records, plus search-column tables for "NyuukinStyle" and "NyuukinDenpyou" data.
' Every constructor works the same way: it steps an index from zero through a Select Case, builds
' an Object() argument array for that index, grows its array by one with ReDim Preserve, and wraps
' the arguments in an item object. The loop stops at the first index that has no Case. Output
' tables also give each item a column number and a display name. Each constructor swallows any
' exception, so on failure its array may be partly filled or Nothing.
Option Strict On

Imports System.Windows.Forms
Imports System.Security.Cryptography

Partial Public Class NSDSystemTable
    Implements IDisposable


#Region "OutputList"
    ''' <summary>
    ''' Defines the output columns for industry classification records: number, two classification
    ''' levels with their names, a further classification, memo, use kind, and the last-update field
    ''' in two formats.
    ''' </summary>
    Public Class NSDOut_GyousyuInfo

        ''' <summary>
        ''' Holds one entry per output column, in column order, and is sized by the constructor. It
        ''' is Nothing if construction fails before the first ReDim.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        Public Sub New()

            ' The empty Catch hides any failure from NSDOut_ItemName or NSDOut_ItemNameInfo.
            ' Callers get an object whose Items may be short or Nothing, so check Items before
            ' indexing it.
            Try
                Dim ItemNameInfo As NSDOut_ItemNameInfo
                Dim i As Integer
                Dim j As Integer
                Dim tempClass_NSDOut_ItemName() As Object
                Dim valueInfo As NSDOut_ItemName_ValueInfo
                i = 0
                j = 0
                ' The only call this constructor makes on ItemNameInfo is for the use-kind
                ' column's value info.
                ItemNameInfo = New NSDOut_ItemNameInfo()

                ' Runs until the Select Case reaches an index with no Case. For example, when i =
                ' 10 the Case Else branch exits, which leaves exactly the ten entries 0 through 9.
                While (True)

                    tempClass_NSDOut_ItemName = Nothing
                    ' Resetting valueInfo on each pass keeps the use-kind value info from carrying
                    ' over to later columns. Only index 7 sets it.
                    valueInfo = Nothing

                    Select Case i
                        Case 0
                            tempClass_NSDOut_ItemName = New Object() {"業種№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            tempClass_NSDOut_ItemName = New Object() {"大分類", "Str_Classification01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            tempClass_NSDOut_ItemName = New Object() {"大分類名", "Str_Classification_Name01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            tempClass_NSDOut_ItemName = New Object() {"中分類", "Str_Classification02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            tempClass_NSDOut_ItemName = New Object() {"中分類名", "Str_Classification_Name02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            tempClass_NSDOut_ItemName = New Object() {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            tempClass_NSDOut_ItemName = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            tempClass_NSDOut_ItemName = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Attaches the value info from NSDOut_ItemNameInfo to the use-kind
                            ' column, so its stored values can be handled by that info rather than
                            ' passed through raw.
                            valueInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 8
                            ' This entry and the next both read the same last-update field. They
                            ' differ only in their two format strings and their final Boolean,
                            ' which is True here and False for the date-time column.
                            tempClass_NSDOut_ItemName = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 9
                            tempClass_NSDOut_ItemName = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' To add a column, add a Case with the next consecutive number before
                            ' Case Else. A gap in the numbering would end the loop early and drop
                            ' every later entry.
                            Exit While
                    End Select

                    ' Each pass copies the array into one of length i + 1. Assigning Items(i)
                    ' before this ReDim would index past the end.
                    ReDim Preserve Items(i)

                    Items(i) = New NSDOut_ItemName(tempClass_NSDOut_ItemName)
                    ' Entries whose display name is empty fall back to their output name, so every
                    ' column shown has a heading.
                    If String.IsNullOrEmpty(Items(i).DispName) Then Items(i).DispName = Items(i).OutName
                    ' j goes up together with i and is never skipped, so ColNo always equals the
                    ' entry's position in Items, from 0 to 9.
                    Items(i).ColNo = j

                    If valueInfo IsNot Nothing Then
                        Items(i).ValueInfo = valueInfo
                    End If

                    ' jカウントアップ
                    j = j + 1

                    ' iカウントアップ
                    i = i + 1

                End While

                ItemNameInfo = Nothing

            Catch ex As Exception

            End Try

        End Sub
    End Class
#End Region

#Region "WriteList"
    ''' <summary>
    ''' Defines the input text indexes for industry classification records. It has nine entries, 0
    ''' through 8, with no counterpart to the output list's date-time column.
    ''' </summary>
    Public Class NSDWrite_GyousyuInfo

        ''' <summary>
        ''' Entry k refers to the text index given in its Case. Every entry shares the same values
        ''' for the other argument positions.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        Public Sub New()

            Try
                Dim ItemNameInfo As NSDOut_ItemNameInfo
                Dim i As Integer
                Dim j As Integer
                Dim tempClass_NSDOut_ItemName() As Object
                i = 0
                j = 0
                ItemNameInfo = New NSDOut_ItemNameInfo()

                While (True)

                    tempClass_NSDOut_ItemName = Nothing

                    Select Case i
                        Case 0
                            '業種№
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            '分類１
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Classification01, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            '大分類名
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Classification_Name01, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            '分類２
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Classification02, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            '中分類名
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Classification_Name02, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            '分類
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Bunrui1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            'メモ
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            '使用種類
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            '更新日
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_Gyousyu_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        ' The loop ends at index 9, leaving Items with upper bound 8.
                        Case Else
                            Exit While
                    End Select

                    ' Grows the array by one before the assignment, just as in the output list.
                    ReDim Preserve Items(i)

                    Items(i) = New NSDWrite_ItemName(tempClass_NSDOut_ItemName)

                    ' iカウントアップ
                    i = i + 1

                End While

                ItemNameInfo = Nothing

            Catch ex As Exception

            End Try

        End Sub
    End Class
#End Region

#Region "SearchList"
    ''' <summary>
    ''' Defines the search columns for "NyuukinStyle" records: number, name, and last-update date.
    ''' All three use the Style_All display style.
    ''' </summary>
    Public Class NSDSearch_NyuukinStyle
        Public Item() As NSDSystemTable.NSDSearch_ItemName = Nothing

        Public Sub New()

            Try
                Dim i As Integer
                Dim tempClass_NSDSearch_ItemName() As Object

                i = 0

                ' Every entry in this table shares one display style, so it is read once here
                ' rather than in each Case.
                Dim tmpStyle_All As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                While (True)
                    tempClass_NSDSearch_ItemName = Nothing

                    Select Case i
                        Case 0
                            ' Each six-element array holds a heading, a field name, the number
                            ' 100, two empty strings, and the display style.
                            tempClass_NSDSearch_ItemName = New Object() {"区分№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", tmpStyle_All}
                        Case 1
                            tempClass_NSDSearch_ItemName = New Object() {"名前", "Str_Name", 100, "", "", tmpStyle_All}
                        Case 2
                            tempClass_NSDSearch_ItemName = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", tmpStyle_All}

                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Item(i)

                    Item(i) = New NSDSearch_ItemName(tempClass_NSDSearch_ItemName)

                    ' iカウントアップ
                    i = i + 1

                End While

            Catch ex As Exception

            End Try

        End Sub
    End Class
#End Region

#Region "OutputList"
    ''' <summary>
    ''' Defines the output columns for "NyuukinStyle" records. It follows the same loop as the
    ''' industry output list but has seven entries, 0 through 6, so ColNo runs from 0 to 6.
    ''' </summary>
    Public Class NSDOut_NyuukinStyleInfo

        Public Items() As NSDOut_ItemName

        Public Sub New()

            Try
                Dim ItemNameInfo As NSDOut_ItemNameInfo
                Dim i As Integer
                Dim j As Integer
                Dim tempClass_NSDOut_ItemName() As Object
                Dim valueInfo As NSDOut_ItemName_ValueInfo
                i = 0
                j = 0
                ItemNameInfo = New NSDOut_ItemNameInfo()

                While (True)

                    tempClass_NSDOut_ItemName = Nothing
                    valueInfo = Nothing

                    Select Case i
                        Case 0
                            tempClass_NSDOut_ItemName = New Object() {"区分№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            tempClass_NSDOut_ItemName = New Object() {"区分名", "Str_Name", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            tempClass_NSDOut_ItemName = New Object() {"集計区分", "Int_Kbn", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            tempClass_NSDOut_ItemName = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            tempClass_NSDOut_ItemName = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Index 4 is the use-kind column, and only it receives value info from
                            ' NSDOut_ItemNameInfo.
                            valueInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo()
                        Case 5
                            ' As in the industry list, the date and date-time columns read the
                            ' same field and differ only in format strings and the final Boolean.
                            tempClass_NSDOut_ItemName = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            tempClass_NSDOut_ItemName = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Items(i)

                    Items(i) = New NSDOut_ItemName(tempClass_NSDOut_ItemName)
                    If String.IsNullOrEmpty(Items(i).DispName) Then Items(i).DispName = Items(i).OutName
                    Items(i).ColNo = j

                    If valueInfo IsNot Nothing Then
                        Items(i).ValueInfo = valueInfo
                    End If

                    ' jカウントアップ
                    j = j + 1

                    ' iカウントアップ
                    i = i + 1

                End While

                ItemNameInfo = Nothing

            Catch ex As Exception

            End Try

        End Sub
    End Class
#End Region

#Region "WriteList"
    ''' <summary>
    ''' Defines the input text indexes for "NyuukinStyle" records. It has six entries, 0 through 5,
    ''' and has no date-time entry to match the output list.
    ''' </summary>
    Public Class NSDWrite_NyuukinStyleInfo

        Public Items() As NSDWrite_ItemName

        Public Sub New()

            Try
                Dim ItemNameInfo As NSDOut_ItemNameInfo
                Dim i As Integer
                Dim j As Integer
                Dim tempClass_NSDOut_ItemName() As Object
                i = 0
                j = 0
                ItemNameInfo = New NSDOut_ItemNameInfo()

                While (True)

                    tempClass_NSDOut_ItemName = Nothing

                    Select Case i
                        Case 0
                            '区分№
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            '区分名
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_Name, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            '集計区分
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_Kbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            'メモ
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            '使用種類
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            '更新日
                            tempClass_NSDOut_ItemName = New Object() {100, NSDSystemTableWrite.NSD_NyuukinStyle_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Items(i)

                    Items(i) = New NSDWrite_ItemName(tempClass_NSDOut_ItemName)

                    ' iカウントアップ
                    i = i + 1

                End While

                ItemNameInfo = Nothing

            Catch ex As Exception

            End Try

        End Sub
    End Class
#End Region

#Region "SearchList"
    ''' <summary>
    ''' Defines the search columns for "NyuukinDenpyou" records. The NSD_SearchIndexNo enum names
    ''' each position in Item.
    ''' </summary>
    Public Class NSDSearch_NyuukinDenpyou
        Public Item() As NSDSearch_ItemName = Nothing
        ''' <summary>
        ''' Each member's value is the index of its entry in Item, counting up from zero:
        ''' Index_JisyaDenpyouNo is 0 and Index_LinkNoProcessDay is 8. Reordering the Cases in the
        ''' constructor without changing this enum would make these names point at the wrong search
        ''' columns.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_JisyaDenpyouNo = 0
            Index_NyukinDay
            Index_NyukinProcessDay
            Index_Nyukin_LinkNo
            Index_NyukinName
            Index_NyukinTantousya_LinkNo
            Index_Memo
            Index_DataInputLastDay
            Index_LinkNoProcessDay
        End Enum

        Public Sub New()

            Try
                Dim i As Integer
                Dim tempClass_NSDSearch_ItemName() As Object

                i = 0

                Dim tmpStyle_All As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' The last entry, and only that one, uses Style_Unknown instead of Style_All.
                Dim tmpStyleNot_All As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_Unknown

                While (True)
                    tempClass_NSDSearch_ItemName = Nothing

                    Select Case i
                        Case 0
                            '入金伝票番号
                            tempClass_NSDSearch_ItemName = New Object() {"伝票№", "Str_JisyaDenpyouNo", 100, "", "", tmpStyle_All}
                        Case 1
                            '入金日
                            tempClass_NSDSearch_ItemName = New Object() {"入金日", "Date_NyukinDay", 100, "", "", tmpStyle_All}
                        Case 2
                            '入金処理日
                            tempClass_NSDSearch_ItemName = New Object() {"入金処理日", "Date_NyukinProcessDay", 100, "", "", tmpStyle_All}
                        ' This is the only entry with the longer argument array. Beyond the usual
                        ' six elements it names TableNo.Tbl_CustomerCommonInfo and its Str_RName
                        ' and Str_No fields, so this column is tied to that table.
                        Case 3
                            '得意先名
                            tempClass_NSDSearch_ItemName = New Object() {"入金先", "Str_Nyukin_LinkNo", 100, "", "", tmpStyle_All, "", TableNo.Tbl_CustomerCommonInfo, "Str_RName", "0", "", "", False, "Str_No"}
                        Case 4
                            '得意先名タイトル
                            tempClass_NSDSearch_ItemName = New Object() {"入金先の名称", "Str_NyukinName", 100, "", "", tmpStyle_All}
                        Case 5
                            '担当者
                            tempClass_NSDSearch_ItemName = New Object() {"担当者", "Str_NyukinTantousya_LinkNo", 100, "", "", tmpStyle_All}
                        Case 6
                            'メモ
                            tempClass_NSDSearch_ItemName = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, 100, "", "", tmpStyle_All}
                        Case 7
                            '更新日
                            tempClass_NSDSearch_ItemName = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", tmpStyle_All}
                        ' The field string joins two field names with a comma, Str_Nyukin_LinkNo
                        ' and Date_NyukinProcessDay. The entry also uses the non-All style and a
                        ' shorter ten-element array. It matches Index_LinkNoProcessDay.
                        Case 8
                            'リンクNO作成
                            tempClass_NSDSearch_ItemName = New Object() {"入金先+入金処理日", "Str_Nyukin_LinkNo,Date_NyukinProcessDay", 100, "", "", tmpStyleNot_All, "", "", "", "0"}

                        Case Else
                            Exit While
                    End Select

                    ReDim Preserve Item(i)

                    Item(i) = New NSDSearch_ItemName(tempClass_NSDSearch_ItemName)

                    ' iカウントアップ
                    i = i + 1

                End While

            Catch ex As Exception

            End Try


        End Sub
    End Class
#End Region

#Region "OutputList"
    Partial Public Class NSDOut_NyuukinDenpyouInfo

        ''' <summary>
        ''' This part of the class declares only the array, which stays Nothing until something
        ''' assigns it.
        ''' </summary>
        Public Items() As NSDOut_ItemName

    End Class
#End Region


End Class
