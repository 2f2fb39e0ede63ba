' Defines the column layouts of several product-name masters: rows for search forms, columns for
' output tables and text fields for entry screens. Every constructor works the same way. It counts
' up from 0, the Select Case maps each count to one Object array of settings, and the array field
' grows by one item per pass. The loop ends at the first count with no Case. Output tables also
' assign a running column number, give an empty display name the output name, and attach the
' use-kind value info. Any exception is caught and discarded, so a failed build leaves the array
' partly filled or Nothing.
Option Strict On

Imports NSD

Partial Public Class NSDSystemTable
    Implements System.IDisposable

#Region "ヤマト品名マスタ"
    Partial Public Class CYRIBEXOut_GoodsGaldenexInfoInfo
        ''' <summary>
        ''' Holds one output column per Case, indexed by CntCol. It is Nothing until the constructor
        ''' runs the first pass, and it stays Nothing if that first pass throws.
        ''' </summary>
        Public Items As NSDSystemTable.NSDOut_ItemName()

        ''' <summary>
        ''' Builds the Galdenex output columns. The loop counts CntCol up from 0 and stops at the
        ''' first number with no Case. The Case numbers must therefore run without gaps: a skipped
        ''' number drops every column after it.
        ''' </summary>
        Public Sub New()
            ' The whole build sits inside this Try. If any item constructor throws, the loop stops
            ' at once and the empty Catch swallows the error. Items keeps only the columns
            ' finished before the failure.
            Try
                Dim CntCol As Integer = 0
                ' RealColNo is kept apart from CntCol, but both go up together on every pass.
                ' ColNo therefore always equals the array index here: the use-kind column at Case
                ' 4 gets ColNo 4.
                Dim RealColNo As Integer = 0
                ' Only Case 4 uses this object, to fetch the use-kind value info. It is created
                ' once before the loop rather than once per pass.
                Dim ItemNameInfo As New NSDSystemTable.NSDOut_ItemNameInfo
                Do
                    ' The explicit = Nothing matters. A VB local declared inside a loop without an
                    ' initializer keeps its value from the previous pass. Without it, a Case that
                    ' never assigns s would reuse the last row's settings.
                    Dim s() As Object = Nothing
                    ' Reset to Nothing on each pass for the same reason as s. Otherwise the
                    ' use-kind info set at Case 4 would carry over and attach to columns 5, 6 and
                    ' 7.
                    Dim UseInfo As NSDSystemTable.NSDOut_ItemName_ValueInfo = Nothing
                    Select Case CntCol
                        Case 0
                            ' Each output row is a ten-element array that is passed whole to the
                            ' NSDOut_ItemName constructor. Element 0 is the caption and element 1
                            ' is the field name. The tail holds two format strings and a Boolean.
                            s = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            s = New Object() {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            s = New Object() {"クール", "Str_Cool", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            s = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            s = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            UseInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 5
                            s = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            ' Cases 6 and 7 read the same DataInputLastDay field. They differ only
                            ' in their two format strings, date-only here and date-time at Case 7,
                            ' and in the final flag.
                            s = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 7
                            ' This is the only row in this table whose last element is False.
                            ' Every other column passes True.
                            s = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            ' Exit Do is the only way out of the loop. With Cases 0 to 7 present,
                            ' it runs when CntCol reaches 8, so Items ends with 8 elements.
                            Exit Do
                    End Select

                    ' ReDim Preserve reallocates the array and copies the existing elements on
                    ' every pass. Each pass grows it to CntCol + 1 elements, so the index just
                    ' added is always the last one.
                    ReDim Preserve Items(CntCol)
                    Items(CntCol) = New NSDSystemTable.NSDOut_ItemName(s)
                    ' If the constructed item has no display name, the output name is copied in so
                    ' the column still has a caption.
                    If String.IsNullOrEmpty(Items(CntCol).DispName) Then
                        Items(CntCol).DispName = Items(CntCol).OutName
                    End If
                    Items(CntCol).ColNo = RealColNo
                    ' UseInfo is non-Nothing only on the use-kind pass. For every other column,
                    ' ValueInfo keeps whatever the NSDOut_ItemName constructor gave it.
                    If UseInfo IsNot Nothing Then Items(CntCol).ValueInfo = UseInfo

                    RealColNo += 1
                    CntCol += 1
                Loop
                ' Drops the helper once the loop has finished. It is not reached when an exception
                ' jumps to the Catch.
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try

        End Sub
    End Class

#Region "登録画面"
    ''' <summary>
    ''' Fields on the Galdenex entry screen. There is one update-day field here, against two
    ''' update-day columns in the output table.
    ''' </summary>
    Public Class NSDWrite_GoodsGaldenexInfoInfo
        ''' <summary>
        ''' Holds one entry-screen text field per Case, filled in Case order by the constructor
        ''' below.
        ''' </summary>
        Public Items As NSDSystemTable.NSDWrite_ItemName()

        ''' <summary>
        ''' Builds seven text-field entries with the same count-until-no-Case loop. It has no column
        ''' numbers, display-name fallback or value info, because NSDWrite_ItemName items take none
        ''' of these here.
        ''' </summary>
        Public Sub New()
            Try
                Dim CntCol As Integer = 0
                Do
                    Dim s() As Object = Nothing
                    Select Case CntCol
                        Case 0
                            ' Each entry-screen row is a seven-element array. It starts with 100,
                            ' then the text-box index for this field, then a change style of
                            ' STYLE_NotChange. All rows in this class differ only in that text-box
                            ' index.
                            s = New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            s = New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            s = New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_Cool, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            s = New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            s = New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            s = New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            s = New Object() {100, NSDSystemTableWrite.CYRIBEX_GoodsGaldenexInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Items by one element per pass, as in the output table. After Case 6
                    ' the loop exits at CntCol 7, leaving seven elements.
                    ReDim Preserve Items(CntCol)
                    Items(CntCol) = New NSDSystemTable.NSDWrite_ItemName(s)
                    CntCol += 1
                Loop
            Catch ex As Exception

            End Try

        End Sub
    End Class
#End Region
#End Region

#Region "佐川品名マスタ"
#Region "検索フォーム"
    ''' <summary>
    ''' Search-form rows for the Sagawa product master. The field is named Item rather than Items
    ''' and starts as Nothing.
    ''' </summary>
    Public Class NSDSearch_GoodsSagawaInfo
        Public Item As NSDSearch_ItemName() = Nothing

        ''' <summary>
        ''' Fills Item with nine search rows, Cases 0 to 8. An exception keeps the rows built so far
        ''' and is swallowed.
        ''' </summary>
        Public Sub New()
            Try
                Dim CntRow As Integer = 0
                ' Set once before the loop, so every search row in this table gets the same
                ' Style_All list style.
                Dim ListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim s() As Object = Nothing
                    Select Case CntRow
                        Case 0
                            ' Each search row is a six-element array: caption, field name, 100,
                            ' two empty strings and the list style.
                            s = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", ListStyle}
                        Case 1
                            s = New Object() {"品名", "Str_HinName", 100, "", "", ListStyle}
                        Case 2
                            s = New Object() {"ワレモノ", "Str_Waremono", 100, "", "", ListStyle}
                        Case 3
                            s = New Object() {"精密機器", "Str_Seimitu", 100, "", "", ListStyle}
                        Case 4
                            s = New Object() {"食品", "Str_Syokuhin", 100, "", "", ListStyle}
                        Case 5
                            s = New Object() {"その他", "Str_Sonota", 100, "", "", ListStyle}
                        Case 6
                            s = New Object() {"クール", "Str_Cool", 100, "", "", ListStyle}
                        Case 7
                            s = New Object() {"容量区分", "Str_YouryouKbn", 100, "", "", ListStyle}
                        Case 8
                            s = New Object() {"容量", "Str_Youryou", 100, "", "", ListStyle}
                        Case Else
                            Exit Do
                    End Select

                    ' CntRow serves as both the Case selector and the array index. Item(n) is
                    ' always the row from Case n.
                    ReDim Preserve Item(CntRow)
                    Item(CntRow) = New NSDSystemTable.NSDSearch_ItemName(s)
                    CntRow += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region

#Region "出力項目"
    ''' <summary>
    ''' Sagawa output columns. Cases 0 to 8 list the same fields and captions, in the same order, as
    ''' the Sagawa search rows. Cases 9 to 13 are the memo, use-kind and link-parent columns plus
    ''' the two update-day columns, matching the trailing columns of the Galdenex and Seinou tables.
    ''' </summary>
    Public Class NSDOut_GoodsSagawaInfoInfo
        Public Items As NSDSystemTable.NSDOut_ItemName()

        ''' <summary>
        ''' Builds fourteen output columns, Cases 0 to 13, with the same loop, column numbering and
        ''' display-name fallback as the Galdenex output table.
        ''' </summary>
        Public Sub New()
            Try
                Dim CntCol As Integer = 0
                Dim RealColNo As Integer = 0
                Dim ItemNameInfo As New NSDSystemTable.NSDOut_ItemNameInfo
                Do
                    Dim s() As Object = Nothing
                    Dim UseInfo As NSDSystemTable.NSDOut_ItemName_ValueInfo = Nothing
                    Select Case CntCol
                        Case 0
                            ' Cases 0 to 8 write the enum as NSDSystemTable.NSD_OutItemRunStyle,
                            ' while later cases use the short name. Both refer to the same member
                            ' because this code sits inside NSDSystemTable.
                            s = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            s = New Object() {"品名", "Str_HinName", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            s = New Object() {"ワレモノ", "Str_Waremono", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            s = New Object() {"精密機器", "Str_Seimitu", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4
                            s = New Object() {"食品", "Str_Syokuhin", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            s = New Object() {"その他", "Str_Sonota", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6
                            s = New Object() {"クール", "Str_Cool", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7
                            s = New Object() {"容量区分", "Str_YouryouKbn", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8
                            s = New Object() {"容量", "Str_Youryou", -1, -1, "", NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9
                            s = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10
                            s = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' As in the other output tables, only the use-kind column takes a
                            ' value-info object from ItemNameInfo.
                            UseInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 11
                            s = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12
                            s = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 13
                            s = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select

                    ' The array grows by one per pass. When Case Else fires at CntCol 14, Items
                    ' holds indices 0 to 13.
                    ReDim Preserve Items(CntCol)
                    Items(CntCol) = New NSDSystemTable.NSDOut_ItemName(s)
                    If String.IsNullOrEmpty(Items(CntCol).DispName) Then
                        Items(CntCol).DispName = Items(CntCol).OutName
                    End If
                    ' RealColNo and CntCol stay equal, so the use-kind column at Case 10 gets
                    ' ColNo 10 and the update date-time column gets ColNo 13.
                    Items(CntCol).ColNo = RealColNo
                    ' Only the Case 10 pass carries a UseInfo. UseInfo is declared with = Nothing
                    ' inside the loop, so no other column receives it.
                    If UseInfo IsNot Nothing Then Items(CntCol).ValueInfo = UseInfo


                    RealColNo += 1
                    CntCol += 1
                Loop
                ' Releases the helper after a complete build. It is not reached after an
                ' exception.
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try

        End Sub
    End Class

#Region "登録画面"
    ''' <summary>
    ''' Entry-screen text fields for the Sagawa master. There are thirteen, one fewer than the
    ''' output columns, because one update-day field stands for both update columns.
    ''' </summary>
    Public Class NSDWrite_GoodsSagawaInfoInfo
        Public Items As NSDSystemTable.NSDWrite_ItemName()

        ''' <summary>
        ''' Loops Cases 0 to 12 into Items using the NSD_GoodsSagawaInfo text indexes. The field
        ''' order matches the first thirteen output columns.
        ''' </summary>
        Public Sub New()
            Try
                Dim CntCol As Integer = 0
                Do
                    Dim s() As Object = Nothing
                    Select Case CntCol
                        Case 0
                            ' Same seven-element layout as the other entry tables. Only the
                            ' text-index enum member changes from row to row.
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Waremono, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Seimitu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Syokuhin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Sonota, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Cool, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_YouryouKbn, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Youryou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSagawaInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select

                    ' Each pass reallocates Items one element longer. After the last Case, Items
                    ' has 13 elements.
                    ReDim Preserve Items(CntCol)
                    Items(CntCol) = New NSDSystemTable.NSDWrite_ItemName(s)
                    CntCol += 1
                Loop
            Catch ex As Exception

            End Try

        End Sub
    End Class
#End Region
#End Region
#End Region

#Region "西濃品名マスタ"
#Region "検索フォーム"
    ''' <summary>
    ''' Search-form rows for the Seinou master: only the number and the product-name field.
    ''' </summary>
    Public Class NSDSearch_GoodsSeinouInfo
        Public Item As NSDSearch_ItemName() = Nothing

        ''' <summary>
        ''' Builds two search rows. Case Else fires at CntRow 2, so Item ends with two elements.
        ''' </summary>
        Public Sub New()
            Try
                Dim CntRow As Integer = 0
                Dim ListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim s() As Object = Nothing
                    Select Case CntRow
                        Case 0
                            s = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", ListStyle}
                        Case 1
                            ' The caption differs from the other masters, but the field is the
                            ' same Str_HinName used by their product-name rows.
                            s = New Object() {"記事・商品", "Str_HinName", 100, "", "", ListStyle}
                        Case Else
                            Exit Do
                    End Select

                    ' The search array grows to CntRow + 1 elements on each pass, keeping earlier
                    ' rows.
                    ReDim Preserve Item(CntRow)
                    Item(CntRow) = New NSDSystemTable.NSDSearch_ItemName(s)
                    CntRow += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region

#Region "出力項目"
    ''' <summary>
    ''' Seinou output columns: the number and the product name, followed by the same five trailing
    ''' columns as the Galdenex and Sagawa tables.
    ''' </summary>
    Public Class NSDOut_GoodsSeinouInfoInfo
        Public Items As NSDSystemTable.NSDOut_ItemName()

        ''' <summary>
        ''' Builds seven output columns, Cases 0 to 6, with the shared loop. The use-kind column
        ''' falls at Case 3 here, so its ValueInfo lands on Items(3).
        ''' </summary>
        Public Sub New()
            Try
                Dim CntCol As Integer = 0
                Dim RealColNo As Integer = 0
                Dim ItemNameInfo As New NSDSystemTable.NSDOut_ItemNameInfo
                Do
                    Dim s() As Object = Nothing
                    Dim UseInfo As NSDSystemTable.NSDOut_ItemName_ValueInfo = Nothing
                    Select Case CntCol
                        Case 0
                            s = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1
                            ' The caption matches the Seinou search row at Case 1, so search and
                            ' output label this field the same way.
                            s = New Object() {"記事・商品", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2
                            s = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3
                            s = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' This is the only Case that sets UseInfo, and the use-kind value info
                            ' is taken from ItemNameInfo.
                            UseInfo = ItemNameInfo.GetItemNameValueInfo_UseInfo
                        Case 4
                            s = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5
                            s = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6
                            ' This row shares the DataInputLastDay field with Case 5 but uses a
                            ' date-time format, and it is the only row with a False last element.
                            s = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select

                    ' After the loop exits at CntCol 7, Items holds seven columns with ColNo 0 to
                    ' 6.
                    ReDim Preserve Items(CntCol)
                    Items(CntCol) = New NSDSystemTable.NSDOut_ItemName(s)
                    If String.IsNullOrEmpty(Items(CntCol).DispName) Then
                        Items(CntCol).DispName = Items(CntCol).OutName
                    End If
                    ' ColNo comes from RealColNo, which only ever increments alongside CntCol, so
                    ' it equals the array index.
                    Items(CntCol).ColNo = RealColNo
                    If UseInfo IsNot Nothing Then Items(CntCol).ValueInfo = UseInfo

                    RealColNo += 1
                    CntCol += 1
                Loop
                ' Cleared only on the normal path out of the loop.
                ItemNameInfo = Nothing
            Catch ex As Exception

            End Try

        End Sub
    End Class


#Region "登録画面"
    ''' <summary>
    ''' Entry-screen text fields for the Seinou master. There are six, matching the output columns
    ''' except that both update columns share one field.
    ''' </summary>
    Public Class NSDWrite_GoodsSeinouInfoInfo
        Public Items As NSDSystemTable.NSDWrite_ItemName()

        ''' <summary>
        ''' Loops Cases 0 to 5 into Items with the NSD_GoodsSeinouInfo text indexes. An exception
        ''' keeps the fields built so far.
        ''' </summary>
        Public Sub New()
            Try
                Dim CntCol As Integer = 0
                Do
                    Dim s() As Object = Nothing
                    Select Case CntCol
                        Case 0
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_No, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_UseKind, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_LinkDataParentID, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5
                            ' This single DataInputLastDay field corresponds to both the
                            ' update-day and update date-time output columns.
                            s = New Object() {100, NSDSystemTableWrite.NSD_GoodsSeinouInfo_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select

                    ' Grows Items to six elements by the time Case Else fires at CntCol 6.
                    ReDim Preserve Items(CntCol)
                    Items(CntCol) = New NSDSystemTable.NSDWrite_ItemName(s)
                    CntCol += 1
                Loop
            Catch ex As Exception

            End Try

        End Sub
    End Class
#End Region
#End Region
#End Region

#Region "郵便物品名マスタ"
#Region "検索フォーム"
    ''' <summary>
    ''' Search-form rows for the Yubin master. It has twelve rows, more than any other search table
    ''' here.
    ''' </summary>
    Public Class NSDSearch_GoodsYubinInfo
        Public Item As NSDSearch_ItemName() = Nothing

        ''' <summary>
        ''' Builds rows for Cases 0 to 11 and exits at CntRow 12. Every row shares the Style_All
        ''' list style and a width value of 100.
        ''' </summary>
        Public Sub New()
            Try
                Dim CntRow As Integer = 0
                Dim ListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do
                    Dim s() As Object = Nothing
                    Select Case CntRow
                        Case 0
                            s = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", ListStyle}
                        Case 1
                            ' This is the only search table here that includes a Str_HinBan field.
                            ' Str_HinName follows as a separate row at Case 2.
                            s = New Object() {"商品番号", "Str_HinBan", 100, "", "", ListStyle}
                        Case 2
                            s = New Object() {"商品名", "Str_HinName", 100, "", "", ListStyle}
                        Case 3
                            s = New Object() {"色", "Str_Color", 100, "", "", ListStyle}
                        Case 4
                            s = New Object() {"サイズ", "Str_Size", 100, "", "", ListStyle}
                        Case 5
                            s = New Object() {"クール種類", "Str_Cool", 100, "", "", ListStyle}
                        Case 6
                            ' The field name Str_Waremono is shared with the Sagawa search table,
                            ' though its caption here is worded differently.
                            s = New Object() {"こわれもの", "Str_Waremono", 100, "", "", ListStyle}
                        Case 7
                            s = New Object() {"なまもの", "Str_Namamono", 100, "", "", ListStyle}
                        Case 8
                            s = New Object() {"ビン類", "Str_Bin", 100, "", "", ListStyle}
                        Case 9
                            s = New Object() {"逆さま厳禁", "Str_Sakasama", 100, "", "", ListStyle}
                        Case 10
                            s = New Object() {"下積み厳禁", "Str_Shitazumi", 100, "", "", ListStyle}
                        Case 11
                            s = New Object() {"セキュリティ", "Str_Security", 100, "", "", ListStyle}
                        Case Else
                            Exit Do
                    End Select

                    ' Item grows one element per pass. Item(n) holds the row from Case n.
                    ReDim Preserve Item(CntRow)
                    Item(CntRow) = New NSDSystemTable.NSDSearch_ItemName(s)
                    CntRow += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class

#End Region

#Region "出力項目"
    Partial Public Class NSDOut_GoodsYubinInfoInfo
        ''' <summary>
        ''' Declared without an initializer, so Items is Nothing until some code assigns it. No
        ''' constructor in this class fills it.
        ''' </summary>
        Public Items As NSDSystemTable.NSDOut_ItemName()

    End Class


#End Region
#End Region

End Class
