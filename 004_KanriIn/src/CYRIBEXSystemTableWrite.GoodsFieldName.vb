' Maps a field position to an internal field name for five goods tables, and fills in the display
' and input settings for that field on the CYRIBEX_PG_TableFieldInfo the caller passes by
' reference. Each function follows the same sequence: set the control kind to a text box, choose
' the field with Select Case, store the returned name in Str_InsideName, then pass the info to
' SetExplanation. In all five functions, position 0 is the No field and the last five positions
' are the data-import code, memo, use kind, link parent ID and last-update day, with the table's
' own columns in between. Exceptions are caught inside each function, so callers only see the
' returned name, which stays Nothing when no case matches.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Partial Public Class CYRIBEXSystemTableWrite
    Implements IDisposable

    ''' <summary>
    ''' Handles thirteen positions, 0 to 12, with the table's own columns at 1 to 7 (name, common
    ''' code, two content fields, reference and two remarks). Example: field 4 returns
    ''' "Str_Content2", labels it ケース内容, turns IME on, allows all characters and assigns skip group
    ''' 6, while Int_MaxLineCount keeps whatever value the caller supplied.
    ''' </summary>
    Private Function GetFieldName_GoodsKashiInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        ' Starts as Nothing, so the caller gets Nothing for an unmatched field number or for an
        ' exception raised before any case runs.
        Dim StrRet As String = Nothing
        Dim ClsTmpInfo As CYRIBEX_PG_TableFieldInfo

        Try

            ' Every setting below is written through ClsTmpInfo, which is assigned from the ByRef
            ' parameter. A property that the chosen case does not assign is never reset here, so
            ' it keeps the value the caller passed in.
            ClsTmpInfo = ClsRef_Info
            ' This is set before the Select Case, so even an unknown field number leaves the
            ' control kind as a text box. The use-kind case also keeps this kind and supplies its
            ' choice list through Int_Specially_InputStyle instead.
            ClsTmpInfo.Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox

            ' There is no Case Else, so a number outside 0 to 12, including a negative one,
            ' matches nothing, leaves StrRet as Nothing, and Str_InsideName then becomes Nothing
            ' too.
            Select Case IntVal_FieldNo
                Case 0
                    ' The No, Memo, UseKind and DataInputLastDay names come from Mdl_Common, so
                    ' all five goods tables share them; the other internal names are literal
                    ' strings in each function.
                    StrRet = Mdl_Common.StrPub_Field_Name_No
                    ClsTmpInfo.Str_Name = "商品№"
                    ' Position 0 turns IME off, uses the Number input kind and applies the
                    ' code-number style; the same three settings appear at position 0 in all five
                    ' functions.
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_CodeNo

                Case 1
                    StrRet = "Str_HinName"
                    ClsTmpInfo.Str_Name = "品名"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ' Skip group 6 is given to positions 1 to 8 of this function, and the four
                    ' other functions use 7, 8, 9 and 10 for their equivalent range. A field added
                    ' to the table-specific range here would take 6.
                    ClsTmpInfo.Int_SkipGroupNo = 6
                    ' A two-line limit is set for the name, common code, reference and both remark
                    ' fields, but not for the two content fields or the import code.
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 2
                    StrRet = "Str_CommonCode"
                    ClsTmpInfo.Str_Name = "共通コード"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 6
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 3
                    StrRet = "Str_Content1"
                    ClsTmpInfo.Str_Name = "ボール内容"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 6

                Case 4
                    StrRet = "Str_Content2"
                    ClsTmpInfo.Str_Name = "ケース内容"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 6

                Case 5
                    StrRet = "Str_Reference"
                    ClsTmpInfo.Str_Name = "引合"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 6
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 6
                    StrRet = "Str_MeisaiBikou"
                    ClsTmpInfo.Str_Name = "明細備考"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 6
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 7
                    StrRet = "Str_Bikou"
                    ClsTmpInfo.Str_Name = "備考"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 6
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 8
                    StrRet = "Str_DGetCode"
                    ClsTmpInfo.Str_Name = "データ取込コード"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 6

                Case 9
                    StrRet = Mdl_Common.StrPub_Field_Name_Memo
                    ClsTmpInfo.Str_Name = "メモ"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_Memo
                    ' The memo is the only field in this function that gets Int_MaxInputCount
                    ' (2048) and Style_Memo, and it gets no skip group.
                    ClsTmpInfo.Int_MaxInputCount = 2048

                Case 10
                    StrRet = Mdl_Common.StrPub_Field_Name_UseKind
                    ClsTmpInfo.Str_Name = "使用種類"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    ' The choice list has three entries separated by '|', each with three parts
                    ' separated by ':'. The leading 0, 1 and 2 are digits, consistent with the
                    ' Number input kind above, and the labels read in use, stopped and deleted.
                    ' The same string is repeated in all five functions, so a change must be made
                    ' in each of them.
                    ClsTmpInfo.Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                Case 11
                    StrRet = "Int64_LinkDataParentID"
                    ClsTmpInfo.Str_Name = "連動親データID"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ' The link parent ID is the only position with Bln_InputPgVisible set to
                    ' False; it keeps the Number input kind and gets no skip group.
                    ClsTmpInfo.Bln_InputPgVisible = False

                Case 12
                    StrRet = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    ClsTmpInfo.Str_Name = "更新日"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ' The last-update day uses the DateNo input kind and, like positions 0 and 9
                    ' to 11, gets no skip group.
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
            End Select

            ' Copies the returned name onto the info, so the return value and Str_InsideName
            ' always agree, and both are Nothing for an unmatched number.
            ClsTmpInfo.Str_InsideName = StrRet

            ' Called only after the chosen case and Str_InsideName have been written, so
            ' SetExplanation runs once the field's settings are complete. Note that it receives
            ' ClsRef_Info rather than the local ClsTmpInfo.
            Call SetExplanation(ClsRef_Info)

            ' Only the local variable is cleared; the ClsRef_Info parameter itself is not
            ' reassigned here.
            ClsTmpInfo = Nothing

        Catch ex As Exception

        End Try

        ' Returns StrRet as it stood when the Try block ended. If an exception occurs after a case
        ' has assigned StrRet, the name is still returned even though Str_InsideName or
        ' SetExplanation may have been skipped.
        Return (StrRet)

    End Function

    ''' <summary>
    ''' Handles ten positions, 0 to 9, and uses skip group 7 on positions 1 to 5. There are no
    ''' common-code or content columns, so the five shared trailing fields start at position 5.
    ''' Example: field 2 returns "Str_Reference", labels it 引合 and sets skip group 7, but unlike the
    ''' reference field in the function above it leaves Int_MaxLineCount unchanged.
    ''' </summary>
    Private Function GetFieldName_GoodsGyousaiInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        Dim StrRet As String = Nothing
        Dim ClsTmpInfo As CYRIBEX_PG_TableFieldInfo

        Try

            ClsTmpInfo = ClsRef_Info
            ClsTmpInfo.Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox

            ' Numbers of 10 or more, or negative numbers, match no case here.
            Select Case IntVal_FieldNo
                Case 0
                    StrRet = Mdl_Common.StrPub_Field_Name_No
                    ClsTmpInfo.Str_Name = "商品№"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_CodeNo

                Case 1
                    StrRet = "Str_HinName"
                    ClsTmpInfo.Str_Name = "品名"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 7
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 2
                    StrRet = "Str_Reference"
                    ClsTmpInfo.Str_Name = "引合"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 7

                Case 3
                    StrRet = "Str_MisaiBikou"
                    ClsTmpInfo.Str_Name = "明細備考"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 7
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 4
                    StrRet = "Str_Bikou"
                    ClsTmpInfo.Str_Name = "備考"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 7
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 5
                    StrRet = "Str_DGetCode"
                    ClsTmpInfo.Str_Name = "データ取込コード"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 7

                Case 6
                    StrRet = Mdl_Common.StrPub_Field_Name_Memo
                    ClsTmpInfo.Str_Name = "メモ"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_Memo
                    ClsTmpInfo.Int_MaxInputCount = 2048

                Case 7
                    StrRet = Mdl_Common.StrPub_Field_Name_UseKind
                    ClsTmpInfo.Str_Name = "使用種類"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    ClsTmpInfo.Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                Case 8
                    StrRet = "Int64_LinkDataParentID"
                    ClsTmpInfo.Str_Name = "連動親データID"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Bln_InputPgVisible = False

                Case 9
                    StrRet = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    ClsTmpInfo.Str_Name = "更新日"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
            End Select

            ClsTmpInfo.Str_InsideName = StrRet

            ' As in every function in this file, SetExplanation is the last call in the Try block,
            ' so an exception in any earlier step skips it.
            Call SetExplanation(ClsRef_Info)

            ClsTmpInfo = Nothing

        Catch ex As Exception

        End Try

        Return (StrRet)

    End Function

    ''' <summary>
    ''' Handles ten positions, 0 to 9, with the same labels as the preceding function. It assigns
    ''' skip group 8 instead of 7, and it also sets Int_MaxLineCount to 2 on the reference field at
    ''' position 2. Example: field 5 returns "Str_DGetCode" with IME off, all characters and skip
    ''' group 8.
    ''' </summary>
    Private Function GetFieldName_GoodsTypeCInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        Dim StrRet As String = Nothing
        Dim ClsTmpInfo As CYRIBEX_PG_TableFieldInfo

        Try

            ClsTmpInfo = ClsRef_Info
            ClsTmpInfo.Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox

            ' Only 0 to 9 are handled, so any other number returns Nothing.
            Select Case IntVal_FieldNo
                Case 0
                    StrRet = Mdl_Common.StrPub_Field_Name_No
                    ClsTmpInfo.Str_Name = "商品№"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_CodeNo

                Case 1
                    StrRet = "Str_HinName"
                    ClsTmpInfo.Str_Name = "品名"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 8
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 2
                    StrRet = "Str_Reference"
                    ClsTmpInfo.Str_Name = "引合"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 8
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 3
                    StrRet = "Str_MeisaiBikou"
                    ClsTmpInfo.Str_Name = "明細備考"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 8
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 4
                    StrRet = "Str_Bikou"
                    ClsTmpInfo.Str_Name = "備考"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 8
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 5
                    StrRet = "Str_DGetCode"
                    ClsTmpInfo.Str_Name = "データ取込コード"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 8

                Case 6
                    StrRet = Mdl_Common.StrPub_Field_Name_Memo
                    ClsTmpInfo.Str_Name = "メモ"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_Memo
                    ClsTmpInfo.Int_MaxInputCount = 2048

                Case 7
                    StrRet = Mdl_Common.StrPub_Field_Name_UseKind
                    ClsTmpInfo.Str_Name = "使用種類"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    ClsTmpInfo.Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                Case 8
                    StrRet = "Int64_LinkDataParentID"
                    ClsTmpInfo.Str_Name = "連動親データID"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Bln_InputPgVisible = False

                Case 9
                    StrRet = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    ClsTmpInfo.Str_Name = "更新日"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
            End Select

            ClsTmpInfo.Str_InsideName = StrRet

            Call SetExplanation(ClsRef_Info)

            ClsTmpInfo = Nothing

        Catch ex As Exception

        End Try

        Return (StrRet)

    End Function

    ''' <summary>
    ''' Handles thirteen positions, 0 to 12, with skip group 9 on positions 1 to 8. In place of the
    ''' content and common-code columns, this table has its own fields for model number, goods code,
    ''' order number, detail check and detail summary. Example: field 4 returns "Str_HatyuNo" with
    ''' IME off, the Number input kind, skip group 9 and Int_MaxLineCount 2.
    ''' </summary>
    Private Function GetFieldName_GoodsTypeEInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        Dim StrRet As String = Nothing
        Dim ClsTmpInfo As CYRIBEX_PG_TableFieldInfo

        Try

            ClsTmpInfo = ClsRef_Info
            ClsTmpInfo.Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox

            ' The trailing shared fields occupy positions 8 to 12 here, matching the positions
            ' used by the first function.
            Select Case IntVal_FieldNo
                Case 0
                    StrRet = Mdl_Common.StrPub_Field_Name_No
                    ClsTmpInfo.Str_Name = "商品№"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_CodeNo

                Case 1
                    StrRet = "Str_HinName"
                    ' Position 1 is labelled 商品名 here rather than 品名, and it sets no line count.
                    ClsTmpInfo.Str_Name = "商品名"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 9

                Case 2
                    StrRet = "Str_KataBan"
                    ClsTmpInfo.Str_Name = "型番"
                    ' The model-number field keeps IME on, whereas the goods code at position 3
                    ' and the order number at position 4 turn it off.
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 9

                Case 3
                    StrRet = "Str_Code"
                    ClsTmpInfo.Str_Name = "商品コード"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 9
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 4
                    StrRet = "Str_HatyuNo"
                    ClsTmpInfo.Str_Name = "発注№"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_SkipGroupNo = 9
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 5
                    StrRet = "Str_MeisaiCheck"
                    ClsTmpInfo.Str_Name = "明細チェック"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 9
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 6
                    StrRet = "Str_MeisaiTekiyou"
                    ClsTmpInfo.Str_Name = "明細摘要"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 9
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 7
                    StrRet = "Str_Bikou"
                    ClsTmpInfo.Str_Name = "備考"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 9
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 8
                    StrRet = "Str_DGetCode"
                    ClsTmpInfo.Str_Name = "データ取込コード"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 9

                Case 9
                    StrRet = Mdl_Common.StrPub_Field_Name_Memo
                    ClsTmpInfo.Str_Name = "メモ"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_Memo
                    ClsTmpInfo.Int_MaxInputCount = 2048

                Case 10
                    StrRet = Mdl_Common.StrPub_Field_Name_UseKind
                    ClsTmpInfo.Str_Name = "使用種類"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    ClsTmpInfo.Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                Case 11
                    StrRet = "Int64_LinkDataParentID"
                    ClsTmpInfo.Str_Name = "連動親データID"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Bln_InputPgVisible = False

                Case 12
                    StrRet = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    ClsTmpInfo.Str_Name = "更新日"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
            End Select

            ClsTmpInfo.Str_InsideName = StrRet

            Call SetExplanation(ClsRef_Info)

            ClsTmpInfo = Nothing

        Catch ex As Exception

        End Try

        Return (StrRet)

    End Function

    ''' <summary>
    ''' Handles seventeen positions, 0 to 16, the largest set in this file, with skip group 10 on
    ''' positions 1 to 12. The table-specific part runs from product name, product number and
    ''' specification through four size fields and a unit to a blank column. Only positions 9 to 11
    ''' set a two-line limit. Example: field 6 returns "Str_Size3", labels it サイズ③, turns IME on,
    ''' allows all characters and sets skip group 10.
    ''' </summary>
    Private Function GetFieldName_GoodsSportsInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As CYRIBEX_PG_TableFieldInfo) As String
        Dim StrRet As String = Nothing
        Dim ClsTmpInfo As CYRIBEX_PG_TableFieldInfo

        Try

            ClsTmpInfo = ClsRef_Info
            ClsTmpInfo.Int_ControlKind = CYRIBEX_INPUT_CONTROL_KIND.Kind_TextBox

            ' Positions 12 to 16 hold the shared import code, memo, use kind, link parent ID and
            ' last-update day, and any number past 16 returns Nothing.
            Select Case IntVal_FieldNo
                Case 0
                    StrRet = Mdl_Common.StrPub_Field_Name_No
                    ClsTmpInfo.Str_Name = "商品№"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_CodeNo

                Case 1
                    StrRet = "Str_HinName"
                    ClsTmpInfo.Str_Name = "品名"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10

                Case 2
                    StrRet = "Str_Hinban"
                    ClsTmpInfo.Str_Name = "品番"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10

                Case 3
                    StrRet = "Str_Kikaku"
                    ClsTmpInfo.Str_Name = "規格"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10

                Case 4
                    StrRet = "Str_Size1"
                    ClsTmpInfo.Str_Name = "サイズ①"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10

                Case 5
                    StrRet = "Str_Size2"
                    ClsTmpInfo.Str_Name = "サイズ②"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10

                Case 6
                    StrRet = "Str_Size3"
                    ClsTmpInfo.Str_Name = "サイズ③"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10

                Case 7
                    StrRet = "Str_Size4"
                    ClsTmpInfo.Str_Name = "サイズ④"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10

                Case 8
                    StrRet = "Str_Tani"
                    ClsTmpInfo.Str_Name = "単位"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10

                Case 9
                    ' Str_Kuran is labelled 空欄 and configured like the remark fields that follow
                    ' it, with IME on and a two-line limit.
                    StrRet = "Str_Kuran"
                    ClsTmpInfo.Str_Name = "空欄"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 10
                    StrRet = "Str_MeisaiBikou"
                    ClsTmpInfo.Str_Name = "明細備考"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 11
                    StrRet = "Str_Bikou"
                    ClsTmpInfo.Str_Name = "備考"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10
                    ClsTmpInfo.Int_MaxLineCount = 2

                Case 12
                    StrRet = "Str_DGetCode"
                    ClsTmpInfo.Str_Name = "データ取込コード"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_SkipGroupNo = 10

                Case 13
                    StrRet = Mdl_Common.StrPub_Field_Name_Memo
                    ClsTmpInfo.Str_Name = "メモ"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.On
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_Memo
                    ClsTmpInfo.Int_MaxInputCount = 2048

                Case 14
                    StrRet = Mdl_Common.StrPub_Field_Name_UseKind
                    ClsTmpInfo.Str_Name = "使用種類"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Int_Specially_InputStyle = CYRIBEX_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                    ClsTmpInfo.Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                Case 15
                    StrRet = "Int64_LinkDataParentID"
                    ClsTmpInfo.Str_Name = "連動親データID"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                    ClsTmpInfo.Bln_InputPgVisible = False

                Case 16
                    StrRet = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    ClsTmpInfo.Str_Name = "更新日"
                    ClsTmpInfo.Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                    ClsTmpInfo.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
            End Select

            ClsTmpInfo.Str_InsideName = StrRet

            Call SetExplanation(ClsRef_Info)

            ClsTmpInfo = Nothing

        Catch ex As Exception

        End Try

        ' As in the other four functions, the caller cannot tell an unknown position from a
        ' swallowed exception that occurred before the case ran, because both return Nothing.
        Return (StrRet)

    End Function

End Class
