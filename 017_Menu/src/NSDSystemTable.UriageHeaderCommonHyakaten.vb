' Builds fixed descriptor tables for invoice header fields: one list for writing text boxes and
' two lists of output columns, each filled in a constructor. Every constructor counts Index up
' from 0, takes the Object array its Select Case gives for that index, appends it to Items, and
' stops at the first index that has no Case. The Case numbers must therefore stay contiguous, and
' the order of the Cases is the order of Items. The two output classes also give each item a
' column number equal to its position and a fallback display name. For the customer number and
' name they attach a lookup into TableNo.Tbl_CustomerCommonInfo.
Option Strict Off
Option Explicit On
Imports SyneLin

Partial Public Class NSDSystemTable
    Implements System.IDisposable

#Region "明細書込み用"
    '大項目NSDWrite_UriageCommonHeaderInfo_3=請求書全ての項目を書き込み用に定義している構造体
    Partial Public Class NSDWrite_UriageCommonHeaderInfo

        'NSD_UriageCommonHeader_TextIndex列挙体の並びを守る事
        'それぞれに順番に配列にいれていく
        Public Sub New()
            ' Any exception is caught and dropped, so construction still completes. Items then
            ' holds only the entries appended before the failure, and no error reaches the caller.
            Try
                Dim Index As Integer = 0

                Dim ItemNameInfo As New NSDOut_ItemNameInfo()
                With ItemNameInfo
                    ' The loop has no condition of its own; it ends only through Exit Do in Case
                    ' Else. That makes the highest Case number, 11, decide the count: 12 entries,
                    ' Items(0) to Items(11).
                    Do
                        ' The explicit "= Nothing" resets Value on every pass. A VB local declared
                        ' inside a loop without an initializer keeps its value from the previous
                        ' iteration.
                        Dim Value() As Object = Nothing

                        ' The position in Items is the position in this Select Case, so each Case
                        ' number must match the member order of NSD_UriageCommonHeader_TextIndex
                        ' named in each row. Inserting a row means renumbering every later Case.
                        Select Case Index
                            Case 0
                                ' All twelve rows share the same seven-element shape and differ
                                ' only in the second element, the TextIndex member. A new row
                                ' should copy this layout exactly, because NSDWrite_ItemName
                                ' receives the array positionally.
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_JisyaDenpyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 1
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_AitesakiDenpyouNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 2
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_AitesakiDenpyouNo2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 3
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_CustomerLinkNo, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 4
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_Customer_LinkNo2, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                            Case 5
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_Day01, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 6
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_Day02, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 7
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_Day3, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 8
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_SeikyuDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                            Case 9
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_DenpyouPrint, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            Case 10
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_DenpyouWriteStyle, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}

                            Case 11
                                Value = {100, NSDSystemTableWrite.NSD_UriageCommonHeader_TextIndex.Txt_DataInputLastDay, 0, NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange, False, -1, -1}
                            ' Reaching an index with no Case leaves before ReDim, so no empty
                            ' trailing element is ever added. With Index = 12 the array stays at
                            ' 12 entries.
                            Case Else
                                Exit Do
                        End Select

                        ' Items grows by one slot per pass, and Preserve keeps the entries already
                        ' built. On the first pass Index = 0 creates a one-element array. For 12
                        ' rows the array is reallocated 12 times.
                        ReDim Preserve Items(Index)
                        ' The descriptor is built from the positional array. Any change to the
                        ' element order in the rows above changes what NSDWrite_ItemName receives.
                        Items(Index) = New NSDWrite_ItemName(Value)

                        ' Index is both the Select Case selector and the slot in Items, so both
                        ' advance together.
                        Index = Index + 1
                    Loop
                End With
            Catch ex As Exception

            End Try
        End Sub

    End Class
#End Region


#Region "データベースへ書き込む構造体"

#Region "百貨店請求書のヘッダー部分の構造体"

#Region "百貨店請求書の共通部分の構造体"
    ''' <summary>
    ''' Output-column layout for the first invoice header table. The constructor produces 43 items,
    ''' Case 0 to 42, and each item's ColNo equals its index.
    ''' </summary>
    Public Class NSDOut_Uriage_Header_Hyakaten01_InfoInfo
        Public Items() As NSDOut_ItemName

        '売上分割データテーブルNSDOut_Tbl_Uriage_Header_Hyakaten01_Infoの全項目を書き込む為の構造体を作成する
        Public Sub New()
            ' As in the other constructors, an exception returns quietly and leaves Items holding
            ' only the entries built so far.
            Try
                ' ColCount starts at 0 and rises once per appended item, in step with Index, so
                ' ColNo ends up equal to the array position. Inserting a Case shifts the ColNo of
                ' every later item by one.
                Dim ColCount As Integer = 0
                Dim Index As Integer = 0
                Dim ItemNameInfo As New NSDOut_ItemNameInfo()

                With ItemNameInfo
                    '列ごとに変更があるようなら既設のカウントに加える

                    Do
                        ' Value and ValueInfoSetumei are both reset to Nothing each pass. Without
                        ' the initializer, the lookup built for Case 2 would carry into Case 3 and
                        ' later rows and be attached to them at the If below.
                        Dim Value() As Object = Nothing
                        ' This stays Nothing for plain columns. Only the Cases that build a lookup
                        ' description set it, and only a non-Nothing value is copied onto the
                        ' item.
                        Dim ValueInfoSetumei As NSDOut_ItemName_ValueInfo = Nothing
                        Select Case Index
                            Case 0
                                ' Row layout: element 0 is the Japanese label, element 1 the field
                                ' name, and elements 7 and 8 the format pair. String columns use
                                ' "" and "@", the Excel text number-format code. Date columns use
                                ' a .NET pattern such as "yyyy/MM/dd" with an Excel-style pattern
                                ' such as "yyyy/m/d". The other positions keep the same constants
                                ' in every row here.
                                Value = {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 1
                                Value = {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                ' The customer number is filled through a link lookup rather than
                                ' a plain column read. The lookup has one entry that reads column
                                ' "Str_No" of TableNo.Tbl_CustomerCommonInfo.
                                ValueInfoSetumei = New NSDOut_ItemName_ValueInfo
                                With ValueInfoSetumei
                                    .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                    .ValueCount = 1
                                    ' ValueEntry is sized from ValueCount, so with ValueCount = 1
                                    ' it becomes a one-element array, index 0. Raising ValueCount
                                    ' requires filling each added ValueEntry slot.
                                    ReDim .ValueEntry(.ValueCount - 1)
                                    ' The first two elements are passed empty, and only the table
                                    ' and column are supplied, positionally, to
                                    ' NSDOut_ItemName_ValueEntry.
                                    .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                    .Int_GroupNo = 0 'ひとつのグループとして検索 0以外なら同じ値を持つエントリーを同じグループとしてorで検索する
                                End With

                            Case 2
                                ' This uses the same lookup as Case 1 against the same customer
                                ' table, but reads column "Str_RName" to supply the customer name.
                                Value = {"得意先名", "Str_CustomerName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                ValueInfoSetumei = New NSDOut_ItemName_ValueInfo
                                With ValueInfoSetumei
                                    .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                    .ValueCount = 1
                                    ReDim .ValueEntry(.ValueCount - 1)
                                    .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                    .Int_GroupNo = 0 'ひとつのグループとして検索 0以外なら同じ値を持つエントリーを同じグループとしてorで検索する
                                End With

                            Case 3
                                Value = {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 4
                                Value = {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 5
                                ' Date columns differ from text columns only in the format pair:
                                ' "yyyy/MM/dd" as the .NET-style pattern and "yyyy/m/d" as the
                                ' Excel-style display pattern.
                                Value = {"日付", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 6
                                Value = {"納期", "Date_Day02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 7
                                Value = {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 8
                                Value = {"百貨店コード", "Str_HyakatenCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 9
                                Value = {"店別", "Str_MiseBetu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 10
                                Value = {"百貨店名", "Str_HyakatenName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 11
                                Value = {"品別番号", "Str_HinbetuNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 12
                                Value = {"税種", "Str_TaxKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 13
                                Value = {"種別(左)", "Str_Syubetu1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 14
                                Value = {"種別(右)", "Str_Syubetu2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True} '14までは項目毎にそれぞれExcel列挙体と対応している
                            Case 15
                                Value = {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True} '一列目 h欄 17:20
                            Case 16
                                Value = {"取引先名", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 17
                                Value = {"納品場所", "Str_NouhinArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 18
                                Value = {"店出場所", "Str_MisedasiArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 19
                                Value = {"売場名", "Str_UribaArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 20
                                Value = {"内線電話", "Str_NaisenTEL", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 21
                                Value = {"担当者", "Str_Tantousya", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                            Case 22
                                ' Field name Str_Meisai_Field_A exists only in this table. The
                                ' second header table uses Str_Field_A at a different position.
                                Value = {"明細A欄", "Str_Meisai_Field_A", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                'このヘッダー部の明細A欄は共通明細ヘッダーの場所取得用
                            Case 23
                                Value = {"B欄", "Str_Field_B", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 24
                                Value = {"C欄", "Str_Field_C", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 25
                                Value = {"摘要", "Str_Tekiyo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 26
                                Value = {"納品合計数", "Str_TotalSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 27
                                Value = {"納品訂正合計数", "Str_TeiseiTotalSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 28
                                Value = {"合計原価金額", "Str_TotalGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 29
                                Value = {"合計訂正原価金額", "Str_TeiseiTotalGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 30
                                Value = {"合計売価金額", "Str_TotalBaika", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 31
                                Value = {"合計訂正売価金額", "Str_TeiseiTotalBaika", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 32
                                Value = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 33
                                Value = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 34
                                Value = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 35
                                Value = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 36
                                Value = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 37
                                Value = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 38
                                Value = {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 39
                                ' The label, field name and format are text ("@") even though the
                                ' field name is prefixed Int_. Only the formats of the date rows
                                ' differ from this pattern.
                                Value = {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 40
                                Value = {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 41
                                ' Cases 41 and 42 point at the same field,
                                ' StrPub_Field_Name_DataInputLastDay. One yields a date-only
                                ' column and the other a date-and-time column, "yyyy/MM/dd
                                ' HH:mm:ss".
                                Value = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                            Case 42
                                ' This is the only row whose last element is False. Every other
                                ' row in both output tables passes True.
                                Value = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                            ' The first missing Case, 43, ends the loop, so Items has exactly 43
                            ' entries.
                            Case Else
                                Exit Do
                        End Select

                        ' Items grows by one slot per pass, and Preserve keeps the earlier
                        ' descriptors.
                        ReDim Preserve Items(Index)
                        Items(Index) = New NSDOut_ItemName(Value)
                        ' If the descriptor's display name comes out empty, OutName is used, so
                        ' every item ends up with a display name.
                        If String.IsNullOrEmpty(Items(Index).DispName) Then
                            Items(Index).DispName = Items(Index).OutName
                        End If
                        ' Every item gets a zero-based column number. Items(28), the total cost
                        ' column Str_TotalGenka, gets ColNo 28 here.
                        Items(Index).ColNo = ColCount
                        ' Only rows that built a lookup, Cases 1 and 2, get ValueInfo replaced.
                        ' Every other item keeps whatever its constructor set.
                        If ValueInfoSetumei IsNot Nothing Then Items(Index).ValueInfo = ValueInfoSetumei
                        ColCount = ColCount + 1

                        Index = Index + 1

                    Loop
                End With

            Catch ex As Exception
                ' On any exception the constructor exits quietly, keeping the items appended up to
                ' that point.
                Return
            End Try

        End Sub

    End Class
#End Region

#Region "百貨店請求書の下段部（品別等）項目の構造体"
    ''' <summary>
    ''' Output-column layout for the second invoice header table, with 48 items, Case 0 to 47. It
    ''' repeats the first table's mechanism but inserts extra fields such as IDCode, MiseCode,
    ''' SiireKeitai, Nefuda, BR, TotalTax, TotalNoTax and Field_D. That insertion shifts the ColNo
    ''' of every column after them.
    ''' </summary>
    Public Class NSDOut_Uriage_Header_Hyakaten02_InfoInfo
        Public Items() As NSDOut_ItemName

        '売上分割データテーブルNSDOut_Tbl_Uriage_Header_Hyakaten02_Infoの全項目を書き込む為の構造体を作成する
        '2023.06.07 項目の並び順の変更を行う
        Public Sub New()
            ' An exception ends construction silently, and Items keeps only the entries built
            ' before it.
            Try
                Dim ColCount As Integer = 0
                Dim Index As Integer = 0
                Dim ItemNameInfo As New NSDOut_ItemNameInfo()

                With ItemNameInfo
                    '列ごとに変更があるようなら既設のカウントに加える

                    Do
                        ' Both locals are reset each pass, so a lookup built for Case 1 or 2
                        ' cannot leak onto later rows.
                        Dim Value() As Object = Nothing
                        Dim ValueInfoSetumei As NSDOut_ItemName_ValueInfo = Nothing
                        ' Changing the order here renumbers ColNo for every following item,
                        ' because ColNo follows the Case order.
                        Select Case Index
                            Case 0
                                ' Cases 0 to 4 match the first table in field name and position.
                                Value = {"自社伝票№", "Str_JisyaDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 1
                                Value = {"得意先№", "Str_CustomerLinkNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                ValueInfoSetumei = New NSDOut_ItemName_ValueInfo
                                With ValueInfoSetumei
                                    .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                    .ValueCount = 1
                                    ReDim .ValueEntry(.ValueCount - 1)
                                    ' This is the same customer-number lookup as in the first
                                    ' table: one entry reading "Str_No" from
                                    ' TableNo.Tbl_CustomerCommonInfo.
                                    .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_No"})
                                    .Int_GroupNo = 0 'ひとつのグループとして検索 0以外なら同じ値を持つエントリーを同じグループとしてorで検索する
                                End With
                            Case 2
                                Value = {"得意先名", "Str_CustomerName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                ValueInfoSetumei = New NSDOut_ItemName_ValueInfo
                                With ValueInfoSetumei
                                    .ValueStyle = NSD_OutItemValueStyle.Value_GetLinkData
                                    .ValueCount = 1
                                    ReDim .ValueEntry(.ValueCount - 1)
                                    ' This is the customer-name lookup, reading "Str_RName" from
                                    ' the same customer table.
                                    .ValueEntry(0) = New NSDOut_ItemName_ValueEntry(New Object() {"", "", TableNo.Tbl_CustomerCommonInfo, "Str_RName"})
                                    .Int_GroupNo = 0 'ひとつのグループとして検索 0以外なら同じ値を持つエントリーを同じグループとしてorで検索する
                                End With
                                '3.動かさないもの
                            Case 3
                                Value = {"伝票種類", "Str_DenpyouSubKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 4
                                Value = {"伝票番号", "Str_AitesakiDenpyouNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                ''1.エクセルの場所が変わったもの
                            Case 5
                                ' The date rows use Date_Day01 and Date_Day02 as in the first
                                ' table but with different labels. Only the label string differs
                                ' between the two tables for these fields.
                                Value = {"発注日", "Date_Day01", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 6
                                Value = {"納品予定日", "Date_Day02", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                            Case 7
                                Value = {"請求日", "Date_SeikyuDay", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}
                                ''2.場所は同じだが項目が切れているもの
                            Case 8
                                ' From this row on, positions drift from the first table. For
                                ' example, Str_HyakatenCode is index 8 there but index 9 here.
                                Value = {"IDコード", "Str_IDCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 9
                                Value = {"百貨店コード", "Str_HyakatenCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 10
                                Value = {"店コード", "Str_MiseCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                ''切れているもの 終わり 4.新しい項目増えているもの
                            Case 11
                                Value = {"百貨店名", "Str_HyakatenName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 12
                                Value = {"仕入形態", "Str_SiireKeitai", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 13
                                ' The field name here is Str_HinNo, while the first table uses
                                ' Str_HinbetuNo for the same label.
                                Value = {"品別番号", "Str_HinNo", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}

                            Case 14
                                ' In this table Str_Field_A sits at index 14, well before B and C,
                                ' which are at 26 and 27.
                                Value = {"A(百貨店用)", "Str_Field_A", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 15
                                Value = {"値札", "Str_Nefuda", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 16
                                Value = {"税種", "Str_TaxKind", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 17
                                Value = {"値札方法", "Str_NefudaHouhou", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 18
                                Value = {"取引先コード", "Str_TorihikisakiCode", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 19
                                Value = {"BR", "Str_BR", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 20
                                Value = {"取引先名", "Str_TorihikisakiName", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 21
                                Value = {"納品場所", "Str_NouhinArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 22
                                ' The field name here is Str_MisedashiArea, while the first table
                                ' spells it Str_MisedasiArea. Each table keeps its own spelling.
                                Value = {"店出場所", "Str_MisedashiArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 23
                                Value = {"売場名", "Str_UribaArea", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 24
                                Value = {"担当者", "Str_Tantousya", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 25
                                Value = {"内線電話", "Str_NaisenTEL", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                                '5.動かしたもの
                            Case 26
                                Value = {"B欄", "Str_Field_B", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 27
                                Value = {"C欄", "Str_Field_C", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 28
                                ' The field name here is Str_TotalOderSuu, which differs from the
                                ' first table's Str_TotalSuu.
                                Value = {"発注合計数", "Str_TotalOderSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 29
                                Value = {"訂正合計数", "Str_TotalTeiseiSuu", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 30
                                Value = {"原価金額合計", "Str_TotalGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 31
                                ' This column and Str_TotalNoTax at 34 exist only in this table.
                                ' Every column after 31 sits further right than in the first
                                ' table.
                                Value = {"税額", "Str_TotalTax", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 32
                                Value = {"訂正原価合計", "Str_TotalTeiseiGenka", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 33
                                Value = {"売価金額合計", "Str_TotalBaika", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 34
                                Value = {"税抜金額", "Str_TotalNoTax", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 35
                                Value = {"訂正売価合計", "Str_TotalTeiseiBaika", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 36
                                Value = {"D欄", "Str_Field_D", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 37
                                Value = {"原価又は訂正原価金額の外税額1", "Str_TaxGenkaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 38
                                Value = {"原価又は訂正原価金額の外税額2", "Str_TaxGenkaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 39
                                Value = {"原価又は訂正原価金額の外税額3", "Str_TaxGenkaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 40
                                Value = {"売価金額又は訂正売価金額の外税額1", "Str_TaxBaikaKin1", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 41
                                Value = {"売価金額又は訂正売価金額の外税額2", "Str_TaxBaikaKin2", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 42
                                Value = {"売価金額又は訂正売価金額の外税額3", "Str_TaxBaikaKin3", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 43
                                Value = {"発行フラグ", "Str_DenpyouPrint", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 44
                                Value = {"伝票の書き込みスタイル", "Int_DenpyouWriteStyle", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 45
                                Value = {"明細ID", "Int64_MeisaiID", -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "", "@", True}
                            Case 46
                                ' As in the first table, Cases 46 and 47 share
                                ' StrPub_Field_Name_DataInputLastDay, producing one date-only
                                ' column and one date-and-time column.
                                Value = {"更新日", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd", "yyyy/m/d", True}

                            Case 47
                                ' This is the only row here with False as its last element.
                                Value = {"更新日時", StrPub_Field_Name_DataInputLastDay, -1, -1, "", NSD_OutItemRunStyle.Run_Normal, 0, "yyyy/MM/dd HH:mm:ss", "yyyy/m/d h:mm:ss", False}
                            Case Else
                                ' The first missing Case, 48, ends the loop, leaving exactly 48
                                ' items.
                                Exit Do
                        End Select

                        ' Items grows by one slot per pass, keeping earlier entries through
                        ' Preserve.
                        ReDim Preserve Items(Index)
                        Items(Index) = New NSDOut_ItemName(Value)
                        ' An empty display name falls back to OutName.
                        If String.IsNullOrEmpty(Items(Index).DispName) Then
                            Items(Index).DispName = Items(Index).OutName
                        End If
                        ' ColNo equals the item's position. For example, Str_TotalTax, Case 31,
                        ' gets ColNo 31.
                        Items(Index).ColNo = ColCount
                        ' Only Cases 1 and 2 replace ValueInfo with the customer lookup.
                        If ValueInfoSetumei IsNot Nothing Then Items(Index).ValueInfo = ValueInfoSetumei
                        ColCount = ColCount + 1

                        Index = Index + 1

                    Loop
                End With

            Catch ex As Exception
                ' Any exception ends the constructor quietly, leaving the partly built Items.
                Return
            End Try

        End Sub

    End Class
#End Region

#End Region

#Region "家具家電の項目全て取得可能な項目の構造体"
    Partial Public Class NSDOut_Uriage_Header_Kagu_InfoInfo
        '売上分割データテーブルNSDOut_Tbl_Uriage_Header_Kagu_Infoの全項目を書き込む為の構造体を作成する
        Public Items() As NSDOut_ItemName

    End Class
#End Region

#End Region

End Class
