' Defines fixed column tables, as nested classes of NSDSystemTable, for the DisposalMethod, Kind,
' Unit and Bikou record kinds. The first three each get a search table, an output table and a
' write table; Bikou gets only a search table here. Every constructor runs a Do loop over an index
' and picks an Object() parameter row with Select Case. It then grows its public array by one with
' ReDim Preserve and builds an item from that row, leaving the loop at the first index that has no
' Case. Output tables also give each row a running column number, and the use-kind row gets a
' value table from an NSDOut_ItemNameInfo instance.
Imports System.Data.OleDb
Imports SyneLin
Imports SyneLin.NSDMSG
Imports BaseDataControl
Imports SyneLin.NSDFuncFile
Imports SyneLin.NSDFuncStr
Imports SyneLin.NSD_Observer_Ctrl_Notification
Partial Public Class NSDSystemTable
#Region "Public Class"
#Region "条件検索定義用テーブル"
    Partial Public Class CYRIBEXSearch_DisposalMethod
        ''' <summary>
        ''' Holds four entries after a normal construction. ReDim runs before the item is built, so
        ''' if an NSDSearch_ItemName constructor throws, the empty Catch leaves the array at its
        ''' current length with the last slot Nothing.
        ''' </summary>
        Public Item As NSDSearch_ItemName() = Nothing
        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0
                ' The same list style goes into every row, so changing it here changes all four
                ' search items at once.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' The loop has no exit of its own, and Case Else is the only way out. A new row
                ' needs a Case with the next consecutive index, because a gap in the numbering
                ' would end the loop before the rows after it.
                Do While (True)
                    Dim Params As Object() = Nothing
                    Select Case ItemIndex
                        ' Each row holds the display name, the field name, the value 100, two
                        ' empty strings and the list style, in the order the NSDSearch_ItemName
                        ' constructor reads from its Object() argument.
                        Case 0 : Params = {"処分方法№", StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        ' The two content fields are joined with "+" into one field string, so a
                        ' single search item covers both of them.
                        Case 1 : Params = {"内容", "Str_Contents1+Str_Contents2", 100, "", "", DispListStyle}
                        Case 2 : Params = {"分類", "Str_Bunrui1", 100, "", "", DispListStyle}
                        Case 3 : Params = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else : Exit Do
                    End Select
                    ' ReDim Preserve grows the array to ItemIndex + 1 slots and keeps the earlier
                    ' items; at ItemIndex 3 the array becomes length 4.
                    ReDim Preserve Item(ItemIndex)
                    Item(ItemIndex) = New NSDSearch_ItemName(Params)
                    ItemIndex += 1
                Loop

            Catch ex As Exception : End Try
        End Sub
    End Class
#End Region '(Search)
#Region "出力形式定義テーブル"
    ''' <summary>
    ''' Output layout for DisposalMethod records. Each NSDOut_ItemName row pairs a display name with
    ''' a field name, and the constructor numbers the rows as columns in list order.
    ''' </summary>
    Public Class NSDOut_DisposalMethodInfo
        Public Items As NSDOut_ItemName() '出力項目の出力名/DB項目名セットコレクション

        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0
                Dim ColNo As Integer = 0
                ' OT is used only to fetch the value table for the use-kind row, and it is
                ' released once the loop ends.
                Dim OT As New NSDOut_ItemNameInfo()
                Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                Do While (True)
                    Dim SP As Object() = Nothing
                    ' ValueInfo is cleared at the start of each pass, so the value table set for
                    ' row 6 does not carry over into rows 7 and 8.
                    ValueInfo = Nothing
                    Select Case ItemIndex
                        '個別(MDB)項目
                        Case 0 : SP = {"処分方法№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 : SP = {"内容", "Str_Contents1+Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' Rows 2 and 3 output each half of the combined content on its own. Their
                        ' last flag is False, as it is for row 8; these three rows split or repeat
                        ' a field that another row already outputs.
                        Case 2 : SP = {"内容(上段)", "Str_Contents1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 3 : SP = {"内容(下段)", "Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 4 : SP = {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5 : SP = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' This is the only row that gets a value table, taken from
                        ' OT.GetItemNameValueInfo_UseInfo; the table is attached after the item is
                        ' built.
                        Case 6 : SP = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True} : ValueInfo = OT.GetItemNameValueInfo_UseInfo()
                        ' The eighth element uses .NET DateTime letters, with MM for month and HH
                        ' for the 24-hour clock. The ninth holds a separate pattern in another
                        ' notation, where text rows use "@".
                        Case 7 : SP = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        ' This row reads the same source field as row 7 but adds the time parts,
                        ' so one field gives two columns.
                        Case 8 : SP = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(ItemIndex)
                    Items(ItemIndex) = New NSDOut_ItemName(SP)
                    ' When the built item has no display name, its output name is copied in, so
                    ' every row has a DispName unless OutName is also empty.
                    If (String.IsNullOrEmpty(Items(ItemIndex).DispName) = True) Then Items(ItemIndex).DispName = Items(ItemIndex).OutName
                    ' ColNo is counted separately from ItemIndex and rises only when a row is added.
                    ' With nine rows, the columns run from 0 to 8.
                    Items(ItemIndex).ColNo = ColNo
                    ' Only the value table from the current pass is assigned; for other rows
                    ' ValueInfo is Nothing, and the item keeps whatever its constructor set.
                    If (ValueInfo IsNot Nothing) Then Items(ItemIndex).ValueInfo = ValueInfo
                    ColNo += 1
                    ItemIndex += 1
                Loop

                ' This only drops the local reference; a value table already handed to an item
                ' stays reachable through that item.
                OT = Nothing

            Catch ex As Exception : End Try
        End Sub
    End Class
#End Region
#Region "書き込み及び表示定義用テーブル"
    ''' <summary>
    ''' Write layout for DisposalMethod records, with seven rows that each name one text index from
    ''' NSDSystemTableWrite.NSD_DisposalMethod_TextIndex.
    ''' </summary>
    Public Class NSDWrite_DisposalMethodInfo '範囲指定入力時に使う
        Public Items As NSDWrite_ItemName() '項目の書き込みロケーションセットコレクション
        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0 '項目ループ用
                Do While (True)
                    Dim SP As Object() = Nothing
                    Select Case ItemIndex
                        ' Row layout is the value 100, the text index, 0, the STYLE_NotChange
                        ' style, False and two -1 values; only the text index differs from row to
                        ' row.
                        Case 0 : SP = {100, NSDSystemTableWrite.NSD_DisposalMethod_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : SP = {100, NSDSystemTableWrite.NSD_DisposalMethod_TextIndex.Txt_Contents1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : SP = {100, NSDSystemTableWrite.NSD_DisposalMethod_TextIndex.Txt_Contents2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : SP = {100, NSDSystemTableWrite.NSD_DisposalMethod_TextIndex.Txt_Bunrui1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : SP = {100, NSDSystemTableWrite.NSD_DisposalMethod_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : SP = {100, NSDSystemTableWrite.NSD_DisposalMethod_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        ' There is no write row for the combined content or the date-time column;
                        ' the seven rows target the individual text fields one by one.
                        Case 6 : SP = {100, NSDSystemTableWrite.NSD_DisposalMethod_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(ItemIndex)
                    Items(ItemIndex) = New NSDWrite_ItemName(SP)
                    ItemIndex += 1
                Loop '項目数分ループ

            Catch ex As Exception : End Try
        End Sub
    End Class
#End Region
#Region "条件検索定義用テーブル"
    ''' <summary>
    ''' Search table for Kind records. It uses the same four-row layout as the DisposalMethod search
    ''' table and differs only in the first display name.
    ''' </summary>
    Public Class NSDSearch_Kind
        Public Item As NSDSearch_ItemName() = Nothing
        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do While (True)
                    Dim Params As Object() = Nothing
                    Select Case ItemIndex
                        Case 0 : Params = {"種類№", StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1 : Params = {"内容", "Str_Contents1+Str_Contents2", 100, "", "", DispListStyle}
                        Case 2 : Params = {"分類", "Str_Bunrui1", 100, "", "", DispListStyle}
                        Case 3 : Params = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else : Exit Do
                    End Select
                    ReDim Preserve Item(ItemIndex)
                    Item(ItemIndex) = New NSDSearch_ItemName(Params)
                    ItemIndex += 1
                Loop

            Catch ex As Exception : End Try
        End Sub
    End Class
#End Region '(Search)
#Region "出力形式定義テーブル"
    ''' <summary>
    ''' Apart from the first display name, these nine rows match the DisposalMethod output table row
    ''' for row, including the column numbers 0 to 8. The two tables are kept separately.
    ''' </summary>
    Public Class NSDOut_KindInfo
        Public Items As NSDOut_ItemName() '出力項目の出力名/DB項目名セットコレクション

        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0
                Dim ColNo As Integer = 0
                Dim OT As New NSDOut_ItemNameInfo()
                Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                Do While (True)
                    Dim SP As Object() = Nothing
                    ValueInfo = Nothing
                    Select Case ItemIndex
                        '個別(MDB)項目
                        Case 0 : SP = {"種類№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 : SP = {"内容", "Str_Contents1+Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2 : SP = {"内容(上段)", "Str_Contents1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 3 : SP = {"内容(下段)", "Str_Contents2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", False}
                        Case 4 : SP = {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5 : SP = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' As in the DisposalMethod table, only the use-kind row gets a value
                        ' table, and ValueInfo is reset at the top of the next pass.
                        Case 6 : SP = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True} : ValueInfo = OT.GetItemNameValueInfo_UseInfo()
                        Case 7 : SP = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        Case 8 : SP = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(ItemIndex)
                    Items(ItemIndex) = New NSDOut_ItemName(SP)
                    If (String.IsNullOrEmpty(Items(ItemIndex).DispName) = True) Then Items(ItemIndex).DispName = Items(ItemIndex).OutName
                    Items(ItemIndex).ColNo = ColNo
                    If (ValueInfo IsNot Nothing) Then Items(ItemIndex).ValueInfo = ValueInfo
                    ColNo += 1
                    ItemIndex += 1
                Loop

                OT = Nothing

            Catch ex As Exception : End Try
        End Sub
    End Class
#End Region
#Region "書き込み及び表示定義用テーブル"
    ''' <summary>
    ''' Write layout for Kind records. It has the same seven-row shape as the DisposalMethod write
    ''' table, but its text indexes come from NSD_Kind_TextIndex.
    ''' </summary>
    Public Class NSDWrite_KindInfo '範囲指定入力時に使う
        Public Items As NSDWrite_ItemName() '項目の書き込みロケーションセットコレクション
        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0 '項目ループ用
                Do While (True)
                    Dim SP As Object() = Nothing
                    Select Case ItemIndex
                        Case 0 : SP = {100, NSDSystemTableWrite.NSD_Kind_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : SP = {100, NSDSystemTableWrite.NSD_Kind_TextIndex.Txt_Contents1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : SP = {100, NSDSystemTableWrite.NSD_Kind_TextIndex.Txt_Contents2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : SP = {100, NSDSystemTableWrite.NSD_Kind_TextIndex.Txt_Bunrui1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : SP = {100, NSDSystemTableWrite.NSD_Kind_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : SP = {100, NSDSystemTableWrite.NSD_Kind_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : SP = {100, NSDSystemTableWrite.NSD_Kind_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(ItemIndex)
                    Items(ItemIndex) = New NSDWrite_ItemName(SP)
                    ItemIndex += 1
                Loop '項目数分ループ

            Catch ex As Exception : End Try
        End Sub
    End Class '(NSDWrite_KindInfo)
#End Region
#Region "条件検索定義用テーブル"
    ''' <summary>
    ''' Search table for Unit records, with five rows. The mark and the unit name are separate
    ''' search items, not one joined field.
    ''' </summary>
    Public Class NSDSearch_Unit
        Public Item As NSDSearch_ItemName() = Nothing
        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do While (True)
                    Dim Params As Object() = Nothing
                    Select Case ItemIndex
                        Case 0 : Params = {"単位№", StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        Case 1 : Params = {"記号", "Str_UnitMark", 100, "", "", DispListStyle}
                        Case 2 : Params = {"単位名", "Str_UnitName", 100, "", "", DispListStyle}
                        Case 3 : Params = {"分類", "Str_Bunrui1", 100, "", "", DispListStyle}
                        Case 4 : Params = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else : Exit Do
                    End Select
                    ReDim Preserve Item(ItemIndex)
                    Item(ItemIndex) = New NSDSearch_ItemName(Params)
                    ItemIndex += 1
                Loop

            Catch ex As Exception : End Try
        End Sub
    End Class '(NSDSearch_Unit)
#End Region '(Search)
#Region "出力形式定義テーブル"
    ''' <summary>
    ''' Output layout for Unit records, with eight rows. There are no split content rows, so the
    ''' use-kind row sits at index 5 and the two update-day columns at 6 and 7, giving columns 0 to
    ''' 7.
    ''' </summary>
    Public Class NSDOut_UnitInfo
        Public Items As NSDOut_ItemName() '出力項目の出力名/DB項目名セットコレクション

        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0
                Dim ColNo As Integer = 0
                Dim OT As New NSDOut_ItemNameInfo()
                Dim ValueInfo As NSDOut_ItemName_ValueInfo = Nothing
                Do While (True)
                    Dim SP As Object() = Nothing
                    ValueInfo = Nothing
                    Select Case ItemIndex
                        '個別(MDB)項目
                        Case 0 : SP = {"単位№", StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 : SP = {"記号", "Str_UnitMark", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2 : SP = {"単位名", "Str_UnitName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3 : SP = {"分類", "Str_Bunrui1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4 : SP = {"メモ", StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        ' ValueInfo is set at index 5 here, not 6, because this table has no
                        ' content-half rows before it.
                        Case 5 : SP = {"使用種類", StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True} : ValueInfo = OT.GetItemNameValueInfo_UseInfo()
                        Case 6 : SP = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True}
                        ' This date-time row is the only one in the Unit output table whose last
                        ' flag is False.
                        Case 7 : SP = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(ItemIndex)
                    Items(ItemIndex) = New NSDOut_ItemName(SP)
                    If (String.IsNullOrEmpty(Items(ItemIndex).DispName) = True) Then Items(ItemIndex).DispName = Items(ItemIndex).OutName
                    Items(ItemIndex).ColNo = ColNo
                    If (ValueInfo IsNot Nothing) Then Items(ItemIndex).ValueInfo = ValueInfo
                    ColNo += 1
                    ItemIndex += 1
                Loop

                OT = Nothing

            Catch ex As Exception : End Try
        End Sub
    End Class '(NSDOut_UnitInfo)
#End Region
#Region "書き込み及び表示定義用テーブル"
    ''' <summary>
    ''' Write layout for Unit records, with seven rows whose text indexes come from
    ''' NSD_Unit_TextIndex; the mark and the name each have their own row.
    ''' </summary>
    Public Class NSDWrite_UnitInfo '範囲指定入力時に使う
        Public Items As NSDWrite_ItemName() '項目の書き込みロケーションセットコレクション
        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0 '項目ループ用
                Do While (True)
                    Dim SP As Object() = Nothing
                    Select Case ItemIndex
                        Case 0 : SP = {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 : SP = {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_UnitMark, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 : SP = {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_UnitName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 : SP = {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_Bunrui1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 : SP = {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 : SP = {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 : SP = {100, NSDSystemTableWrite.NSD_Unit_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    ReDim Preserve Items(ItemIndex)
                    Items(ItemIndex) = New NSDWrite_ItemName(SP)
                    ItemIndex += 1
                Loop '項目数分ループ

            Catch ex As Exception : End Try
        End Sub
    End Class '(NSDWrite_UnitInfo)
#End Region
#Region "条件検索定義用テーブル"
    ''' <summary>
    ''' Search table for Bikou records, with four rows in the same order as the DisposalMethod and
    ''' Kind search tables.
    ''' </summary>
    Public Class NSDSearch_Bikou
        Public Item As NSDSearch_ItemName() = Nothing
        Public Sub New()
            Try
                Dim ItemIndex As Integer = 0
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do While (True)
                    Dim Params As Object() = Nothing
                    Select Case ItemIndex
                        Case 0 : Params = {"備考№", StrPub_Field_Name_No, 100, "", "", DispListStyle}
                        ' Ten content fields, Str_Contents1 through Str_Contents10, are joined
                        ' with "+" into one field string, so this one search item spans all of
                        ' them.
                        Case 1 : Params = {"内容", "Str_Contents1+Str_Contents2+Str_Contents3+Str_Contents4+Str_Contents5+Str_Contents6+Str_Contents7+Str_Contents8+Str_Contents9+Str_Contents10", 100, "", "", DispListStyle}
                        Case 2 : Params = {"分類", "Str_Bunrui1", 100, "", "", DispListStyle}
                        Case 3 : Params = {"更新日", StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                        Case Else : Exit Do
                    End Select
                    ReDim Preserve Item(ItemIndex)
                    Item(ItemIndex) = New NSDSearch_ItemName(Params)
                    ' After row 3 the next pass reaches Case Else, so the array ends with four
                    ' items at indexes 0 to 3.
                    ItemIndex += 1
                Loop

            Catch ex As Exception : End Try
        End Sub
    End Class
#End Region
    Partial Public Class NSDOut_BikouInfo
    End Class
#End Region
End Class
