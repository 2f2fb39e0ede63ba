' Builds fixed column-definition tables for three kinds of goods records (courier orders,
' manufacturing requests and postal shipments) as classes nested in NSDSystemTable. Each
' constructor steps a counter through a Select Case and packs one entry's settings into an Object
' array. It then grows its array by one with ReDim Preserve and wraps the settings in an
' NSDOut_ItemName, NSDWrite_ItemName or NSDSearch_ItemName. Case Else is the only exit from the
' loop, so each array ends with one element per case. Out tables also number their columns and
' attach the use-kind value list, and Write tables list text-box indexes in the same order as
' their Out table.
Option Strict On

Imports KanriIn.NSDSystemTableWrite

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region " <<< 佐川急便受注情報(出荷依頼情報) >>> "
    '佐川急便----------------------------------------------------------------------------
    Partial Public Class NSDOut_GoodsSagawaInfoInfo
        ''' <summary>
        ''' One NSDOut_ItemName per output column, filled by the constructor in column order; it
        ''' stays Nothing until the first pass of the loop below resizes it.
        ''' </summary>
        Public Items() As NSDOut_ItemName '項目数保持
        '初期化クラス（共通基礎設定）-------------------------------------------
        Public Sub New()
            ' An exception raised while an entry is built is caught and discarded, so the instance
            ' is still created and Items keeps whatever was assigned before the failure; a failure
            ' inside the NSDOut_ItemName constructor leaves the slot just added by ReDim Preserve
            ' holding Nothing.
            Try
                Dim p_nCount As Integer = 0
                ' Column counter kept apart from p_nCount; since both start at 0 and rise together
                ' once per entry, each column number equals its array index.
                Dim p_nRowCount As Integer = 0
                ' In this constructor the helper is used only to fetch the use-kind value list for
                ' the 使用種類 entry, and the reference is dropped after the loop.
                Dim p_typItemObj As New NSDOut_ItemNameInfo
                ' The condition 1 = 2 is never true, so the loop runs until Case Else executes
                ' Exit Do once p_nCount passes the last defined case.
                Do Until (1 = 2)
                    Dim p_ItemName() As Object = Nothing
                    ' Declared with an explicit Nothing inside the loop body, because a VB local
                    ' declared in a loop without an initializer keeps its value from the previous
                    ' pass; the reset stops the use-kind value list from being attached to every
                    ' entry after 使用種類.
                    Dim p_valueObj_UseInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case p_nCount
                        Case 0 '商品№
                            ' Every Out entry is a ten-element array: label, field name, two -1
                            ' values, an empty string, Run_Normal, 0, two format strings and a
                            ' Boolean flag; entries 0 through 11 differ only in label and field
                            ' name and use an empty format, "@" and True.
                            p_ItemName = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 '品名
                            p_ItemName = New Object() {"品名", "Str_HinName", -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2 'ワレモノ
                            p_ItemName = New Object() {"ワレモノ", "Str_Waremono", -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3 '精密機器
                            p_ItemName = New Object() {"精密機器", "Str_Seimitu", -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 4 '食品
                            p_ItemName = New Object() {"食品", "Str_Syokuhin", -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5 'その他
                            p_ItemName = New Object() {"その他", "Str_Sonota", -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 6 'クール
                            p_ItemName = New Object() {"クール", "Str_Cool", -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 7 '容量区分
                            p_ItemName = New Object() {"容量区分", "Str_YouryouKbn", -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 8 '容量
                            p_ItemName = New Object() {"容量", "Str_Youryou", -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 9 'メモ
                            p_ItemName = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 10 '使用種類
                            p_ItemName = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only this entry gets a value list; the result is held until after
                            ' the item is built further down, then attached to it.
                            p_valueObj_UseInfo = p_typItemObj.GetItemNameValueInfo_UseInfo()
                        Case 11 '連動親データID
                            p_ItemName = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "",
                                           NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 12 '更新日
                            ' 更新日 and 更新日時 read the same field,
                            ' StrPub_Field_Name_DataInputLastDay, and differ only in their format
                            ' strings and final flag: a date-only pattern with True here, a
                            ' date-and-time pattern with False in the next entry.
                            p_ItemName = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 13 '更新日時
                            ' Last defined case: this entry lands at index 13 with ColNo 13, so
                            ' Items ends with 14 elements.
                            p_ItemName = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        ' Reached first when p_nCount is 14; the exit comes before ReDim Preserve,
                        ' so no empty trailing slot is added.
                        Case Else
                            Exit Do
                    End Select
                    '---------------------------------------------------------------
                    ReDim Preserve Items(p_nCount)
                    ' ReDim Preserve just above extends Items to p_nCount + 1 elements while
                    ' keeping earlier entries, so the new item always lands in the last slot; the
                    ' whole Object array for the current case goes to the NSDOut_ItemName
                    ' constructor.
                    Items(p_nCount) = New NSDOut_ItemName(p_ItemName)
                    ' When the constructed item comes out with no display name, OutName is copied
                    ' into it, so the column is not left unlabelled whenever OutName has a value.
                    If String.IsNullOrEmpty(Items(p_nCount).DispName) Then
                        Items(p_nCount).DispName = Items(p_nCount).OutName
                    End If
                    ' Example: the 品名 entry at p_nCount 1 gets ColNo 1, and 更新日時 gets 13.
                    Items(p_nCount).ColNo = p_nRowCount
                    ' Non-Nothing only on the 使用種類 pass (p_nCount 10), so only Items(10) gets this
                    ' ValueInfo; other entries keep whatever the NSDOut_ItemName constructor gave
                    ' them.
                    If p_valueObj_UseInfo IsNot Nothing Then
                        Items(p_nCount).ValueInfo = p_valueObj_UseInfo
                    End If
                    p_nRowCount += 1
                    p_nCount += 1
                Loop
                ' Releases the helper reference; reached only when the loop exits normally, not
                ' after a caught exception.
                p_typItemObj = Nothing
            Catch ex As Exception
            Finally
            End Try
        End Sub
    End Class
    '佐川急便----------------
    Public Class NSDWrite_GoodsSagawaInfoInfo
        ''' <summary>
        ''' One NSDWrite_ItemName per writable text field; entries 0 to 12 follow the order of
        ''' entries 0 to 12 of NSDOut_GoodsSagawaInfoInfo, and the 更新日時 output column has no
        ''' counterpart here.
        ''' </summary>
        Public Items() As NSDWrite_ItemName '項目数保持
        '初期化クラス（共通基礎設定）-------------------------------------------
        Public Sub New()
            Try
                Dim p_nCount As Integer = 0
                Dim p_nRowCount As Integer = 0
                Dim p_typItemObj As New NSDOut_ItemNameInfo
                ' Same counter-and-exit pattern as the output table: Case Else at p_nCount 13 ends
                ' the loop, leaving 13 elements indexed 0 to 12.
                Do Until (1 = 2)
                    Dim p_ItemName() As Object = Nothing
                    Select Case p_nCount
                        Case 0 '商品№
                            ' Each Write entry is a seven-element array: 100, a
                            ' NSD_GoodsSagawaInfo_TextIndex member, 0, the STYLE_NotChange text
                            ' style, False and two -1 values; across this table only the text
                            ' index differs.
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_No, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 '品名
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_HinName, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 'ワレモノ
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_Waremono, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 '精密機器
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_Seimitu, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 '食品
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_Syokuhin, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 5 'その他
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_Sonota, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 6 'クール
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_Cool, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 7 '容量区分
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_YouryouKbn, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 8 '容量
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_Youryou, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 9 'メモ
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_Memo, 0,
                                               NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 10 '使用種類
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_UseKind, 0,
                                               NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 11 '連動親データID
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_LinkDataParentID, 0,
                                               NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 12 '更新日
                            ' 更新日 maps to Txt_DataInputLastDay and is the last entry, so the
                            ' date-and-time output column has no writable field in this table.
                            p_ItemName = New Object() {100, NSD_GoodsSagawaInfo_TextIndex.Txt_DataInputLastDay, 0,
                                               NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    '---------------------------------------------------------------
                    ReDim Preserve Items(p_nCount)
                    ' Unlike the Out table, no display-name fallback, column number or value list
                    ' is set afterwards; the NSDWrite_ItemName is stored exactly as built from its
                    ' array.
                    Items(p_nCount) = New NSDWrite_ItemName(p_ItemName)
                    p_nCount += 1
                Loop
                p_typItemObj = Nothing
            Catch ex As Exception
            Finally
            End Try
        End Sub
    End Class
#End Region

#Region " <<< 製造依頼情報(生成依頼情報) >>> "
    '制作----------------------------------------------------------------------------
    Public Class NSDSearch_GoodsSeinouInfo
        ''' <summary>
        ''' Search columns, initialised to Nothing and replaced by a two-element array (商品№ and
        ''' 記事・商品) as the constructor runs.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        '初期化クラス（共通基礎設定）-------------------------------------------
        Public Sub New()
            ' As in the other constructors, a caught exception is discarded and Item keeps only
            ' what was assigned before it.
            Try
                Dim p_nCount As Integer = 0
                ' One display style, Style_All, is chosen before the loop and placed in every
                ' entry of this table, so changing it here changes all search columns together.
                Dim p_typDispType As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do Until (1 = 2)
                    Dim p_ItemName() As Object = Nothing
                    Select Case p_nCount
                        Case 0
                            ' Each Search entry has six elements: label, field name, 100, two
                            ' empty strings and the shared display style.
                            p_ItemName = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", p_typDispType}
                        Case 1
                            ' 記事・商品 reads the same Str_HinName field that the courier tables label
                            ' 品名.
                            p_ItemName = New Object() {"記事・商品", "Str_HinName", 100, "", "", p_typDispType}

                        ' Reached at p_nCount 2, so Item ends with elements 0 and 1.
                        Case Else
                            Exit Do
                    End Select
                    '---------------------------------------------------------------
                    ReDim Preserve Item(p_nCount)
                    ' Item is grown by ReDim Preserve just above, so earlier search entries
                    ' survive each resize.
                    Item(p_nCount) = New NSDSearch_ItemName(p_ItemName)
                    p_nCount += 1
                Loop
            Catch ex As Exception
            Finally
            End Try
        End Sub
    End Class
    '制作受注情報表示用情報-------------------------------------------------------------
    Public Class NSDOut_GoodsSeinouInfoInfo
        ''' <summary>
        ''' Output columns for manufacturing requests: a shorter form of the courier table with 商品№,
        ''' 記事・商品, メモ, 使用種類, 連動親データID and the two update-date columns, seven entries in all.
        ''' </summary>
        Public Items() As NSDOut_ItemName '項目数保持
        '初期化クラス（共通基礎設定）-------------------------------------------
        Public Sub New()
            Try
                Dim p_nCount As Integer = 0
                Dim p_nRowCount As Integer = 0
                Dim p_typItemObj As New NSDOut_ItemNameInfo
                Do Until (1 = 2)
                    Dim p_ItemName() As Object = Nothing
                    ' Reset to Nothing on every pass for the same reason as in the courier table,
                    ' so the value list reaches only the 使用種類 entry.
                    Dim p_valueObj_UseInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case p_nCount
                        Case 0 '商品№
                            p_ItemName = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 1 '記事・商品
                            p_ItemName = New Object() {"記事・商品", "Str_HinName", -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 2 'メモ
                            p_ItemName = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 3 '使用種類
                            p_ItemName = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Here 使用種類 sits at index 3, so Items(3) is the only entry given the
                            ' use-kind value list.
                            p_valueObj_UseInfo = p_typItemObj.GetItemNameValueInfo_UseInfo()
                        Case 4 '連動親データID
                            p_ItemName = New Object() {"連動親データID", "Int64_LinkDataParentID", -1, -1, "",
                                           NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                        Case 5 '更新日
                            p_ItemName = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                        Case 6 '更新日時
                            ' Last defined entry; Case Else at p_nCount 7 leaves Items with seven
                            ' elements, and this column gets ColNo 6.
                            p_ItemName = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "",
                                                       NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                        Case Else
                            Exit Do
                    End Select
                    '---------------------------------------------------------------
                    ReDim Preserve Items(p_nCount)
                    Items(p_nCount) = New NSDOut_ItemName(p_ItemName)
                    ' Same empty-display-name fallback as the courier output table, applied to
                    ' each entry right after construction.
                    If String.IsNullOrEmpty(Items(p_nCount).DispName) Then
                        Items(p_nCount).DispName = Items(p_nCount).OutName
                    End If
                    ' ColNo runs 0 to 6 in case order because p_nRowCount and p_nCount advance
                    ' together.
                    Items(p_nCount).ColNo = p_nRowCount
                    If p_valueObj_UseInfo IsNot Nothing Then
                        Items(p_nCount).ValueInfo = p_valueObj_UseInfo
                    End If
                    p_nRowCount += 1
                    p_nCount += 1
                Loop
                p_typItemObj = Nothing
            Catch ex As Exception
            Finally
            End Try
        End Sub
    End Class
    '表示項目追加分--------------------------------------------------------------------
    Public Class NSDWrite_GoodsSeinouInfoInfo
        ''' <summary>
        ''' Writable fields for manufacturing requests: six entries in the order of the first six
        ''' output columns, with no entry for the 更新日時 output column.
        ''' </summary>
        Public Items() As NSDWrite_ItemName '項目数保持
        '初期化クラス（共通基礎設定）-------------------------------------------
        Public Sub New()
            Try
                Dim p_nCount As Integer = 0
                Dim p_nRowCount As Integer = 0
                Dim p_typItemObj As New NSDOut_ItemNameInfo
                Do Until (1 = 2)
                    Dim p_ItemName() As Object = Nothing
                    Select Case p_nCount
                        Case 0 '商品№
                            ' Same seven-element layout as the courier Write table, with indexes
                            ' taken from NSD_GoodsSeinouInfo_TextIndex instead.
                            p_ItemName = New Object() {100, NSD_GoodsSeinouInfo_TextIndex.Txt_No, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 1 '記事・商品
                            p_ItemName = New Object() {100, NSD_GoodsSeinouInfo_TextIndex.Txt_HinName, 0,
                                                       NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 2 'メモ
                            p_ItemName = New Object() {100, NSD_GoodsSeinouInfo_TextIndex.Txt_Memo, 0,
                                               NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 3 '使用種類
                            p_ItemName = New Object() {100, NSD_GoodsSeinouInfo_TextIndex.Txt_UseKind, 0,
                                               NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case 4 '連動親データID
                            p_ItemName = New Object() {100, NSD_GoodsSeinouInfo_TextIndex.Txt_LinkDataParentID, 0,
                                               NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5 '更新日
                            ' Last entry; Case Else at p_nCount 6 ends the loop with Items indexed
                            ' 0 to 5.
                            p_ItemName = New Object() {100, NSD_GoodsSeinouInfo_TextIndex.Txt_DataInputLastDay, 0,
                                               NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                        Case Else
                            Exit Do
                    End Select
                    '---------------------------------------------------------------
                    ReDim Preserve Items(p_nCount)
                    ' Stored as built, with no column number or display-name step afterwards.
                    Items(p_nCount) = New NSDWrite_ItemName(p_ItemName)
                    p_nCount += 1
                Loop
                p_typItemObj = Nothing
            Catch ex As Exception
            Finally
            End Try
        End Sub
    End Class
#End Region

#Region " <<< 郵便発送情報(出荷依頼情報) >>> "
    '郵便-------------------------------------------------------------------------
    Public Class NSDSearch_GoodsYubinInfo
        ''' <summary>
        ''' Search columns for postal shipments: twelve entries built by the constructor, starting
        ''' as Nothing until the loop's first resize.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing
        '初期化クラス（共通基礎設定）-------------------------------------------
        Public Sub New()
            ' This Try has no Finally block, but the effect of a caught exception is the same as
            ' elsewhere: Item keeps the entries assigned before the failure.
            Try
                Dim p_nCount As Integer = 0
                ' Shared display style for every postal search entry, as in the manufacturing
                ' search table.
                Dim p_typDispType As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Do Until (1 = 2)
                    Dim p_ItemName() As Object = Nothing
                    Select Case p_nCount
                        Case 0 '商品№
                            ' Entries use the same six-element layout as the other search table;
                            ' besides 商品№ and 商品名 they add 商品番号, 色, サイズ and seven attribute
                            ' columns from クール種類 to セキュリティ.
                            p_ItemName = New Object() {"商品№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", p_typDispType}
                        Case 1 '商品番号
                            p_ItemName = New Object() {"商品番号", "Str_HinBan", 100, "", "", p_typDispType}
                        Case 2 '商品名
                            p_ItemName = New Object() {"商品名", "Str_HinName", 100, "", "", p_typDispType}
                        Case 3 '色
                            p_ItemName = New Object() {"色", "Str_Color", 100, "", "", p_typDispType}
                        Case 4 'サイズ
                            p_ItemName = New Object() {"サイズ", "Str_Size", 100, "", "", p_typDispType}
                        Case 5 'クール種類
                            ' クール種類 reads Str_Cool, the field the courier tables label クール.
                            p_ItemName = New Object() {"クール種類", "Str_Cool", 100, "", "", p_typDispType}
                        Case 6 'こわれもの
                            ' こわれもの reads Str_Waremono, the field the courier tables label ワレモノ.
                            p_ItemName = New Object() {"こわれもの", "Str_Waremono", 100, "", "", p_typDispType}
                        Case 7 'なまもの
                            p_ItemName = New Object() {"なまもの", "Str_Namamono", 100, "", "", p_typDispType}
                        Case 8 'ビン類
                            p_ItemName = New Object() {"ビン類", "Str_Bin", 100, "", "", p_typDispType}
                        Case 9 '逆様厳禁(逆さま厳禁)
                            p_ItemName = New Object() {"逆さま厳禁", "Str_Sakasama", 100, "", "", p_typDispType}
                        Case 10 '下積み厳禁
                            p_ItemName = New Object() {"下積み厳禁", "Str_Shitazumi", 100, "", "", p_typDispType}
                        Case 11 'セキュリティ
                            p_ItemName = New Object() {"セキュリティ", "Str_Security", 100, "", "", p_typDispType}
                        ' Reached at p_nCount 12, leaving Item indexed 0 to 11.
                        Case Else
                            Exit Do
                    End Select
                    '---------------------------------------------------------------
                    ReDim Preserve Item(p_nCount)
                    ' The NSDSearch_ItemName constructor receives the whole six-element array for
                    ' the current case.
                    Item(p_nCount) = New NSDSearch_ItemName(p_ItemName)
                    p_nCount += 1
                Loop
            Catch ex As Exception

            End Try
        End Sub
    End Class
    '表示項目追加分--------------------------------------------------------------------
    Partial Public Class NSDOut_GoodsYubinInfoInfo
        ''' <summary>
        ''' Output columns for postal shipments, declared with the same NSDOut_ItemName element type
        ''' as the other output tables.
        ''' </summary>
        Public Items() As NSDOut_ItemName '項目数保持
    End Class

#End Region

End Class
