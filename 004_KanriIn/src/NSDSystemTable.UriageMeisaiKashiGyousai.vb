' Defines the field lists for sales-detail rows in three tables: one for writing, one for
' searching and one for output. Each constructor steps a counter through a Select Case. Each index
' yields an Object() initializer, the member array grows by one with ReDim Preserve, and the
' initializer is wrapped in an item object. The first index with no Case ends the loop. The search
' and output lists share their first twelve field names in the same order, and both end with the
' memo and last-update fields. Every constructor swallows exceptions, so a failure leaves a partly
' filled array and no error reaches the caller.
Option Strict Off
Option Explicit On
Imports SyneLin.DBSyneLin
Imports SyneLin.NSDCommon
Imports System.Data.OleDb

Partial Public Class NSDSystemTable
#Region "売上明細間接データ構造"
#Region "売上明細間接書込み情報構造定義"
    Partial Public Class NSDWrite_Uriage_Meisai_Kashi_InfoInfo

        ''' <summary>
        ''' Fills Items with 28 write definitions, one for each case from 0 to 27. The bracketed
        ''' numbers in the case comments run two ahead of the case index, so case 0 is 【2】 and case
        ''' 27 is 【29】. Keep that offset in mind when matching a case to its field.
        ''' </summary>
        Sub New()

            '項目数
            Dim ItemCount As Integer
            Dim ColNo As Integer
            '初期化情報
            Dim InitInfo() As Object
            '項目個別情報
            Dim DataItemName_ValueInfo As NSDOut_ItemName_ValueInfo '出力データ

            ' Any exception in the loop is caught below and ends the constructor quietly, so
            ' creating this object never throws to the caller.
            Try
                ItemCount = 0
                ColNo = 0
                Dim DataItemNameInfo As NSDOut_ItemNameInfo = New NSDOut_ItemNameInfo()
                ' The loop has no condition of its own. It ends only through Exit Do in Case Else
                ' once ItemCount reaches 28, or through an exception.
                Do
                    ' Reset on each pass, so an index whose case sets nothing passes Nothing to
                    ' the item constructor rather than the previous item's initializer.
                    InitInfo = Nothing

                    '項目の初期情報を設定
                    Select Case ItemCount
                        '【2】データ記載№
                        Case 0
                            ' Every write initializer has the same seven slots and differs only in
                            ' the second one, the text-box index it binds to. The values 100, 0,
                            ' STYLE_NotChange, False, -1 and -1 repeat in all 28 cases, so
                            ' changing a shared setting means editing each case.
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_DAtamagaki_LinkNo, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【3】行№
                        Case 1
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_GyouNo, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【4】商品№
                        Case 2
                            ' Case order decides each item's position in Items. Inserting a case
                            ' here shifts every later item by one and requires renumbering the
                            ' cases after it.
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Goods_LinkNo, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【5】卸返品年月日(卸売上品区分)
                        Case 3
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_OrosiNewDay, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【6】品名
                        Case 4
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_HinName, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【7】共通コード
                        Case 5
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_CommonCode, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【8】摘要１
                        Case 6
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Contents1, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【9】摘要２
                        Case 7
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Contents2, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【10】荷合数量・ケース
                        Case 8
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NiawaseCaseSuu, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【11】ケース
                        Case 9
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_CaseSuu, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【12】荷合数量・ボール
                        Case 10
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NiawaseBallSuu, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【13】ボール
                        Case 11
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BallSuu, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【14】バラ
                        Case 12
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaraSuu, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【15】引合
                        Case 13
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Hikiai, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【16】無税単価
                        Case 14
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NoTaxTanka, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【17】無税金額
                        Case 15
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_NoTaxKin, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【18】売価単価
                        Case 16
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaikaTanka, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【19】売価金額
                        Case 17
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_BaikaKin, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【20】賞味期限
                        Case 18
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_SyoumiDay, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【21】備考
                        Case 19
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Bikou, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【22】原価金額の外税額１
                        Case 20
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxGenkaKin1, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【23】原価金額の外税額２
                        Case 21
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxGenkaKin2, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【24】原価金額の外税額３
                        Case 22
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxGenkaKin3, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【25】売価金額の外税額１
                        Case 23
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxBaikaKin1, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【26】売価金額の外税額２
                        Case 24
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxBaikaKin2, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【27】売価金額の外税額３
                        Case 25
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_TaxBaikaKin3, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【28】メモ
                        Case 26
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_Memo, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}
                            '【29】更新日
                        Case 27
                            ' This is the last write item, at index 27. The next index, 28, falls
                            ' into Case Else and stops the loop.
                            InitInfo = New Object() _
                                     {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Kashi_Info_TextIndex.Txt_DataInputLastDay, _
                                     0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, _
                                     False, -1, -1}

                        ' Leaving the loop here, before the ReDim below, keeps the array from
                        ' gaining an empty 29th slot.
                        Case Else
                            Exit Do
                    End Select

                    ' ReDim Preserve grows the array to ItemCount + 1 slots and keeps the earlier
                    ' items, so it must run before the assignment. At ItemCount 0 it creates the
                    ' first, one-slot array.
                    ReDim Preserve Items(ItemCount)
                    ' If the item constructor throws, the slot just added stays Nothing, and the
                    ' Catch leaves that empty slot at the end of Items.
                    Items(ItemCount) = New NSDWrite_ItemName(InitInfo)
                    ' The counter is both the next array index and the next Case selector. After a
                    ' full run it equals the number of items built, 28.
                    ItemCount = ItemCount + 1
                Loop
                DataItemNameInfo = Nothing
            Catch ex As Exception
                ' The error is neither reported nor rethrown. Items may hold fewer than 28
                ' entries, and the last one may be Nothing.
                Exit Sub
            End Try
        End Sub
    End Class
#End Region
#Region "売上明細間接検索項目構造定義"
    ''' <summary>
    ''' Holds the search fields for sales-detail rows in Item, which the constructor fills once with
    ''' 14 entries in case-index order.
    ''' </summary>
    Public Class NSDSearch_Uriage_Meisai_Gyousai_Info
        ''' <summary>
        ''' Starts as Nothing. After construction its length equals the number of passes that
        ''' reached the ReDim, which is 14 on success.
        ''' </summary>
        Public Item As NSDSearch_ItemName() = Nothing

        ''' <summary>
        ''' Builds the 14 search items. Each initializer pairs a display caption with a field name,
        ''' followed by the fixed width 100, two empty strings and the shared list style.
        ''' </summary>
        Sub New()
            '項目数
            Dim ItemCount As Integer
            '初期化情報
            Dim InitInfo As Object()

            Try
                ItemCount = 0
                ' One style value is shared by every entry, so changing Style_All here changes all
                ' 14 search items at once.
                Dim SearchItemStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' Follows the same counter-driven pattern as the write table. The counter both
                ' selects the case and indexes Item, and index 14, the first without a case, ends
                ' construction.
                Do
                    InitInfo = Nothing
                    Select Case ItemCount
                        Case 0
                            'データ記載№
                            InitInfo = New Object() _
                                     {"伝票ID", "Str_DAtamagaki_LinkNo", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 1
                            '行№
                            InitInfo = New Object() _
                                     {"行番号", "Str_GyouNo", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 2
                            '商品№
                            InitInfo = New Object() _
                                     {"商品№のID", "Str_Goods_LinkNo", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 3
                            '品名
                            InitInfo = New Object() _
                                     {"品名", "Str_HinName", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 4
                            '入数
                            InitInfo = New Object() _
                                     {"入数", "Str_IriSuu", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 5
                            'ケース数
                            InitInfo = New Object() _
                                     {"ケース数", "Str_CaseSuu", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 6
                            '数量
                            InitInfo = New Object() _
                                     {"数量", "Str_Suu", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 7
                            '納品数量
                            InitInfo = New Object() _
                                     {"納品数量", "Str_NouhinSuu", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 8
                            '引合
                            InitInfo = New Object() _
                                     {"引合", "Str_Hikiai", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 9
                            '単価
                            InitInfo = New Object() _
                                     {"単価", "Str_Tanka", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 10
                            '金額
                            InitInfo = New Object() _
                                     {"金額", "Str_Kin", _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 11
                            '明細備考
                            InitInfo = New Object() _
                                     {"明細備考", "Str_Bikou", _
                                      100, _
                                      "", "", SearchItemStyle}
                        ' Memo and last-update take their field names from the StrPub_ constants
                        ' instead of literal strings, so these two entries follow whatever those
                        ' constants hold.
                        Case 12
                            'メモ
                            InitInfo = New Object() _
                                     {"メモ", StrPub_Field_Name_Memo, _
                                      100, _
                                      "", "", SearchItemStyle}
                        Case 13
                            '更新日
                            InitInfo = New Object() _
                                     {"更新日", StrPub_Field_Name_DataInputLastDay, _
                                      100, _
                                      "", "", SearchItemStyle}

                        ' Uses Exit Sub where the other constructors use Exit Do. Nothing follows
                        ' the loop, so the effect is the same, and Item ends with 14 entries.
                        Case Else
                            Exit Sub
                    End Select

                    ' Adds one slot per pass and keeps the earlier entries. Index 13 gives a
                    ' 14-slot array.
                    ReDim Preserve Item(ItemCount)
                    Item(ItemCount) = New NSDSearch_ItemName(InitInfo)
                    ItemCount = ItemCount + 1
                Loop
            Catch ex As Exception
            End Try
        End Sub
    End Class
#End Region
#Region "売上明細間接出力項目構造定義"
    ''' <summary>
    ''' Output field list of 21 entries. The first twelve field names match the search list,
    ''' followed by six external-tax amount fields, the memo, and two renderings of the last-update
    ''' field.
    ''' </summary>
    Public Class NSDOut_Uriage_Meisai_Gyousai_InfoInfo
        '項目
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' Each pass builds one NSDOut_ItemName from a ten-slot initializer. It then fills in a
        ''' caption fallback and a column number, and attaches link-lookup information when the case
        ''' prepared it.
        ''' </summary>
        Sub New()
            Try

                '項目数
                Dim ItemCount As Integer
                Dim ColNo As Integer
                '初期化情報
                Dim InitInfo() As Object
                '項目個別情報
                Dim DataItemName_ValueInfo As NSDOut_ItemName_ValueInfo '出力データ
                Dim DisplayName As String
                Dim DataItemNameInfo As NSDOut_ItemNameInfo = New NSDOut_ItemNameInfo()
                ItemCount = 0
                ColNo = 0
                Do
                    InitInfo = Nothing
                    ' This reset must happen on every pass. Only case 2 builds value information,
                    ' and without the reset the goods lookup would also be attached to every item
                    ' after it.
                    DataItemName_ValueInfo = Nothing

                    Select Case ItemCount
                        Case 0
                            ' The initializer layout is caption, field name, -1, -1, an empty
                            ' string, run style, 0, two format strings and a flag. Most entries
                            ' use "" and "@" as the formats, while the two update entries use date
                            ' patterns.
                            InitInfo = New Object() _
                                   {"伝票ID", "Str_DAtamagaki_LinkNo", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 1
                            InitInfo = New Object() _
                                   {"行番号", "Str_GyouNo", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 2
                            '商品№
                            InitInfo = New Object() _
                                   {"商品№", "Str_Goods_LinkNo", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}

                            ' The goods number is the only output column whose value comes from
                            ' another table: the entry reads Str_No from Tbl_GoodsCommonInfo using
                            ' Value_GetLinkData. ValueCount 1 sizes ValueEntry to a single slot,
                            ' index 0, so the count and the entries must change together.
                            DataItemName_ValueInfo = New NSDOut_ItemName_ValueInfo()
                            With DataItemName_ValueInfo
                                '値の設定方法の固定化
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                '出力する項目の数
                                .ValueCount = 1
                                '出力項目数分の定義はする
                                ReDim .ValueEntry(.ValueCount - 1)
                                '何をどこから呼びしてくるのかを指定する
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry("", "", _
                                                                           NSDSystemTable.TableNo.Tbl_GoodsCommonInfo, _
                                                                           "Str_No")
                                'GroupNo IS 連番
                                .Int_GroupNo = 1
                            End With

                        Case 3
                            '品名
                            InitInfo = New Object() _
                                   {"品名", "Str_HinName", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 4
                            '入数
                            InitInfo = New Object() _
                                   {"入数", "Str_IriSuu", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 5
                            'ケース数
                            InitInfo = New Object() _
                                   {"ケース数", "Str_CaseSuu", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 6
                            '数量
                            InitInfo = New Object() _
                                   {"数量", "Str_Suu", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 7
                            '納品数量
                            InitInfo = New Object() _
                                   {"納品数量", "Str_NouhinSuu", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 8
                            '引合
                            InitInfo = New Object() _
                                   {"引合", "Str_Hikiai", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 9
                            '単価
                            InitInfo = New Object() _
                                   {"単価", "Str_Tanka", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 10
                            '金額
                            InitInfo = New Object() _
                                   {"金額", "Str_Kin", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}
                        Case 11
                            '明細備考
                            InitInfo = New Object() _
                                   {"明細備考", "Str_Bikou", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}

                        ' Cases 12 to 17 exist only in the output list. The search list goes
                        ' straight from the detail remark to the memo, so indexes in the two lists
                        ' stop matching after 11.
                        Case 12
                            '原価金額の外税額１
                            InitInfo = New Object() _
                                   {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}

                        Case 13
                            '原価金額の外税額２
                            InitInfo = New Object() _
                                   {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}

                        Case 14
                            '原価金額の外税額３
                            InitInfo = New Object() _
                                   {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}

                        Case 15
                            '売価金額の外税額１
                            InitInfo = New Object() _
                                   {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}

                        Case 16
                            '売価金額の外税額２
                            InitInfo = New Object() _
                                   {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}

                        Case 17
                            '売価金額の外税額３
                            InitInfo = New Object() _
                                   {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}

                        Case 18
                            'メモ
                            InitInfo = New Object() _
                                   {"メモ", StrPub_Field_Name_Memo, _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "", "@", True}

                        ' Both update entries read the same field. This one uses the date-only
                        ' pattern pair and sets the last flag to True.
                        Case 19
                            '更新日
                            InitInfo = New Object() _
                                   {"更新日", StrPub_Field_Name_DataInputLastDay, _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "yyyy/MM/dd", "yyyy/m/d", True}
                        ' Reads the same field as case 19 but with time-of-day patterns and the
                        ' last flag False, so the output gets two columns from one source field.
                        Case 20
                            '更新日時
                            InitInfo = New Object() _
                                   {"更新日時", StrPub_Field_Name_DataInputLastDay, _
                                    -1, -1, _
                                    "", _
                                    NSDSystemTable.NSD_OutItemRunStyle.Run_Normal, _
                                     0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        ' Reached at ItemCount 21. Items then holds 21 entries, with ColNo values
                        ' 0 to 20.
                        Case Else
                            Exit Do
                    End Select

                    ' The array must grow before the item is stored. At ItemCount 0 this creates
                    ' the first slot.
                    ReDim Preserve Items(ItemCount)
                    Items(ItemCount) = New NSDOut_ItemName(InitInfo)
                    ' This fallback keeps every column captioned: an item whose DispName comes out
                    ' empty takes its OutName instead.
                    If String.IsNullOrEmpty(Items(ItemCount).DispName) Then
                        Items(ItemCount).DispName = Items(ItemCount).OutName
                    End If
                    ' ColNo advances in step with ItemCount, so each item's column number equals
                    ' its array index. For example, the goods number is column 2.
                    Items(ItemCount).ColNo = ColNo

                    '値情報設定処理
                    If Not (DataItemName_ValueInfo Is Nothing) Then
                        ' Attached only when the current case built value information. Other items
                        ' keep whatever ValueInfo their own constructor gave them.
                        Items(ItemCount).ValueInfo = DataItemName_ValueInfo
                    End If
                    ColNo = ColNo + 1
                    '終了処理
                    ItemCount = ItemCount + 1
                Loop
                DataItemNameInfo = Nothing

            Catch ex As Exception
                ' A failure ends construction quietly. Items then holds only the entries finished
                ' before the error, and may end with a Nothing slot if the failure came after the
                ' ReDim.
                Exit Sub
            End Try
        End Sub
    End Class
#End Region
    Partial Public Class NSDWrite_Uriage_Meisai_Gyousai_InfoInfo
        ''' <summary>
        ''' This declaration has no initializer, so Items starts as Nothing.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
    End Class
#End Region
End Class
