' Builds the fixed column tables for a customer master file inside NSDSystemTable: an output table
' of 29 NSDOut_ItemName entries, an input table of 28 NSDWrite_ItemName entries and a search table
' of 3 NSDSearch_ItemName entries. Each constructor counts an index up from 0 and lets a Select
' Case produce one Object() argument array for that position. It grows its array with ReDim
' Preserve and stops at the first index that has no case. The input table's text-index names run
' in the same order as the output table's field names for positions 0 to 27, so edits to one
' table's order usually belong in the other too. The classes share no state beyond the Mdl_Common
' field-name values they read.
Option Strict On
''' <summary>
''' ローカル用　システムテーブル　主クラス部
''' </summary>
''' <remarks></remarks>
Partial Public Class NSDSystemTable
    Implements IDisposable

    ''' <summary>
    ''' 得意先マスターファイル　出力情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDOut_CustomerHyakaten02Info
        ''' <summary>
        ''' Output column descriptors in column order. The array is Nothing until the constructor
        ''' runs; afterwards it holds entries 0 to 28, one per numbered Case, and each entry's ColNo
        ''' equals its array position.
        ''' </summary>
        Public Items() As NSDOut_ItemName
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Any exception raised while building an entry is caught here and not rethrown, so the
            ' object is still created with whatever Items holds at that moment. Because ReDim
            ' Preserve runs before the constructor call, a throw inside New NSDOut_ItemName at
            ' index 10 leaves Items with 11 slots whose last slot, Items(10), is Nothing. A throw
            ' while setting DispName, ColNo or ValueInfo leaves that entry present but only partly
            ' set up.
            Try
                ' Serves both as the Select Case key and as the array index given to ReDim
                ' Preserve. It only ever rises by one, so the numbered cases must run 0, 1, 2 …
                ' with no gap: if Case 5 were removed, the pass at index 5 would fall into Case
                ' Else and columns 6 to 28 would never be built.
                Dim index As Integer = 0
                ' Column number written into each entry. It starts at 0 and rises on the same
                ' passes as index, so for every entry ColNo equals the array position; for example
                ' "仕入形態", built on the pass with index 5, gets ColNo 5.
                Dim colNo As Integer = 0
                ' Needed only by Case 25, which asks it for the value information attached to the
                ' "使用種類" column; it must exist before the loop because that call happens mid-loop.
                Dim db As New NSDOut_ItemNameInfo
                ' Repeats until a pass reaches Case Else. With cases 0 to 28 that gives 29 passes
                ' that each add one entry, then a 30th pass at index 29 that leaves without
                ' touching Items.
                While True
                    ' Declared inside the loop with an explicit Nothing so every pass starts
                    ' empty. Each numbered case assigns it, and Case Else exits before it is read,
                    ' so the NSDOut_ItemName constructor is never handed Nothing.
                    Dim arg As Object() = Nothing
                    ' Reset to Nothing on every pass. Only Case 25 fills it, so the ValueInfo
                    ' override further down touches that one column and every other column keeps
                    ' whatever its constructor set.
                    Dim valueInfo As NSDOut_ItemName_ValueInfo = Nothing
                    ' Each numbered case supplies ten values in the slot order labelled by the
                    ' trailing comments. The array is passed whole to the NSDOut_ItemName
                    ' constructor, so adding, dropping or swapping one value shifts every later
                    ' slot and silently changes a different setting; an Object() array gives no
                    ' compile-time check of count or type.
                    Select Case index
                        ' First column. Its field name comes from Mdl_Common.StrPub_Field_Name_No
                        ' rather than a literal, so changing that shared value moves this column,
                        ' and the search table's Index_No entry, to the new name together.
                        Case 0
                            arg =
                                    New Object() {
                                                "取引先№",         'OutName
                                                Mdl_Common.StrPub_Field_Name_No,             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 1 reads the literal field "Str_Name". The search table below
                        ' reads the same field but labels it "得意先名", so labels are set per table
                        ' and changing one does not change the other.
                        Case 1
                            arg =
                                    New Object() {
                                                "百貨店名",         'OutName
                                                "Str_Name",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Columns 2 to 23 share every setting with column 1 except label and field
                        ' name: Front and Rear -1, empty unit, Run_Normal, 0 decimal digits, empty
                        ' output format, "@" input format and a True last slot. A change meant for
                        ' all text columns has to be repeated in each of these cases.
                        Case 2
                            arg =
                                    New Object() {
                                                "IDコード",         'OutName
                                                "Str_IDCode",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' ColNo 3. Labels and field names are paired inside each case, so moving a
                        ' case moves its label and field together; only the column number and
                        ' array position change.
                        Case 3
                            arg =
                                    New Object() {
                                                "百貨店コード",         'OutName
                                                "Str_HCode",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 4; the input table keeps Txt_MiseCode at the same position 4, so
                        ' a reorder here is matched by the same reorder in
                        ' NSDWrite_CustomerHyakaten02Info to keep the two orders in step.
                        Case 4
                            arg =
                                    New Object() {
                                                "店コード",         'OutName
                                                "Str_MiseCode",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 5, used as the worked example for colNo: the sixth pass runs with
                        ' index 5, so this entry lands in Items(5) with ColNo 5.
                        Case 5
                            arg =
                                    New Object() {
                                                "仕入形態",         'OutName
                                                "Str_SiireKeitai",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 6 pairs with Txt_HinbetuNo at position 6 of the input table.
                        Case 6
                            arg =
                                    New Object() {
                                                "品別番号",         'OutName
                                                "Str_HinbetuNo",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' The label carries bracketed text that the field name "Str_A" does not;
                        ' label and field are separate slots, so display wording can change
                        ' without changing which field is read.
                        Case 7
                            arg =
                                    New Object() {
                                                "A(百貨店用)",         'OutName
                                                "Str_A",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 8 reads "Str_Nefuda"; column 18 reads a separate field,
                        ' "Str_NefudaHouHou", under a label beginning with the same characters, so
                        ' the two cases are not interchangeable.
                        Case 8
                            arg =
                                    New Object() {
                                                "値札",         'OutName
                                                "Str_Nefuda",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 9 pairs with Txt_TaxKind at position 9 of the input table.
                        Case 9
                            arg =
                                    New Object() {
                                                "税種",         'OutName
                                                "Str_TaxKind",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 10 reads "Str_TCode", and column 12 reads "Str_TName"; column 11
                        ' sits between them, so inserting a column here shifts the ColNo of both
                        ' later columns by one.
                        Case 10
                            arg =
                                    New Object() {
                                                "取引先コード",         'OutName
                                                "Str_TCode",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 11; the label and the part of the field name after "Str_" are the
                        ' same text here, but that is a choice per case, not a rule the code
                        ' enforces.
                        Case 11
                            arg =
                                    New Object() {
                                                "BR",         'OutName
                                                "Str_BR",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 12 pairs with Txt_TName at position 12 of the input table.
                        Case 12
                            arg =
                                    New Object() {
                                                "取引先名",         'OutName
                                                "Str_TName",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Columns 13 and 14 read "Str_NouhinArea" and "Str_MisedashiArea"; they
                        ' keep positions 13 and 14 in both tables.
                        Case 13
                            arg =
                                    New Object() {
                                                "納品場所",         'OutName
                                                "Str_NouhinArea",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        Case 14
                            arg =
                                    New Object() {
                                                "店出場所",         'OutName
                                                "Str_MisedashiArea",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 15 pairs with Txt_UribaName at position 15 of the input table.
                        Case 15
                            arg =
                                    New Object() {
                                                "売場名",         'OutName
                                                "Str_UribaName",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 16 reads "Str_NaisenNo" with ColNo 16.
                        Case 16
                            arg =
                                    New Object() {
                                                "内線",         'OutName
                                                "Str_NaisenNo",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 17 pairs with Txt_Tantousya at position 17 of the input table.
                        Case 17
                            arg =
                                    New Object() {
                                                "担当者",         'OutName
                                                "Str_Tantousya",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 18; see column 8 for the separate field with a similar label.
                        Case 18
                            arg =
                                    New Object() {
                                                "値札方法",         'OutName
                                                "Str_NefudaHouHou",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Columns 19, 20 and 21 read Str_ColumnB, Str_ColumnC and Str_ColumnD in
                        ' that order, and the input table keeps Txt_ColumnB, Txt_ColumnC and
                        ' Txt_ColumnD at the same three positions.
                        Case 19
                            arg =
                                    New Object() {
                                                "B欄",         'OutName
                                                "Str_ColumnB",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        Case 20
                            arg =
                                    New Object() {
                                                "C欄",         'OutName
                                                "Str_ColumnC",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        Case 21
                            arg =
                                    New Object() {
                                                "D欄",         'OutName
                                                "Str_ColumnD",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Columns 22 and 23 read Str_TaxCalc1 and Str_TaxCalc2 under different
                        ' labels; because each label is paired with its field inside the case,
                        ' swapping the two cases swaps their column numbers but never attaches a
                        ' label to the other field.
                        Case 22
                            arg =
                                    New Object() {
                                                "税額計算",         'OutName
                                                "Str_TaxCalc1",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        Case 23
                            arg =
                                    New Object() {
                                                "税抜計算",         'OutName
                                                "Str_TaxCalc2",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 24, like columns 0, 25, 27 and 28, takes its field name from a
                        ' shared Mdl_Common value, so it follows any change to that value without
                        ' an edit here.
                        Case 24
                            arg =
                                    New Object() {
                                                "メモ",         'OutName
                                                Mdl_Common.StrPub_Field_Name_Memo,             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Column 25 is the only case that does more than build arg: it also
                        ' fetches value information, and that assignment has to stay inside this
                        ' case so that it is not carried onto any other column.
                        Case 25
                            arg =
                                    New Object() {
                                                "使用種類",         'OutName
                                                Mdl_Common.StrPub_Field_Name_UseKind,             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                            ' The result is applied after construction in the With block below, so
                            ' it replaces whatever ValueInfo the constructor gave this entry; if
                            ' the call returns Nothing the check there skips it and the
                            ' constructor's value stays.
                            valueInfo = db.GetItemNameValueInfo_UseInfo()
                        ' Column 26 reads "Int64_LinkDataParentID" yet uses the same settings as
                        ' the string columns: "@" input format, empty output format and 0 decimal
                        ' digits.
                        Case 26
                            arg =
                                    New Object() {
                                                "連動親データID",         'OutName
                                                "Int64_LinkDataParentID",             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "",                                 'データ出力フォーマット
                                                "@",                                'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Columns 27 and 28 read the same field,
                        ' Mdl_Common.StrPub_Field_Name_DataInputLastDay, at two precisions: this
                        ' one writes with "yyyy/MM/dd" and column 28 with "yyyy/MM/dd HH:mm:ss",
                        ' so one stored value appears as date only here and with time there. Each
                        ' input format is spelled with different letters from its output format,
                        ' so edit each string on its own rather than copying one over the other.
                        Case 27
                            arg =
                                    New Object() {
                                                "更新日",         'OutName
                                                Mdl_Common.StrPub_Field_Name_DataInputLastDay,             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "yyyy/MM/dd",                       'データ出力フォーマット
                                                "yyyy/m/d",                         'データ入力フォーマット
                                                True                                '　基本ソート対象項目
                                            }
                        ' Last column, and the only one whose final slot is False; the date-only
                        ' form in column 27 keeps True, so both forms are output but only one of
                        ' them carries the flag.
                        Case 28
                            arg =
                                    New Object() {
                                                "更新日時",         'OutName
                                                Mdl_Common.StrPub_Field_Name_DataInputLastDay,             'FieldName
                                                -1,                                 'Front
                                                -1,                                 'Rear
                                                "",                                 'Unit
                                                NSD_OutItemRunStyle.Run_Normal,     '実行方法()
                                                0,                                  '小数点位置桁数
                                                "yyyy/MM/dd HH:mm:ss",              'データ出力フォーマット
                                                "yyyy/m/d h:mm:ss",                 'データ入力フォーマット
                                                False                                '　基本ソート対象項目
                                            }
                        ' Reached on the pass with index 29. It exits before ReDim Preserve, so
                        ' Items ends with exactly 29 entries (0 to 28) and no empty trailing slot.
                        Case Else
                            Exit While
                    End Select
                    ' Grows Items to index + 1 slots while keeping earlier entries; on the first
                    ' pass Items is Nothing and this creates a one-slot array. Every resize copies
                    ' the existing entries, so building 29 entries copies 0 + 1 + … + 28 = 406
                    ' references in total.
                    ReDim Preserve Items(index)
                    ' The whole argument array goes to the constructor; the steps below run
                    ' afterwards and take precedence: ColNo is always overwritten, DispName only
                    ' when empty, and ValueInfo only when this pass fetched one.
                    Items(index) = New NSDOut_ItemName(arg)
                    With Items(index)
                        ' Display-name fallback: when the constructor leaves DispName null or
                        ' empty, the entry shows .OutName; a DispName already set is kept as it
                        ' is.
                        If String.IsNullOrEmpty(.DispName) Then
                            .DispName = .OutName
                        End If
                        ' Column number comes from the loop counter, not from the argument array,
                        ' so it follows case order; the fourth case built gets ColNo 3.
                        .ColNo = colNo
                        ' True only on the pass for Case 25, since valueInfo is reset to Nothing
                        ' at the start of every pass.
                        If valueInfo IsNot Nothing Then
                            .ValueInfo = valueInfo
                        End If
                    End With
                    ' Both counters advance on every pass that builds an entry and no path skips
                    ' either, so they never drift apart.
                    colNo += 1
                    index += 1
                End While
                ' Releases the local reference once all 29 entries are built; this line is skipped
                ' when an exception jumps to the Catch.
                db = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class


    ''' <summary>
    ''' 得意先マスターファイル　入力クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDWrite_CustomerHyakaten02Info
        ''' <summary>
        ''' Input field descriptors, filled with positions 0 to 27 by the constructor. There is no
        ''' position 28: the update field, shown twice in the output table, has one entry here.
        ''' </summary>
        Public Items() As NSDWrite_ItemName
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' As in the output table, an exception is caught and not rethrown; a throw inside New
            ' NSDWrite_ItemName at index 7 leaves Items with 8 slots whose last slot is Nothing.
            Try
                ' Select Case key and array index; the numbered cases must run 0 to 27 with no
                ' gap, or the loop stops at the first missing number and drops every later entry.
                Dim index As Integer = 0
                Dim colNo As Integer = 0
                Dim db As New NSDOut_ItemNameInfo
                ' Makes 28 passes that each add one entry and leaves on the 29th pass, at index
                ' 28.
                While True
                    ' Starts each pass as Nothing; every numbered case assigns it and Case Else
                    ' exits first, so the constructor never receives Nothing.
                    Dim arg As Object() = Nothing
                    ' Each case builds seven values passed whole to the NSDWrite_ItemName
                    ' constructor; the second is the NSD_CustomerHyakaten02Info_TextIndex member
                    ' naming the text field. Position in this table and the enum member are
                    ' separate values, so reordering cases changes array positions without
                    ' changing which text index an entry carries.
                    Select Case index
                        ' Position 0 carries Txt_No, in line with output column 0. All 28 cases
                        ' share 100, 0, STYLE_NotChange, False, -1 and -1 and differ only in the
                        ' text index, so a change meant for every entry has to be repeated in each
                        ' case.
                        Case 0
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_No,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 1
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Name,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 2
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_IDCode,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 3
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_HCode,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 4
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_MiseCode,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        ' Position 5 carries Txt_SiireKeitai, as output column 5 reads
                        ' "Str_SiireKeitai"; the two tables follow the same order through position
                        ' 27.
                        Case 5
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_SiireKeitai,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 6
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_HinbetuNo,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 7
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_A,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 8
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Nefuda,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 9
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TaxKind,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 10
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TCode,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 11
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_BR,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 12
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TName,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 13
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_NouhinArea,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 14
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_MisedashiArea,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 15
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_UribaName,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 16
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_NaisenNo,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 17
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Tantousya,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        ' Position 18 carries Txt_NefudaHouHou, kept apart from Txt_Nefuda at
                        ' position 8 as in the output table.
                        Case 18
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_NefudaHouHou,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        ' Positions 19 to 21 carry Txt_ColumnB, Txt_ColumnC and Txt_ColumnD, and
                        ' positions 22 and 23 carry Txt_TaxCalc1 and Txt_TaxCalc2, matching the
                        ' output table's order.
                        Case 19
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_ColumnB,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 20
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_ColumnC,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 21
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_ColumnD,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 22
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TaxCalc1,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 23
                            arg =
                                    New Object() {
                                                100,                        'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_TaxCalc2,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        ' Positions 24 and 25 carry Txt_Memo and Txt_UseKind, matching output
                        ' columns that read Mdl_Common's Memo and UseKind field names; no value
                        ' information is attached to position 25 in this table.
                        Case 24
                            arg =
                                    New Object() {
                                                100,                          'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_Memo,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        Case 25
                            arg =
                                    New Object() {
                                                100,                          'TextBox Size
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_UseKind,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        ' Position 26 carries Txt_LinkDataParentID, in line with output column 26,
                        ' and uses the same settings as every other entry.
                        Case 26
                            arg =
                                    New Object() {
                                                100,
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_LinkDataParentID,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }
                        ' Last entry; Txt_DataInputLastDay is the single input entry for the
                        ' update field that the output table shows as two columns (27 and 28).
                        Case 27
                            arg =
                                    New Object() {
                                                100,
                                                NSDSystemTableWrite.NSD_CustomerHyakaten02Info_TextIndex.Txt_DataInputLastDay,
                                                0,                          'TextBox Size
                                                NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange,
                                                False,
                                                -1,
                                                -1
                                            }

                        ' Reached on the pass with index 28, leaving Items with exactly 28 entries
                        ' and no empty slot.
                        Case Else
                            Exit While
                    End Select
                    ' Grows Items by one slot while keeping earlier entries; the first pass turns
                    ' Nothing into a one-slot array, and after the pass with index 27 Items has 28
                    ' slots.
                    ReDim Preserve Items(index)
                    ' Each entry keeps whatever its constructor set; unlike the output table, this
                    ' loop applies no display name, column number or value information afterwards.
                    Items(index) = New NSDWrite_ItemName(arg)
                    index += 1
                End While
                db = Nothing
            Catch ex As Exception

            End Try
        End Sub
    End Class


    ''' <summary>
    ''' 得意先マスター検索情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSDSearch_CustomerKaguInfo
        ''' <summary>
        ''' Each member's value is both its Case label and its array position in Item: Index_No is
        ''' Item(0), Index_Name Item(1), Index_DataInputLastDay Item(2). Inserting a member without
        ''' a matching Case shifts later values up, sends the loop to Case Else at the new member
        ''' and drops every entry after it.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            ''' <summary>
            ''' Starting at 0 matters because the loop counter starts at 0; with a start of 1 the
            ''' first pass would hit Case Else and leave Item as Nothing.
            ''' </summary>
            Index_No = 0
            Index_Name
            Index_DataInputLastDay
        End Enum

        ''' <summary>
        ''' Stays Nothing if no entry is built; after the constructor it holds three entries indexed
        ''' by NSD_SearchIndexNo.
        ''' </summary>
        Public Item() As NSDSearch_ItemName = Nothing

        Public Sub New()
            ' Any exception is caught and not rethrown; a throw inside New NSDSearch_ItemName at
            ' index 1 leaves Item with two slots whose last slot is Nothing.
            Try
                Dim index As Integer = 0
                ' Chosen once before the loop and placed as the sixth value of all three entries,
                ' so every search item shares Style_All; changing it here changes them all.
                Dim dispListStyle As NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle =
                    NSDSystemTable.NSDSearch_ItemName.NSDDispListStyle.Style_All
                ' Makes three passes that build entries and leaves on the fourth, at index 3.
                While True
                    ' Starts each pass as Nothing; every Case assigns it before use and Case Else
                    ' exits first.
                    Dim arg As Object() = Nothing
                    Select Case index
                        ' Case labels are enum members, so the mapping follows NSD_SearchIndexNo.
                        ' This entry reads the same Mdl_Common field name as output column 0 and
                        ' input position 0, so all three tables follow that shared value.
                        Case NSD_SearchIndexNo.Index_No
                            arg =
                                    New Object() {
                                        "取引先№",                    'YomiName
                                        Mdl_Common.StrPub_Field_Name_No,                  'FieldName
                                        100,                        'Size
                                        "",                         'Tag
                                        "",                          'Control_YomiName
                                        dispListStyle
                                            }
                        ' Reads "Str_Name", the field output column 1 labels "百貨店名"; here the
                        ' label is "得意先名", and each table's label is independent of the others.
                        Case NSD_SearchIndexNo.Index_Name
                            arg =
                                    New Object() {
                                        "得意先名",                    'YomiName
                                        "Str_Name",                  'FieldName
                                        100,                        'Size
                                        "",                         'Tag
                                        "",                          'Control_YomiName
                                        dispListStyle
                                            }
                        ' Reads the update field through the same Mdl_Common value as output
                        ' columns 27 and 28 and input position 27.
                        Case NSD_SearchIndexNo.Index_DataInputLastDay
                            arg =
                                    New Object() {
                                        "更新日",                    'YomiName
                                        Mdl_Common.StrPub_Field_Name_DataInputLastDay,                  'FieldName
                                        100,                        'Size
                                        "",                         'Tag
                                        "",                          'Control_YomiName
                                        dispListStyle
                                            }

                        ' Reached at index 3, leaving Item with exactly three entries.
                        Case Else
                            Exit While
                    End Select
                    ' Grows Item by one slot while keeping earlier entries; the first pass turns
                    ' Nothing into a one-slot array.
                    ReDim Preserve Item(index)
                    ' The six values are passed whole in the slot order labelled by the trailing
                    ' comments: label, field name, 100, two empty strings and the shared display
                    ' style.
                    Item(index) = New NSDSearch_ItemName(arg)
                    index += 1
                End While
            Catch ex As Exception

            End Try
        End Sub

    End Class


    ''' <summary>
    ''' 得意先マスターファイル　出力情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDOut_CustomerKaguInfo
        ''' <summary>
        ''' Only this field is declared in this part, with no constructor here to fill it, so Items
        ''' starts as Nothing.
        ''' </summary>
        Public Items() As NSDOut_ItemName

    End Class


End Class
