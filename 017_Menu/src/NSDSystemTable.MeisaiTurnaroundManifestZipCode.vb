' Builds the column definitions used by the sales-detail turnaround export and write-back, the
' manifest slip master, and the postal-code master search, all as nested classes of
' NSDSystemTable. Each populated constructor walks an integer index through a Select Case and
' packs one positional Object array per column. It grows its Items or Item array by one with ReDim
' Preserve and stops at the first index that reaches Case Else. Output definitions also number
' their columns in order and fall back to the output name when the display name is blank. Several
' output classes leave Items unset, and every constructor swallows exceptions, so callers may see
' Nothing or a shorter array. Option Strict Off lets those Object arrays be handed to the item
' constructors without explicit casts.
Option Strict Off
Option Explicit On

Imports SyneLin.SyneLin

Partial Public Class NSDSystemTable : Implements IDisposable

#Region "売上明細一覧表 システムテーブル Part2"

    '############################################################################
    '#　テーブル
    '############################################################################

    ''' <summary>
    ''' インタフェース名：売上明細ターンアラウンド
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDOut_Uriage_Meisai_Turnaround_InfoInfo

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The empty Catch means any failure while building a column leaves Items holding only
            ' the entries completed before it, with no signal to the caller.
            Try
                ' index drives both the Select Case and the array slot; cases run 0 through 30, so
                ' a successful run ends with 31 entries and index 31 falls to Case Else.
                Dim index As Integer = 0
                ' colNo is incremented alongside index and never skipped, so ColNo always equals
                ' the entry's position, e.g. 品名 at index 3 gets ColNo 3.
                Dim colNo As Integer = 0
                Do
                    ' Reset on every pass so a stale array from the previous column can never be
                    ' reused.
                    Dim outItems() As Object = Nothing
                    ' Reset to Nothing each pass so the link lookup built for case 2 is not
                    ' carried onto the columns that follow it.
                    Dim valueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    Select Case index
                        Case 0 '伝票ID
                            ' The ten slots are positional and read by the NSDOut_ItemName
                            ' constructor. Every text column here ends with an empty string, "@"
                            ' and True; only the two update-date entries change the last three
                            ' slots.
                            outItems = New Object() {"伝票ID", "Str_DAtamagaki_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 1 '行番号
                            outItems = New Object() {"行番号", "Str_GyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 2 '商品№
                            outItems = New Object() {"商品№", "Str_Goods_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            ' Only this column gets a ValueInfo, making 商品№ resolve through linked
                            ' data instead of printing the stored value directly.
                            valueInfo = New NSDOut_ItemName_ValueInfo
                            With valueInfo
                                .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                .ValueCount = 1
                                ' ReDim sizes ValueEntry from ValueCount, so a count of 1 gives
                                ' exactly one slot, index 0; raising the count needs a matching
                                ' entry for every new slot.
                                ReDim .ValueEntry(.ValueCount - 1)
                                ' The single entry points at field Str_No of the
                                ' Tbl_GoodsCommonInfo table, with the first two slots left empty.
                                .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_GoodsCommonInfo, "Str_No"})
                                .Int_GroupNo = 1
                            End With

                        Case 3 '品名
                            outItems = New Object() {"品名", "Str_HinName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 4 '規格
                            outItems = New Object() {"規格", "Str_Kikaku", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 5 '商品コード
                            outItems = New Object() {"商品コード", "Str_GoodsCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 6 '色
                            outItems = New Object() {"色", "Str_Color", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 7 '入数
                            outItems = New Object() {"入数", "Str_IriSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 8 'サイズ
                            outItems = New Object() {"サイズ", "Str_Size", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 9 'ケース
                            outItems = New Object() {"ケース", "Str_CaseSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 10 '単位
                            outItems = New Object() {"単位", "Str_Unit", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 11 '訂正後数量
                            outItems = New Object() {"訂正後数量", "Str_TeiseiSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 12 '数量
                            outItems = New Object() {"数量", "Str_Suu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 13 '引合
                            outItems = New Object() {"引合", "Str_Hikiai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 14 '区分
                            outItems = New Object() {"区分", "Str_KBN", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 15 '原単価
                            outItems = New Object() {"原単価", "Str_GenkaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 16 '原価金額
                            outItems = New Object() {"原価金額", "Str_GenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 17 '訂正原価金額
                            outItems = New Object() {"訂正原価金額", "Str_TeiseiGenkaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 18 '売単価
                            outItems = New Object() {"売単価", "Str_BaikaTanka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 19 '売価金額
                            outItems = New Object() {"売価金額", "Str_BaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 20 '訂正売価金額
                            outItems = New Object() {"訂正売価金額", "Str_TeiseiBaikaKin", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 21 '備考
                            outItems = New Object() {"備考", "Str_Bikou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 22 '原価又は訂正原価金額の外税額1
                            outItems = New Object() {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 23 '原価又は訂正原価金額の外税額2
                            outItems = New Object() {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 24 '原価又は訂正原価金額の外税額3
                            outItems = New Object() {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 25 '売価金額又は訂正売価金額の外税額1
                            outItems = New Object() {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 26 '売価金額又は訂正売価金額の外税額2
                            outItems = New Object() {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 27 '売価金額又は訂正売価金額の外税額3
                            outItems = New Object() {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 28 'メモ
                            ' Memo, like the update-date field below, takes its field name from a
                            ' shared Mdl_Common constant rather than a literal, so the name
                            ' follows that constant wherever it is defined.
                            outItems = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                        Case 29 '更新日
                            ' 更新日 and 更新日時 both read the same DataInputLastDay field; this one
                            ' keeps only the date through the "yyyy/MM/dd" format and "yyyy/m/d"
                            ' pattern, and ends with True.
                            outItems = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                        Case 30 '更新日時
                            ' The same field shown with time of day; unlike every other column in
                            ' this list, the last slot is False.
                            outItems = New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}

                        Case Else

                            ' Exit Do runs before the ReDim, so Items has exactly as many elements
                            ' as there are cases; a new column must use the next consecutive
                            ' number, since a gap ends the loop early.
                            Exit Do

                    End Select

                    ' ReDim Preserve copies the array each pass to grow it by one; with 31 columns
                    ' the cost is negligible.
                    ReDim Preserve Items(index)
                    Items(index) = New NSDOut_ItemName(outItems)

                    ' A blank display name is replaced by the output name, so every entry ends up
                    ' with a non-empty label whenever OutName is set.
                    If (String.IsNullOrEmpty(Items(index).DispName) = True) Then

                        Items(index).DispName = Items(index).OutName

                    End If

                    Items(index).ColNo = colNo

                    ' Assigning only when set keeps whatever ValueInfo default NSDOut_ItemName
                    ' gives the other 30 columns.
                    If valueInfo IsNot Nothing Then
                        Items(index).ValueInfo = valueInfo
                    End If

                    colNo += 1

                    index += 1

                Loop

            Catch ex As Exception
            End Try

        End Sub

    End Class

    ''' <summary>
    ''' インタフェース名：売上明細ターンアラウンド
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDWrite_Uriage_Meisai_Turnaround_InfoInfo

        ''' <summary>
        ''' Filled by the constructor with 30 write definitions, indices 0 through 29, matching the
        ''' output list above except that it has no 更新日時 entry.
        ''' </summary>
        Public Items() As NSDWrite_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Same swallowed-exception pattern as the output definition: a failure leaves a
            ' partial Items array.
            Try
                Dim index As Integer = 0
                Do
                    Dim writeItems() As Object = Nothing
                    Select Case index
                        Case 0 '伝票ID
                            ' The seven slots are identical for every column except the second,
                            ' which picks the text-box index enum member, so each column is tied
                            ' to its own input field; the rest stay 100, 0, STYLE_NotChange,
                            ' False, -1, -1.
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_DAtamagaki_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 1 '行番号
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 2 '商品№
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Goods_LinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 3 '品名
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_HinName, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 4 '規格
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Kikaku, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 5 '商品コード
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GoodsCode, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 6 '色
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Color, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 7 '入数
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_IriSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 8 'サイズ
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Size, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 9 'ケース
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_CaseSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 10 '単位
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Unit, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 11 '訂正後数量
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiSuu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 12 '数量
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Suu, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 13 '引合
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Hikiai, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 14 '区分
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_KBN, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 15 '原単価
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GenkaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 16 '原価金額
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 17 '訂正原価金額
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiGenkaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 18 '売単価
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_BaikaTanka, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 19 '売価金額
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_BaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 20 '訂正売価金額
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TeiseiBaikaKin, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 21 '備考
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Bikou, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 22 '原価又は訂正原価金額の外税額1
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 23 '原価又は訂正原価金額の外税額2
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 24 '原価又は訂正原価金額の外税額3
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxGenkaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 25 '売価金額又は訂正売価金額の外税額1
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin1, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 26 '売価金額又は訂正売価金額の外税額2
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 27 '売価金額又は訂正売価金額の外税額3
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_TaxBaikaKin3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 28 'メモ
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Memo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case 29 '更新日
                            ' The last write entry, index 29, so index 30 reaches Case Else and
                            ' the loop ends.
                            writeItems = New Object() {100, NSDSystemTableWrite.NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                        Case Else

                            ' Leaving before the ReDim keeps the array at exactly one element per
                            ' case.
                            Exit Do

                    End Select

                    ' Grows Items by one and keeps the earlier entries; the new element is then
                    ' set from writeItems.
                    ReDim Preserve Items(index)
                    Items(index) = New NSDWrite_ItemName(writeItems)

                    index += 1

                Loop

            Catch ex As Exception
            End Try

        End Sub

    End Class

    ''' <summary>
    ''' 検索項目「マニフェスト伝票マスタ」を表すクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDSearch_ManifestDenpyouInfo

        ''' <summary>
        ''' The constructor sets Item to Nothing and adds no search columns, so every reader of Item
        ''' must handle Nothing.
        ''' </summary>
        Public Item() As NSDSearch_ItemName

        Public Sub New()
            '初期化
            Item = Nothing

        End Sub

    End Class


    ''' <summary>
    ''' インタフェース名:マニフェスト伝票マスタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDOut_ManifestDenpyouInfo

        ''' <summary>
        ''' Filled by the constructor below, in the order given by the
        ''' Enum_NSDOut_Upd_ManifestDenpyou values rather than by the textual order of the cases.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Any exception is swallowed here as well, leaving Items partly built and skipping the
            ' cleanup at the end of the loop.
            Try
                Dim index As Integer = 0
                Dim colNo As Integer = 0
                ' Created once before the loop and used only by the 交付担当者 case to build its link
                ' lookup, instead of one helper per column.
                Dim itemNameInfo As NSDOut_ItemNameInfo = New NSDOut_ItemNameInfo
                Do
                    ' The loop relies on the enum members covering 0 upward without gaps; the
                    ' first index that matches no member ends the loop, and any later members
                    ' would never be added.
                    Select Case index
                        Case Enum_NSDOut_Upd_ManifestDenpyou.Num_No '自社伝票No

                            ' Here the ReDim sits inside each case rather than after the Select,
                            ' which likewise keeps Case Else from adding an empty element.
                            ReDim Preserve Items(index)
                            Items(index) = New NSDOut_ItemName(New Object() {"自社伝票№", Mdl_Common.StrPub_Field_Name_JisyaDenpyouNo, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})


                        Case Enum_NSDOut_Upd_ManifestDenpyou.Num_GrantDay '交付年月日

                            ReDim Preserve Items(index)
                            ' A date column: "yyyy/MM/dd" formats the value, and the last slot
                            ' uses "yyyy/mm/dd", where the turnaround list uses "yyyy/m/d".
                            Items(index) = New NSDOut_ItemName(New Object() {"交付年月日", "Date_GrantDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True})


                        Case Enum_NSDOut_Upd_ManifestDenpyou.Num_GrantNo '交付番号

                            ReDim Preserve Items(index)
                            Items(index) = New NSDOut_ItemName(New Object() {"交付番号", "Str_GrantNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})


                        Case Enum_NSDOut_Upd_ManifestDenpyou.Num_GrantTantousya_LinkNo '交付担当者No

                            ReDim Preserve Items(index)
                            ' The header shown is 担当者No, while the case is the issuing person's
                            ' number; the stored field is Str_GrantTantousya_LinkNo.
                            Items(index) = New NSDOut_ItemName(New Object() {"担当者No", "Str_GrantTantousya_LinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True})
                            ' The ValueInfo comes from the helper, pointing the column at the No
                            ' field of the Tbl_Tantousya table, so it displays linked data rather
                            ' than the raw link number.
                            Items(index).ValueInfo = itemNameInfo.GetItemNameValueInfo_LinkData(TableNo.Tbl_Tantousya, Mdl_Common.StrPub_Field_Name_No)   '5.専用出力タイプ

                        Case Enum_NSDOut_Upd_ManifestDenpyou.Num_DataInputLastDay '更新日

                            ReDim Preserve Items(index)
                            ' As in the turnaround list, 更新日 and 更新日時 share the DataInputLastDay
                            ' field and differ only in their format slots and final flag.
                            Items(index) = New NSDOut_ItemName(New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/mm/dd", True})

                        Case Enum_NSDOut_Upd_ManifestDenpyou.Num_DataInputLastTime '更新日時

                            ReDim Preserve Items(index)
                            ' The final False matches the turnaround list's 更新日時 entry, so both
                            ' lists treat this column the same way.
                            Items(index) = New NSDOut_ItemName(New Object() {"更新日時", Mdl_Common.StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False})

                        Case Else

                            Exit Do

                    End Select

                    ' Runs after the Select for every case that built an entry; Case Else has
                    ' already left the loop, so Items(index) always exists here.
                    If (String.IsNullOrEmpty(Items(index).DispName) = True) Then

                        Items(index).DispName = Items(index).OutName

                    End If

                    ' colNo rises with index, so each column's ColNo equals its enum value, e.g.
                    ' 交付番号 gets ColNo equal to Num_GrantNo.
                    Items(index).ColNo = colNo

                    colNo += 1

                    index += 1

                Loop

                ' Releases the helper reference once all columns are built; on an exception this
                ' line is skipped.
                itemNameInfo = Nothing

            Catch ex As Exception
            End Try

        End Sub


    End Class

    ''' <summary>
    ''' インタフェース名：マニフェスト─収集運搬
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDOut_Manifest_Wastes_Info

        ''' <summary>
        ''' Never assigned: the constructor body does nothing, so Items stays Nothing for this
        ''' interface.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The empty Try block builds no columns; the Catch can only catch what an empty body
            ' could raise.
            Try

            Catch ex As Exception 'ゴミ対策
            End Try

        End Sub

    End Class

    ''' <summary>
    ''' インタフェース名：マニフェスト−産業廃棄物Ａ票
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDOut_DManifest_IndustrialWaste_A_Nonstop_Info

        ''' <summary>
        ''' Like the other manifest output classes here, Items stays Nothing after construction.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Constructor body is empty, so creating this object defines no output columns.
            Try

            Catch ex As Exception 'ゴミ対策
            End Try

        End Sub

    End Class


    ''' <summary>
    ''' インタフェース名：マニフェスト−産業廃棄物Ａ票─途中積中継
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDOut_Manifest_IndustrialWaste_A_Transshipment_Info

        ''' <summary>
        ''' Stays Nothing after construction; readers must check it before indexing.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' No columns are added here, so Items remains unset.
            Try

            Catch ex As Exception 'ゴミ対策
            End Try

        End Sub

    End Class


    ''' <summary>
    ''' インタフェース名：産廃工事関連廃棄物データ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDOut_IndustrialWaste_Construction_Relation_Waste_Data_Info

        ''' <summary>
        ''' Stays Nothing after construction, as no column definitions are built for this interface.
        ''' </summary>
        Public Items() As NSDOut_ItemName

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty constructor body; Items is left as declared.
            Try

            Catch ex As Exception 'ゴミ対策
            End Try

        End Sub

    End Class


    ''' <summary>
    ''' インタフェース名：郵便番号マスタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDSearch_ZipCode

        ''' <summary>
        ''' Filled by the constructor with ten search definitions, one per Enum_NSD_ZipCode_Search
        ''' member in enum order.
        ''' </summary>
        Public Item() As NSDSearch_ItemName

        Public Sub New()
            '初期化
            Item = Nothing

            ' An exception leaves Item with the entries built so far; if it strikes between a
            ' ReDim and the assignment below, the last slot stays Nothing.
            Try
                Dim index As Integer = 0
                ' The first six columns, from postal code through 町域, use Style_All; the last four
                ' use SearchStyle, set to Style_Unknown, so the two groups get different list
                ' styles.
                Dim style As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                Dim SearchStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_Unknown
                Do
                    Dim SearchItems() As Object = Nothing
                    ' Reset each pass so only the postal-code column gets Style_ZipCode; every
                    ' other column keeps Style_Normal.
                    Dim OutStyle As NSDOutDispStyle = NSDOutDispStyle.Style_Normal
                    Select Case index
                        ' The private enum starts at 0 and counts up without gaps, so index 0 to 9
                        ' each match one case and index 10 ends the loop.
                        Case Enum_NSD_ZipCode_Search.Num_ZipCode '郵便番号

                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            ' Six positional slots: label, field expression, a per-column integer,
                            ' two empty strings and the list style.
                            SearchItems = New Object() {"郵便番号", "Str_ZipCode", 70, "", "", style}
                            OutStyle = NSDOutDispStyle.Style_ZipCode

                        Case Enum_NSD_ZipCode_Search.Num_Address '住所

                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            ' The field expression names three fields joined by "+" inside a
                            ' single string, so NSDSearch_ItemName receives the combined form as
                            ' text, not a concatenated value.
                            SearchItems = New Object() {"住所", "Str_Ken+Str_City+Str_Town", 380, "", "", style}

                        Case Enum_NSD_ZipCode_Search.Num_Bikou '備考

                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            SearchItems = New Object() {"備考", "Str_Bikou", 120, "", "", style}

                        Case Enum_NSD_ZipCode_Search.Num_Ken  '都道府県


                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            SearchItems = New Object() {"都道府県", "Str_Ken", 70, "", "", style}

                        Case Enum_NSD_ZipCode_Search.Num_City '市町村

                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            SearchItems = New Object() {"市町村", "Str_City", 80, "", "", style}


                        Case Enum_NSD_ZipCode_Search.Num_Town '町域

                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            SearchItems = New Object() {"町域", "Str_Town", 100, "", "", style}

                        Case Enum_NSD_ZipCode_Search.Num_KoukyouCode '全国地方公共団体コード

                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            ' From here on the style slot is SearchStyle instead of style; a new
                            ' column must pick the right group.
                            SearchItems = New Object() {"全国地方公共団体コード", "Str_KoukyouCode", 100, "", "", SearchStyle}

                        Case Enum_NSD_ZipCode_Search.Num_Memo 'メモ

                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            ' Memo, use kind and update date take their field names from shared
                            ' Mdl_Common constants instead of literals.
                            SearchItems = New Object() {"メモ", Mdl_Common.StrPub_Field_Name_Memo, 100, "", "", SearchStyle}
                        Case Enum_NSD_ZipCode_Search.Num_UseKind '使用種類

                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            SearchItems = New Object() {"使用種類", Mdl_Common.StrPub_Field_Name_UseKind, 100, "", "", SearchStyle}

                        Case Enum_NSD_ZipCode_Search.Num_UpDay '更新日

                            '配列に要素を追加
                            ReDim Preserve Item(index)

                            ' The last search column, Num_UpDay with value 9; index 10 falls to
                            ' Case Else.
                            SearchItems = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", SearchStyle}

                        Case Else
                            ' Leaves before the assignment below, so SearchItems, still Nothing on
                            ' this path, is never passed to NSDSearch_ItemName.
                            Exit Do

                    End Select


                    ' Every non-Else case has already grown Item with its own ReDim, so this slot
                    ' exists when it is set.
                    Item(index) = New NSDSearch_ItemName(SearchItems)
                    ' Applied after construction, overriding the item's display style with
                    ' Style_Normal or, for the postal code only, Style_ZipCode.
                    Item(index).DispDataStyle = OutStyle
                    index += 1
                Loop

            Catch ex As Exception

            End Try


        End Sub


        ''' <summary>
        ''' Private to this class; its values double as array positions, so reordering members
        ''' reorders the search columns and a gap would end the loop early.
        ''' </summary>
        Private Enum Enum_NSD_ZipCode_Search
            Num_ZipCode = 0
            Num_Address
            Num_Bikou
            Num_Ken
            Num_City
            Num_Town
            Num_KoukyouCode
            Num_Memo
            Num_UseKind
            Num_UpDay

        End Enum

    End Class

    ''' <summary>
    ''' インタフェース名：郵便番号マスタ
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDOut_ZipCodeInfo

        ''' <summary>
        ''' Holds output column definitions for the postal-code master; nothing in this block
        ''' assigns it, so it starts as Nothing.
        ''' </summary>
        Public Items() As NSDOut_ItemName

    End Class

#End Region

End Class
