' Maps a field number to an internal field name and its input settings for five goods tables, with
' one private function per table. Each function takes the field number and an
' NSD_PG_TableFieldInfo, marks the control as a text box, and fills in the label, IME mode,
' allowed characters and per-field limits for the matching case. It then writes the internal name
' to Str_InsideName and hands the info to SetExplanation. The name it returns is the same string
' stored on the info, and a number with no matching case returns Nothing.
Option Explicit On
Imports SyneLin

Partial Public Class NSDSystemTableWrite
    Implements System.IDisposable



    ''' <summary>
    ''' Handles field numbers 0 to 12, so the table has 13 fields. For example, a call with 9
    ''' returns StrPub_Field_Name_Memo and leaves the info with Style_Memo and a 2048 input count. A
    ''' call with 13 or -1 matches no case, so Str_InsideName is set to Nothing and Nothing is
    ''' returned. Only the properties named in the matched case are written; any other property
    ''' keeps the value it had when the info was passed in, such as Int_SkipGroupNo for field 0.
    ''' </summary>
    Private Function GetFieldName_GoodsKashiInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String


        ' Starts as Nothing, so an unmatched field number returns Nothing, and so does an
        ' exception thrown before any case assigns it.
        Dim FiledName As String = Nothing
        ' The Catch block is empty, so an exception anywhere below is dropped. The function then
        ' returns FiledName as it stood at that moment, and the info may be only partly filled.
        Try

            With ClsRef_Info
                ' This runs before the Select Case, for every field number including unmatched
                ' ones. No case changes it, so every field in this function ends up as a text box,
                ' even the use-kind field that gets a combo-box style.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' Cases 0 and 9 to 12 define the number, memo, use-kind, parent-ID and update-date
                ' fields that every function in this file also defines under the same internal
                ' names. Cases 1 to 8 are specific to this table.
                Select Case IntVal_FieldNo
                    Case 0
                        'ＮＯ
                        FiledName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        ' Field 0 pairs number-only input with the Style_CodeNo special style. It
                        ' sets no Int_SkipGroupNo or line count, the same as the shared fields at
                        ' 9 to 12.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        '品名
                        FiledName = "Str_HinName"
                        .Str_Name = "品名"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' Fields 1 to 8 here all carry Int_SkipGroupNo 6. The other four functions
                        ' use 7, 8, 9 and 10 for their own fields, so the value differs per table,
                        ' and a field copied from another function needs this number changed.
                        .Int_SkipGroupNo = 6
                        ' Int_MaxLineCount 2 is set for fields 1, 2, 5, 6 and 7 only. Fields 3, 4
                        ' and 8 set no line count and keep whatever the info already held.
                        .Int_MaxLineCount = 2
                    Case 2
                        '共通コード
                        FiledName = "Str_CommonCode"
                        .Str_Name = "共通コード"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        ' The common code is typed with the IME off but with INPUT_STRING.ALL, so
                        ' unlike field 0 it is not limited to digits. Field 8 uses the same
                        ' pairing.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                        .Int_MaxLineCount = 2
                    Case 3
                        '内容１
                        FiledName = "Str_Content1"
                        ' The internal name and the label differ here. Str_Content1 is the name
                        ' returned and stored, while the label is ボール内容; field 4 pairs
                        ' Str_Content2 with ケース内容 the same way.
                        .Str_Name = "ボール内容"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                    Case 4
                        '内容２
                        FiledName = "Str_Content2"
                        .Str_Name = "ケース内容"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                    Case 5
                        '引合
                        FiledName = "Str_Reference"
                        .Str_Name = "引合"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                        .Int_MaxLineCount = 2
                    Case 6
                        '明細備考
                        FiledName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                        .Int_MaxLineCount = 2
                    Case 7
                        '備考
                        FiledName = "Str_Bikou"
                        .Str_Name = "備考"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                        .Int_MaxLineCount = 2
                    Case 8
                        'データ取込コード
                        FiledName = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 6
                    Case 9
                        'メモ
                        FiledName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    Case 10
                        '使用種類
                        FiledName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        ' The use-kind field takes number-only input together with
                        ' Style_SetComboBoxValue. The special style, not Int_ControlKind, is what
                        ' marks it for combo values here.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        '「0:使用中|1:停止中|2:削除」と 3つあるけど ComboBoxの setValueは Itemで一つに付き 2つの情報を「:」()で切って渡せるので 複数追加する時は「|」()で切ってやって 3つデータにする。
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 11
                        '連動親データID
                        FiledName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力画面に表示は不可
                        .Bln_InputPgVisible = False

                    Case 12
                        '更新日
                        FiledName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        ' The update date uses the DateNo input string and the shared
                        ' StrPub_Field_Name_DataInputLastDay name. As the highest case, it fixes
                        ' the table at 13 fields.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo


                End Select

                '内部名称が用意してある場合のみ
                .Str_InsideName = FiledName

                '説明も最後に設定
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try


        ' Returns the same string just written to Str_InsideName. A Nothing result marks a number
        ' with no field in this table.
        Return FiledName
    End Function

    ''' <summary>
    ''' Follows the same pattern for a ten-field table (0 to 9), with Int_SkipGroupNo 7 on fields 1
    ''' to 5. The table has no common-code or content fields, so the shared fields sit lower than in
    ''' the first function: memo at 6, use kind at 7, parent ID at 8 and update date at 9. A call
    ''' with 10 or more returns Nothing.
    ''' </summary>
    Private Function GetFieldName_GoodsGyousaiInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim FiledName As String = Nothing
        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' As in every function here, there is no Case Else. Any number outside 0 to 9
                ' falls through and leaves FiledName as Nothing.
                Select Case IntVal_FieldNo
                    Case 0
                        'ＮＯ
                        FiledName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        '品名
                        FiledName = "Str_HinName"
                        .Str_Name = "品名"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7
                        .Int_MaxLineCount = 2

                    Case 2
                        '引合
                        FiledName = "Str_Reference"
                        .Str_Name = "引合"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' Unlike the first function's reference field, this one sets no
                        ' Int_MaxLineCount. Only fields 1, 3 and 4 in this table ask for two
                        ' lines.
                        .Int_SkipGroupNo = 7

                    Case 3
                        '明細備考
                        FiledName = "Str_MisaiBikou"
                        .Str_Name = "明細備考"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7
                        .Int_MaxLineCount = 2

                    Case 4
                        '備考
                        FiledName = "Str_Bikou"
                        .Str_Name = "備考"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7
                        .Int_MaxLineCount = 2
                    Case 5
                        'データ取込コード
                        FiledName = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 7
                    Case 6
                        'メモ
                        FiledName = StrPub_Field_Name_Memo

                        .Str_Name = "メモ"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' This is the same 2048 memo cap used by the other four functions.
                        .Int_MaxInputCount = 2048

                    Case 7
                        '使用種類
                        FiledName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        '「0:使用中|1:停止中|2:削除」と 3つあるけど ComboBoxの setValueは Itemで一つに付き 2つの情報を「:」()で切って渡せるので 複数追加する時は「|」()で切ってやって 3つデータにする。
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 8
                        '連動親データID
                        FiledName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力画面に表示は不可
                        .Bln_InputPgVisible = False

                    Case 9
                        '更新日
                        FiledName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo


                End Select

                '内部名称が用意してある場合のみ
                .Str_InsideName = FiledName

                '説明も最後に設定
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try


        ' Returns the internal name stored on the info, or Nothing when no case matched or an
        ' exception came before the assignment.
        Return FiledName

    End Function

    ''' <summary>
    ''' Uses the same ten-field layout as the previous function, with the shared fields at 6 to 9,
    ''' but marks fields 1 to 5 with Int_SkipGroupNo 8. Fields 1 to 4 all take Int_MaxLineCount 2,
    ''' while the data import code at 5 takes none. For example, a call with 7 returns
    ''' StrPub_Field_Name_UseKind with the combo-box style and contents, and a call with 10 returns
    ''' Nothing.
    ''' </summary>
    Private Function GetFieldName_GoodsTypeCInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim FiledName As String = Nothing
        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                    Case 0
                        'ＮＯ
                        FiledName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        '品名
                        FiledName = "Str_HinName"
                        .Str_Name = "品名"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                        .Int_MaxLineCount = 2

                    Case 2
                        '引合
                        FiledName = "Str_Reference"
                        .Str_Name = "引合"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                        ' Reference gets a two-line limit in this table, which the previous
                        ' function does not give it.
                        .Int_MaxLineCount = 2

                    Case 3
                        '明細備考
                        FiledName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                        .Int_MaxLineCount = 2

                    Case 4
                        '備考
                        FiledName = "Str_Bikou"
                        .Str_Name = "備考"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 8
                        .Int_MaxLineCount = 2
                    Case 5
                        'データ取込コード
                        FiledName = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' The data import code stays single-line in every function, with the IME
                        ' off and unrestricted characters.
                        .Int_SkipGroupNo = 8
                    Case 6
                        'メモ
                        FiledName = StrPub_Field_Name_Memo

                        .Str_Name = "メモ"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    Case 7
                        '使用種類
                        FiledName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        '「0:使用中|1:停止中|2:削除」と 3つあるけど ComboBoxの setValueは Itemで一つに付き 2つの情報を「:」()で切って渡せるので 複数追加する時は「|」()で切ってやって 3つデータにする。
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 8
                        '連動親データID
                        FiledName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力画面に表示は不可
                        .Bln_InputPgVisible = False

                    Case 9
                        '更新日
                        FiledName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo


                End Select

                '内部名称が用意してある場合のみ
                .Str_InsideName = FiledName

                '説明も最後に設定
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try


        ' Returns the stored internal name, or Nothing for a number past 9.
        Return FiledName

    End Function

    ''' <summary>
    ''' Handles thirteen fields (0 to 12) with Int_SkipGroupNo 9 on fields 1 to 8. The
    ''' table-specific fields are the product name, model number, code, order number, detail check,
    ''' detail summary, remarks and import code. The shared memo, use kind, parent ID and update
    ''' date sit at 9 to 12, the same positions they have in the first function.
    ''' </summary>
    Private Function GetFieldName_GoodsTypeEInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim FiledName As String = Nothing
        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                    Case 0
                        'ＮＯ
                        FiledName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        '商品名
                        FiledName = "Str_HinName"
                        ' The label here is 商品名, while the other functions use 品名, but the
                        ' internal name is the same Str_HinName. The returned key therefore
                        ' matches the other tables even though the screen label differs.
                        .Str_Name = "商品名"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' The name and model number fields set no line count. Fields 3 to 7 each
                        ' set two lines.
                        .Int_SkipGroupNo = 9

                    Case 2
                        '型番
                        FiledName = "Str_KataBan"
                        .Str_Name = "型番"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9

                    Case 3
                        '商品コード
                        FiledName = "Str_Code"
                        .Str_Name = "商品コード"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                        .Int_MaxLineCount = 2

                    Case 4
                        '発注№
                        FiledName = "Str_HatyuNo"
                        .Str_Name = "発注№"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        ' The order number is the only table-specific field in this file that is
                        ' limited to digits. Field 0, use kind and parent ID are the other
                        ' number-only fields.
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 9
                        .Int_MaxLineCount = 2

                    Case 5
                        '明細チェック
                        FiledName = "Str_MeisaiCheck"
                        .Str_Name = "明細チェック"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                        .Int_MaxLineCount = 2

                    Case 6
                        '明細摘要
                        FiledName = "Str_MeisaiTekiyou"
                        .Str_Name = "明細摘要"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                        .Int_MaxLineCount = 2

                    Case 7
                        '備考
                        FiledName = "Str_Bikou"
                        .Str_Name = "備考"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                        .Int_MaxLineCount = 2
                    Case 8
                        'データ取込コード
                        FiledName = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 9
                    Case 9
                        'メモ
                        FiledName = StrPub_Field_Name_Memo

                        .Str_Name = "メモ"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    ' Field 10 returns the same use-kind name and combo contents as in the first
                    ' function, because both tables place the shared fields at 9 to 12.
                    Case 10
                        '使用種類
                        FiledName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        '「0:使用中|1:停止中|2:削除」と 3つあるけど ComboBoxの setValueは Itemで一つに付き 2つの情報を「:」()で切って渡せるので 複数追加する時は「|」()で切ってやって 3つデータにする。
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 11
                        '連動親データID
                        FiledName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力画面に表示は不可
                        .Bln_InputPgVisible = False

                    Case 12
                        '更新日
                        FiledName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo

                End Select

                '内部名称が用意してある場合のみ
                .Str_InsideName = FiledName

                '説明も最後に設定
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try


        ' Returns the stored internal name, or Nothing for a number outside 0 to 12.
        Return FiledName
    End Function

    ''' <summary>
    ''' Handles seventeen fields (0 to 16), the most of any function here, with Int_SkipGroupNo 10
    ''' on fields 1 to 12. The shared fields sit at 13 to 16, so inserting a table-specific field
    ''' before the memo shifts the numbers of all four. For example, a call with 16 returns
    ''' StrPub_Field_Name_DataInputLastDay with DateNo input, and a call with 17 returns Nothing.
    ''' </summary>
    Private Function GetFieldName_GoodsSportsInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String


        Dim FiledName As String = Nothing
        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                    Case 0
                        'ＮＯ
                        FiledName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        '品名
                        FiledName = "Str_HinName"
                        .Str_Name = "品名"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        ' The name, part number, standard, the four sizes and the unit are all
                        ' single-line fields with the IME on, and they differ only in name, label
                        ' and internal name.
                        .Int_SkipGroupNo = 10

                    Case 2
                        '品番
                        FiledName = "Str_Hinban"
                        .Str_Name = "品番"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 3
                        '規格
                        FiledName = "Str_Kikaku"
                        .Str_Name = "規格"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 4
                        'サイズ①
                        FiledName = "Str_Size1"
                        ' The four size fields at 4 to 7 map in order to Str_Size1 through
                        ' Str_Size4, so size ③ is field 6.
                        .Str_Name = "サイズ①"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 5
                        'サイズ②
                        FiledName = "Str_Size2"
                        .Str_Name = "サイズ②"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10

                    Case 6
                        'サイズ③
                        FiledName = "Str_Size3"
                        .Str_Name = "サイズ③"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 7
                        'サイズ④
                        FiledName = "Str_Size4"
                        .Str_Name = "サイズ④"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 8
                        '単位
                        FiledName = "Str_Tani"
                        .Str_Name = "単位"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 9
                        '空欄
                        FiledName = "Str_Kuran"
                        .Str_Name = "空欄"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                        ' Only fields 9, 10 and 11 in this table set Int_MaxLineCount 2, and the
                        ' import code at 12 stays single-line.
                        .Int_MaxLineCount = 2
                    Case 10
                        '明細備考
                        FiledName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                        .Int_MaxLineCount = 2

                    Case 11
                        '備考
                        FiledName = "Str_Bikou"
                        .Str_Name = "備考"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                        .Int_MaxLineCount = 2
                    Case 12
                        'データ取込コード
                        FiledName = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 10
                    Case 13
                        'メモ
                        FiledName = StrPub_Field_Name_Memo

                        .Str_Name = "メモ"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    ' From here on, the cases repeat the shared fields found at the end of every
                    ' function, shifted to 13 to 16 by this table's extra size and unit fields.
                    Case 14
                        '使用種類
                        FiledName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力のスタイルも必要な場合は設定
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        '「0:使用中|1:停止中|2:削除」と 3つあるけど ComboBoxの setValueは Itemで一つに付き 2つの情報を「:」()で切って渡せるので 複数追加する時は「|」()で切ってやって 3つデータにする。
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 15
                        '連動親データID
                        FiledName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"

                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        '入力画面に表示は不可
                        .Bln_InputPgVisible = False

                    Case 16
                        '更新日
                        FiledName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        '入力の設定
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo


                End Select

                '内部名称が用意してある場合のみ
                .Str_InsideName = FiledName

                '説明も最後に設定
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try


        ' Returns the stored internal name, or Nothing when no case matched.
        Return FiledName
    End Function
End Class
