' Builds the input definition for one field of a goods table: the caller gives a field number and
' a record, and gets back the column name while the record is filled with how the field is
' entered. One function covers the common goods columns (fields 0 to 29), and three cover the
' variant goods tables (0 to 11, 0 to 11 and 0 to 10). All four follow the same steps: set the
' control kind to text box, pick the field by number, copy the returned column name into
' Str_InsideName, then pass the record to SetExplanation. An unknown number yields Nothing, and
' any exception is swallowed.
Option Explicit On

Imports System.Data.OleDb
Imports SyneLin.NSDTextBox

Partial Public Class NSDSystemTableWrite

#Region "内部関数群"

    '***************************************************************************
    '機能：商品（原価単価①～⑤、単価１～５、入数１～５、税金区分、分類ID１～３、
    '      メモ、使用種類、連動データID、更新日）テーブルの定義情報取得
    '引数：IntVal_FieldNo - [IN]フィールドNo
    '      Info() - [OUT]商品共通テーブルの定義情報
    '戻値：フィールド名
    '備考：
    '***************************************************************************
    Private Function GetFieldName_GoodsCommonInfo(ByVal IntVal_FieldNo As Integer _
                                                , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Starts as Nothing so that a field number no Case matches returns Nothing, and
        ' Str_InsideName is set to Nothing further down.
        Dim StrArrFieldName As String = Nothing

        ' The Catch below is empty, so a failure anywhere in the block is silent. The caller still
        ' gets whatever column name was assigned before the exception, possibly Nothing, with the
        ' record only partly filled.
        Try

            With ClsRef_Info
                ' Set before the Select so every field number, unmatched ones included, ends up
                ' with the text box kind. Properties a Case does not assign keep whatever value
                ' the record already held, since nothing here resets them.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' The Case numbers are the column order of the common goods table, 0 to 29.
                ' Inserting a field means renumbering every later Case, and the callers' loop
                ' bounds must match.
                Select Case IntVal_FieldNo
                    Case 0 '商品№
                        ' The number column uses the shared public name constant rather than a
                        ' literal, and so does each other function here. Only field 0 gets the
                        ' Style_CodeNo special input style.
                        StrArrFieldName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1 '略称
                        StrArrFieldName = "Str_RName"
                        .Str_Name = "略称"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                    Case 2 '原単価①
                        StrArrFieldName = "Str_GenkaTanka1"
                        .Str_Name = "原単価①"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        ' Int_SkipGroupNo 1 ties together fields 2 to 22 (cost prices, prices,
                        ' counts and tax kind). Fields 23 to 27 use group 2, and fields 0, 28 and
                        ' 29 are left without a group number here.
                        .Int_SkipGroupNo = 1
                    Case 3 '原単価②
                        StrArrFieldName = "Str_GenkaTanka2"
                        .Str_Name = "原単価②"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 4 '原単価③
                        StrArrFieldName = "Str_GenkaTanka3"
                        .Str_Name = "原単価③"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 5 '原単価④
                        StrArrFieldName = "Str_GenkaTanka4"
                        .Str_Name = "原単価④"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 6 '原単価⑤
                        StrArrFieldName = "Str_GenkaTanka5"
                        .Str_Name = "原単価⑤"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 7 '単価1
                        StrArrFieldName = "Str_Tanka1"
                        .Str_Name = "単価1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 8 '入数1
                        StrArrFieldName = "Str_Irisuu1"
                        .Str_Name = "入数1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        ' 入数1 is the only count with an initial value, "1". 入数2 to 入数5 get no
                        ' Str_InitValue from this code and keep whatever the record held.
                        .Str_InitValue = "1"
                        .Int_SkipGroupNo = 1
                    ' Price, count and price-per-count repeat as triples. For set n, 単価n is at
                    ' 7+3(n−1), 入数n at 8+3(n−1) and 単価入数n at 9+3(n−1). For example, n=3 gives 13,
                    ' 14 and 15, and n=5 gives 19, 20 and 21, matching the Cases below.
                    Case 9 '単価入数1
                        StrArrFieldName = "Str_TankaIrisuu1"
                        .Str_Name = "単価入数1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 10 '単価2
                        StrArrFieldName = "Str_Tanka2"
                        .Str_Name = "単価2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 11 '入数2
                        StrArrFieldName = "Str_Irisuu2"
                        .Str_Name = "入数2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 12 '単価入数2
                        StrArrFieldName = "Str_TankaIrisuu2"
                        .Str_Name = "単価入数2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 13 '単価3
                        StrArrFieldName = "Str_Tanka3"
                        .Str_Name = "単価3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 14 '入数3
                        StrArrFieldName = "Str_Irisuu3"
                        .Str_Name = "入数3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 15 '単価入数3
                        StrArrFieldName = "Str_TankaIrisuu3"
                        .Str_Name = "単価入数3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 16 '単価4
                        StrArrFieldName = "Str_Tanka4"
                        .Str_Name = "単価4"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 17 '入数4
                        StrArrFieldName = "Str_Irisuu4"
                        .Str_Name = "入数4"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 18 '単価入数4
                        StrArrFieldName = "Str_TankaIrisuu4"
                        .Str_Name = "単価入数4"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 19 '単価5
                        StrArrFieldName = "Str_Tanka5"
                        .Str_Name = "単価5"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 20 '入数5
                        StrArrFieldName = "Str_Irisuu5"
                        .Str_Name = "入数5"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 21 '単価入数5
                        StrArrFieldName = "Str_TankaIrisuu5"
                        .Str_Name = "単価入数5"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Money
                        .Int_SkipGroupNo = 1
                    Case 22 '税金区分
                        StrArrFieldName = "Str_TaxKind"
                        .Str_Name = "税金区分"
                        ' The tax kind is the one numeric field here set to ImeMode.NoControl
                        ' rather than Off.
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = INPUT_STRING.Number
                        ' A combo box value style paired with Str_ComboBoxContents. The initial
                        ' value "0" equals the leading part of the first entry.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_InitValue = "0"
                        ' Entries are separated by "|", and each has three parts separated by ":".
                        ' The leading parts 0, 1 and 2 are numbers, which fits the Number input
                        ' string set above.
                        .Str_ComboBoxContents = "0:外税①:11" & "|" _
                                             & "1:外税②:12" & "|" _
                                             & "2:外税③:13"
                        .Int_SkipGroupNo = 1
                    Case 23 '分類ID１
                        StrArrFieldName = "Str_Bunrui1ID"
                        .Str_Name = "分類1"
                        ' The three classification fields get distinct group numbers 1, 2 and 3.
                        ' All three link to field 0 of Tbl_Bunrui and share skip group 2 with メモ
                        ' and 使用種類.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_Bunrui
                        ' The link field number is stored as text, so IntToString turns field
                        ' number 0 into its string form.
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_SkipGroupNo = 2
                    Case 24 '分類ID２
                        StrArrFieldName = "Str_Bunrui2ID"
                        .Str_Name = "分類2"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_Bunrui
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_SkipGroupNo = 2
                    Case 25 '分類ID３
                        StrArrFieldName = "Str_Bunrui3ID"
                        .Str_Name = "分類3"
                        .Int_GroupNo = 3
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_Bunrui
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_SkipGroupNo = 2
                    Case 26 'メモ
                        StrArrFieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' The memo allows up to 2048 input characters. The same limit appears in
                        ' each of the four functions.
                        .Int_MaxInputCount = 2048
                        .Int_SkipGroupNo = 2
                    Case 27 '使用種類
                        StrArrFieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Same three-entry list as the other 使用種類 fields in this file. Unlike the
                        ' tax kind, no Str_InitValue is set for it here.
                        .Str_ComboBoxContents = "0:使用中:10" & "|" _
                                         & "1:停止中:30" & "|" _
                                         & "2:削除:90"
                        .Int_SkipGroupNo = 2
                    Case 28 '連動データID
                        StrArrFieldName = "Int64_LinkDataID"
                        .Str_Name = "連動データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        ' This field turns off both Bln_CtrlDataInput and Bln_InputPgVisible. The
                        ' parent link ID fields in the other functions only turn off
                        ' Bln_InputPgVisible.
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    ' The update date has no skip group and uses the DateNo input string.
                    Case 29 '更新日
                        StrArrFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.DateNo
                End Select
                ' Assigned after the Select so Str_InsideName always equals the returned name,
                ' including Nothing for an unmatched field number.
                .Str_InsideName = StrArrFieldName

                ' Called last, once the record holds this field's values, so anything
                ' SetExplanation takes from the record reflects the Case just applied.
                Call SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' The return is outside the Try, so it is reached on success and after a swallowed
        ' exception alike.
        Return StrArrFieldName

    End Function

    '***************************************************************************
    '機能：商品百貨店１（品名、A、単位、引合、明細D、連動親データID）テーブルの定義情報取得
    '引数：IntVal_FieldNo - [IN]フィールドNo
    '      Info() - [OUT]商品百貨店１テーブルの定義情報
    '戻値：フィールド名
    '備考：
    '***************************************************************************
    Private Function GetFieldName_GoodsHyakaten1Info(ByVal IntVal_FieldNo As Integer _
                                                   , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Nothing unless a Case below matches, which makes numbers outside 0 to 11 return Nothing.
        Dim StrArrFieldName As String = Nothing

        ' Same silent error handling as the common table: the name assigned so far is returned
        ' even when a later step fails.
        Try

            With ClsRef_Info
                ' Set for every field number before the Select. Other properties are only
                ' overwritten where a Case assigns them.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' Twelve fields, 0 to 11. The meaning of a number here differs from the common
                ' table; for example, 8 is メモ here but 単価入数1 there.
                Select Case IntVal_FieldNo
                    Case 0 '商品№
                        StrArrFieldName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1 '品名
                        StrArrFieldName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        ' Skip group 3 covers fields 1 to 7 only. メモ and 使用種類 in this table get no
                        ' skip group, whereas in the common table they sit in group 2.
                        .Int_SkipGroupNo = 3
                        ' Two-line limit applies to 品名, A欄, 引合, 明細D欄 and 備考. 単位 and データ取込コード set
                        ' no line count.
                        .Int_MaxLineCount = 2
                    Case 2 'A欄
                        StrArrFieldName = "Str_A"
                        .Str_Name = "A欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                        .Int_MaxLineCount = 2
                    Case 3 '単位
                        StrArrFieldName = "Str_Unit"
                        .Str_Name = "単位"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                    Case 4 '引合
                        StrArrFieldName = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                        .Int_MaxLineCount = 2
                    Case 5 '明細D
                        ' The column is Str_MeisaiD but the displayed name is 明細D欄, so the two do
                        ' not match the Case comment exactly.
                        StrArrFieldName = "Str_MeisaiD"
                        .Str_Name = "明細D欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                        .Int_MaxLineCount = 2
                    Case 6 '初期備考
                        ' Column Str_Bikou is shown as 備考, although the Case comment calls it
                        ' 初期備考. The other two variant tables map it the same way.
                        StrArrFieldName = "Str_Bikou"
                        .Str_Name = "備考"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                        .Int_MaxLineCount = 2
                    Case 7 'データ取込コード
                        StrArrFieldName = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        ' The import code is free text (INPUT_STRING.ALL) but typed with the IME
                        ' off, unlike the other text fields of this table.
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3

                    Case 8 'メモ
                        StrArrFieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    ' The value list is identical to the common table's 使用種類, so a change to it
                    ' must be repeated in all four functions.
                    Case 9 '使用種類
                        StrArrFieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10" & "|" _
                                         & "1:停止中:30" & "|" _
                                         & "2:削除:90"
                    Case 10 '連動親データID
                        StrArrFieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        ' Only hidden from the input screen. Bln_CtrlDataInput is not touched
                        ' here, unlike 連動データID in the common table.
                        .Bln_InputPgVisible = False

                    Case 11 '更新日
                        StrArrFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.DateNo
                End Select
                ' Mirrors the returned column name, so it becomes Nothing when the field number
                ' matched no Case.
                .Str_InsideName = StrArrFieldName

                ' Called without Call, which behaves the same as the Call form used in the common
                ' function.
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' Reached both after normal completion and after a swallowed exception.
        Return StrArrFieldName

    End Function

    '***************************************************************************
    '機能：商品百貨店０２（品名、商品コード、単位、照合、明細D、備考、連動親データID）テーブルの定義情報取得
    '引数：IntVal_FieldNo - [IN]フィールドNo
    '      Info() - [OUT]商品百貨テーブルの定義情報
    '戻値：フィールド名
    '備考：
    '***************************************************************************
    Private Function GetFieldName_GoodsHyakaten02Info(ByVal IntVal_FieldNo As Integer _
                                                   , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Nothing unless one of the twelve Cases, 0 to 11, matches.
        Dim StrArrFieldName As String = Nothing

        ' Errors are discarded, and the caller gets no indication beyond a possibly Nothing or
        ' partly filled result.
        Try

            With ClsRef_Info
                ' Applied to every field number. Properties not assigned below keep their previous
                ' values in the record.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' Field numbers follow this table's own column order. Numbers 8 to 11 line up with
                ' the first variant table (メモ, 使用種類, parent ID, 更新日), but 2 and 4 point to
                ' different columns.
                Select Case IntVal_FieldNo
                    Case 0 '商品№
                        StrArrFieldName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1 '品名
                        StrArrFieldName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        ' Skip group 4 is used only by this table, for fields 1 to 7.
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 2 '商品コード
                        ' Product code is entered with the IME off but allows any characters, and
                        ' it is limited to two lines like the name.
                        StrArrFieldName = "Str_SCode"
                        .Str_Name = "商品コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 3  '単位
                        ' 単位 has no line count limit here, matching the first variant table.
                        StrArrFieldName = "Str_Unit"
                        .Str_Name = "単位"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                    Case 4  '照合
                        ' Column Str_Check, shown as 照合, takes the position that 引合 holds in the
                        ' first variant table.
                        StrArrFieldName = "Str_Check"
                        .Str_Name = "照合"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 5    '明細備考
                        ' Column Str_MeisaiBikou, shown as 明細備考, sits at number 5, where the first
                        ' variant table has Str_MeisaiD.
                        StrArrFieldName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 6    '初期備考
                        StrArrFieldName = "Str_Bikou"
                        .Str_Name = "備考"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2
                    Case 7  'データ取込コード
                        StrArrFieldName = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4

                    Case 8  'メモ
                        ' As in the other variant tables, the memo gets no skip group but keeps
                        ' the 2048-character limit.
                        StrArrFieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 9  '使用種類
                        StrArrFieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10" & "|" _
                                         & "1:停止中:30" & "|" _
                                         & "2:削除:90"
                    Case 10 '連動親データID
                        StrArrFieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        ' Hidden from the input screen only. Bln_CtrlDataInput keeps whatever
                        ' value the record already had.
                        .Bln_InputPgVisible = False

                    Case 11 '更新日
                        StrArrFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.DateNo
                End Select
                ' Copied after the Select so the record and the return value always agree.
                .Str_InsideName = StrArrFieldName

                ' Run after every property for this field is set.
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        Return StrArrFieldName

    End Function

    '***************************************************************************
    '機能：商品花具（品名、規格、引合、明細D、備考、連動親データID）テーブルの定義情報取得
    '引数：IntVal_FieldNo - [IN]フィールドNo
    '      Info() - [OUT]商品花具テーブルの定義情報
    '戻値：フィールド名
    '備考：
    '***************************************************************************
    Private Function GetFieldName_GoodsKaguInfo(ByVal IntVal_FieldNo As Integer _
                                              , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing for field numbers outside 0 to 10, which is one fewer field than the other
        ' variant tables.
        Dim StrArrFieldName As String = Nothing

        ' Any exception inside is dropped, and the partly built result is returned as it stands.
        Try

            With ClsRef_Info
                ' Set before the Select so even unmatched numbers are marked as text box fields.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' Eleven fields. There is no 単位 column, so from 3 onward each number is one lower
                ' than the same item in the first variant table; メモ is 7 here versus 8 there.
                Select Case IntVal_FieldNo
                    Case 0 '商品№
                        StrArrFieldName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1 '品名
                        StrArrFieldName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        ' Skip group 5 belongs to this table alone and covers fields 1 to 6. 品名
                        ' has no line count limit here, unlike the other variant tables.
                        .Int_SkipGroupNo = 5
                    Case 2  '規格
                        ' 規格 has no line count limit, and it is the only field in this table whose
                        ' column does not appear in the other functions.
                        StrArrFieldName = "Str_Kikaku"
                        .Str_Name = "規格"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                    Case 3  '引合
                        ' 引合 maps to column Str_Reference here, but to Str_Hikiai in the first
                        ' variant table, so the same label points at different column names.
                        StrArrFieldName = "Str_Reference"
                        .Str_Name = "引合"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 4    '明細備考
                        ' Same column name and two-line limit as 明細備考 in the second variant table.
                        StrArrFieldName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 5    '初期備考
                        StrArrFieldName = "Str_Bikou"
                        .Str_Name = "備考"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2
                    Case 6    'データ取込コード
                        ' The import code is the last member of skip group 5, typed with the IME
                        ' off.
                        StrArrFieldName = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                    Case 7  'メモ
                        StrArrFieldName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' The memo uses the same special style and 2048-character limit as the
                        ' other tables, with no skip group.
                        .Int_MaxInputCount = 2048
                    Case 8  '使用種類
                        StrArrFieldName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The combo list matches the other three 使用種類 definitions exactly.
                        .Str_ComboBoxContents = "0:使用中:10" & "|" _
                                         & "1:停止中:30" & "|" _
                                         & "2:削除:90"
                    Case 9  '連動親データID
                        StrArrFieldName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = INPUT_STRING.Number
                        ' Hidden from the input screen, as in the other variant tables.
                        ' Bln_CtrlDataInput is not changed.
                        .Bln_InputPgVisible = False

                    Case 10 '更新日
                        StrArrFieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        ' The update date takes the last field number, 10. A caller iterating 0 to
                        ' 11 as for the other variant tables would get Nothing at 11.
                        .Txt_InputString = INPUT_STRING.DateNo
                End Select
                ' Keeps the record's internal name equal to the value returned below.
                .Str_InsideName = StrArrFieldName

                ' Called after the Select and the name copy, so the record it receives is complete
                ' for this field.
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' Returned outside the Try, so on an exception the caller receives whatever name had been
        ' assigned before it.
        Return StrArrFieldName

    End Function

#End Region
End Class
