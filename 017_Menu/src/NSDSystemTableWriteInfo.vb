' Builds, for a zero-based field number, the input settings and the inside field name of one
' column in one of six tables, with one private function per table. Every function takes the same
' path: it marks the field as a text box, lets a Select Case on the number fill in the caption,
' IME state, allowed characters and any special style, link or limit, copies the chosen inside
' name onto the same info object, hands that object to SetExplanation, and returns the name. Field
' numbers are column positions. The five goods tables end with memo, use kind, linked parent ID
' and update date in that order, while GetFieldName_OtodokeInfo ends with memo, use kind and
' update date. A number outside a table's cases leaves the name Nothing, and any exception is
' caught and discarded.
Option Strict On
Option Explicit On
Imports SyneLin

Partial Public Class NSDSystemTableWrite
    Implements IDisposable



    '***********************************************************************************************
    '機能      :Menu_NSDSystem Information Setting where Tuneup Facility was connected(Galdenex)
    '
    '返り値    :None
    '
    '機能説明  :None
    '
    '備考      :None
    '***********************************************************************************************
    Private Function GetFieldName_GoodsTurnaroundInfo _
                (ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Holds the inside field name that the function both stores on ClsRef_Info and returns;
        ' the Select Case is the only place it gets a value other than Nothing.
        Dim StrLocal_BackFieldName As String

        ' Set before the Try so that a field number with no matching case, or an exception before
        ' any case runs, still returns Nothing.
        StrLocal_BackFieldName = Nothing
        ' The Catch block is empty, so an exception from a setter or from SetExplanation ends the
        ' function quietly; the name assigned so far is still returned and ClsRef_Info stays as
        ' far as it got.
        Try
            ' The control kind is written before the field number is looked at, so every call,
            ' even one with an unmatched number, leaves the field set up as a text box; no case
            ' below changes it.
            With ClsRef_Info
                '■==================================
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox     ' フィールド入力方法
                '===================================■
            End With

            ' Numbers 0 to 12 are handled here, and the number is the column's position in this
            ' table, so reordering the cases renumbers the fields for every caller. Only the
            ' properties named in a case are written; the rest keep what the object held on entry.
            Select Case IntVal_FieldNo
                Case 0
                    ' Case 0 takes its inside name from the shared Mdl_Common constant rather than
                    ' from a literal, the same constant every goods table here uses for its number
                    ' field, and pairs digits-only input with the Style_CodeNo special style.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_No
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "商品№"                         ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo    ' 入力形式(特殊)
                        '===================================■
                    End With
                Case 1
                    StrLocal_BackFieldName = "Str_HinName"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "品名"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        ' Cases 1 to 8 all set Int_SkipGroupNo to 11, a value that no other
                        ' function in this file assigns, so the text columns of this table share
                        ' skip group number 11.
                        .Int_SkipGroupNo = 11                       ' スキップグループ№
                        '===================================■
                    End With
                Case 2
                    StrLocal_BackFieldName = "Str_Kikaku"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "規格"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_SkipGroupNo = 11                       ' スキップグループ№
                        '===================================■
                    End With
                Case 3
                    ' Product code keeps IME off but allows every character, unlike the number
                    ' field in case 0, which is limited to digits.
                    StrLocal_BackFieldName = "Str_SCode"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "商品コード"                    ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_SkipGroupNo = 11                       ' スキップグループ№
                        ' The product code is the only two-line field in this table. The same
                        ' setting goes on the product name in the Galdenex table and on the address
                        ' in the destination table.
                        .Int_MaxLineCount = 2
                        '===================================■
                    End With
                Case 4
                    StrLocal_BackFieldName = "Str_Color"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "色"                            ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_SkipGroupNo = 11                       ' スキップグループ№
                        '===================================■
                    End With
                Case 5
                    StrLocal_BackFieldName = "Str_Size"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "サイズ"                        ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_SkipGroupNo = 11                       ' スキップグループ№
                        '===================================■
                    End With
                Case 6
                    StrLocal_BackFieldName = "Str_Tani"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "単位"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_SkipGroupNo = 11                       ' スキップグループ№
                        '===================================■
                    End With
                Case 7
                    StrLocal_BackFieldName = "Str_MeisaiBikou"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "明細備考"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_SkipGroupNo = 11                       ' スキップグループ№
                        '===================================■
                    End With
                Case 8
                    ' The data import code field turns IME off while still accepting all
                    ' characters, like the product code in case 3.
                    StrLocal_BackFieldName = "Str_DGetCode"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "データ取込コード"              ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_SkipGroupNo = 11                       ' スキップグループ№
                        '===================================■
                    End With
                Case 9
                    ' Memo is the only field in this function with a length limit: Style_Memo plus
                    ' an Int_MaxInputCount of 2048. Unlike case 0, it keeps IME on and allows all
                    ' characters.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_Memo
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "メモ"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_Memo    ' 入力形式(特殊)
                        .Int_MaxInputCount = 2048                   ' 入力（最大可能桁数）
                    End With
                    '===================================■
                Case 10
                    ' Use kind takes digits only with IME off, because its value is picked through
                    ' the combo box style rather than typed as free text.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_UseKind
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "使用種類"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue    ' 入力形式(特殊)
                        ' The combo text holds three entries split by "|". Each entry has three
                        ' colon-separated parts, and the leading parts are 0, 1 and 2.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                        '===================================■
                    End With
                Case 11
                    ' Linked parent ID is the only parent ID field in the file that sets
                    ' Bln_InputPgVisible to False; the same column in the other goods tables
                    ' leaves that flag as it was on entry.
                    StrLocal_BackFieldName = "Int64_LinkDataParentID"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "連動親データID"              ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Bln_InputPgVisible = False
                        '===================================■
                    End With
                Case 12
                    ' Update date uses the DateNo character set and no special style. It is the
                    ' last position, 12, so a number of 13 or more matches no case.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "更新日"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo ' 入力可能文字列
                        '===================================■
                    End With


            End Select
            ' Written after the Select so that every path reaching this line, matched or not, sets
            ' Str_InsideName; for an unmatched number this stores Nothing over any earlier value.
            ClsRef_Info.Str_InsideName = StrLocal_BackFieldName
            ' Called only after Str_InsideName is set, so SetExplanation receives the object with
            ' its inside name, caption and input settings already in place.
            Call SetExplanation(ClsRef_Info)
        Catch ex As Exception

        End Try

        ' Returns the same string that was stored in Str_InsideName, so a caller can use either
        ' the return value or the object.
        Return StrLocal_BackFieldName
    End Function


    '***********************************************************************************************
    '機能      :Menu_NSDSystem Information Setting where Tuneup Facility was connected(Galdenex)
    '
    '返り値    :None
    '
    '機能説明  :None
    '
    '備考      :None
    '***********************************************************************************************
    Private Function GetFieldName_GoodsGaldenexInfo _
                (ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Fills ClsRef_Info for the Galdenex product table, fields 0 to 6, and returns the inside
        ' name. Other numbers return Nothing but still reach SetExplanation.
        Dim StrLocal_BackFieldName As String

        StrLocal_BackFieldName = Nothing
        Try
            ' Set on every call before the number is checked, so even an unmatched number leaves a
            ' text box control kind.
            With ClsRef_Info
                '■==================================
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox     ' フィールド入力方法
                '===================================■
            End With

            ' Seven positions: number, name and cool, then the four trailing columns that close
            ' every goods table in this file. None of these cases sets a skip group, unlike
            ' GetFieldName_GoodsTurnaroundInfo.
            Select Case IntVal_FieldNo
                Case 0
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_No
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "商品№"                         ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo               ' 入力形式(特殊)
                        '===================================■
                    End With
                Case 1
                    StrLocal_BackFieldName = "Str_HinName"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "品名"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        ' The product name is the only field in this function with
                        ' Int_MaxLineCount set.
                        .Int_MaxLineCount = 2
                        '===================================■
                    End With

                Case 2
                    ' Cool is a plain free-text field: IME on, any characters, and no special
                    ' style or limit.
                    StrLocal_BackFieldName = "Str_Cool"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "クール"                        ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 3
                    ' Memo sits at position 3 here. The 2048 limit and Style_Memo match the memo
                    ' field of every other function in this file.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_Memo
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "メモ"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_Memo    ' 入力形式(特殊)
                        .Int_MaxInputCount = 2048                   ' 入力（最大可能桁数）
                        '===================================■
                    End With
                Case 4
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_UseKind
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "使用種類"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue    ' 入力形式(特殊)
                        ' Same combo text as every other use-kind field in this file, so the three
                        ' choices are identical across all tables.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                        '===================================■
                    End With
                Case 5
                    ' Unlike the parent ID in GetFieldName_GoodsTurnaroundInfo, this case leaves
                    ' Bln_InputPgVisible untouched.
                    StrLocal_BackFieldName = "Int64_LinkDataParentID"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "連動親データID"                ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        '===================================■
                    End With
                Case 6
                    ' Update date at position 6 is the last case; 7 and above fall through the
                    ' Select.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "更新日"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo ' 入力可能文字列
                        '===================================■
                    End With


            End Select
            ' Stores the chosen name, or Nothing, on the object before SetExplanation receives it.
            ClsRef_Info.Str_InsideName = StrLocal_BackFieldName
            Call SetExplanation(ClsRef_Info)
        Catch ex As Exception

        End Try

        ' Example: a caller passing 0 gets back the Mdl_Common number-field name, and the object
        ' is filled with the 商品№ caption, digits-only input and Style_CodeNo.
        Return StrLocal_BackFieldName
    End Function

    '***********************************************************************************************
    '機能      :Menu_NSDSystem Information Setting where Tuneup Facility was connected(Sagawa)
    '
    '返り値    :None
    '
    '機能説明  :None
    '
    '備考      :None
    '***********************************************************************************************
    Private Function GetFieldName_GoodsSagawaInfo _
                (ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim StrLocal_BackFieldName As String

        ' Starts as Nothing, so an out-of-range number such as 13 returns Nothing and writes
        ' Nothing to Str_InsideName.
        StrLocal_BackFieldName = Nothing
        Try
            With ClsRef_Info
                '■==================================
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox     ' フィールド入力方法
                '===================================■
            End With

            ' Thirteen positions, 0 to 12. Positions 2 to 8 are free-text handling fields with IME
            ' on and no special style, skip group or limit.
            Select Case IntVal_FieldNo
                Case 0
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_No
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "商品№"                         ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo               ' 入力形式(特殊)
                        '===================================■
                    End With
                Case 1
                    ' Product name here is a single-line free-text field, while
                    ' GetFieldName_GoodsGaldenexInfo gives the same inside name two lines.
                    StrLocal_BackFieldName = "Str_HinName"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "品名"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 2
                    ' Str_Waremono is also returned by case 6 of GetFieldName_GoodsYubinInfo,
                    ' where the caption is こわれもの instead of ワレモノ.
                    StrLocal_BackFieldName = "Str_Waremono"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "ワレモノ"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 3
                    StrLocal_BackFieldName = "Str_Seimitu"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "精密機器"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 4
                    StrLocal_BackFieldName = "Str_Syokuhin"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "食品"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 5
                    StrLocal_BackFieldName = "Str_Sonota"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "その他"                        ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 6
                    ' Str_Cool sits at position 6 here, but at 2 in GetFieldName_GoodsGaldenexInfo
                    ' and at 5 in GetFieldName_GoodsYubinInfo, so the number alone does not
                    ' identify the same column across tables.
                    StrLocal_BackFieldName = "Str_Cool"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "クール"                        ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 7
                    ' Capacity class and capacity, in this case and the next, are separate
                    ' free-text columns; neither restricts input to digits.
                    StrLocal_BackFieldName = "Str_YouryouKbn"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "容量区分"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 8
                    StrLocal_BackFieldName = "Str_Youryou"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "容量"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 9
                    ' Memo at position 9 is the first of the four trailing columns shared with the
                    ' other goods tables.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_Memo
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "メモ"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_Memo    ' 入力形式(特殊)
                        .Int_MaxInputCount = 2048                   ' 入力（最大可能桁数）
                        '===================================■
                    End With
                Case 10
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_UseKind
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "使用種類"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        ' Digits only plus the combo box style, matching every other use-kind
                        ' field.
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue    ' 入力形式(特殊)
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                        '===================================■
                    End With
                Case 11
                    ' Digits only with IME off; no visibility flag is set here.
                    StrLocal_BackFieldName = "Int64_LinkDataParentID"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "連動親データID"                ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        '===================================■
                    End With
                Case 12
                    ' Position 12 closes this table, and numbers from 13 upward match no case.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "更新日"                        ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo ' 入力可能文字列
                        '===================================■
                    End With

            End Select
            ' Written on every path that reaches this line, so a reused info object does not keep
            ' an inside name from an earlier call.
            ClsRef_Info.Str_InsideName = StrLocal_BackFieldName
            ' SetExplanation is the last step before returning and, like the steps before it, runs
            ' inside the Try.
            Call SetExplanation(ClsRef_Info)
        Catch ex As Exception

        End Try

        ' Example: field number 7 returns Str_YouryouKbn and leaves the caption 容量区分 on
        ' ClsRef_Info, with IME on and all characters allowed.
        Return StrLocal_BackFieldName
    End Function


    '***********************************************************************************************
    '機能      :Menu_NSDSystem Information Setting where Tuneup Facility was connected(Seinou)
    '
    '返り値    :None
    '
    '機能説明  :None
    '
    '備考      :None
    '***********************************************************************************************
    Private Function GetFieldName_GoodsSeinouInfo _
                (ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim StrLocal_BackFieldName As String

        ' Stays Nothing unless one of the six cases matches.
        StrLocal_BackFieldName = Nothing
        Try
            With ClsRef_Info
                '■==================================
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox     ' フィールド入力方法
                '===================================■
            End With

            ' Only six positions, 0 to 5: the number, the article and product text, then memo, use
            ' kind, parent ID and update date. That is the fewest columns of any goods table here.
            Select Case IntVal_FieldNo
                Case 0
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_No
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "商品№"                         ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo               ' 入力形式(特殊)
                        '===================================■
                    End With
                Case 1
                    ' Reuses the Str_HinName inside name with the caption 記事・商品, so the same
                    ' inside name carries a different label here than in the other goods tables.
                    StrLocal_BackFieldName = "Str_HinName"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "記事・商品"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With

                Case 2
                    ' Memo comes at position 2, right after the product text, with no handling
                    ' fields in between.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_Memo
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "メモ"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_Memo    ' 入力形式(特殊)
                        .Int_MaxInputCount = 2048                   ' 入力（最大可能桁数）
                        '===================================■
                    End With
                Case 3
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_UseKind
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "使用種類"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue    ' 入力形式(特殊)
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                        '===================================■
                    End With
                Case 4
                    StrLocal_BackFieldName = "Int64_LinkDataParentID"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "連動親データID"                ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        '===================================■
                    End With
                Case 5
                    ' Position 5 is the last, so a call with 6 returns Nothing.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "更新日"                        ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo ' 入力可能文字列
                        '===================================■
                    End With

            End Select
            ' Same closing order as the other functions: the name goes onto the object, then
            ' SetExplanation runs, then the name is returned.
            ClsRef_Info.Str_InsideName = StrLocal_BackFieldName
            Call SetExplanation(ClsRef_Info)
        Catch ex As Exception

        End Try

        Return StrLocal_BackFieldName
    End Function

    '***********************************************************************************************
    '機能      :Menu_NSDSystem Information Setting where Tuneup Facility was connected(Yuubin)
    '
    '返り値    :None
    '
    '機能説明  :None
    '
    '備考      :None
    '***********************************************************************************************
    Private Function GetFieldName_GoodsYubinInfo _
                (ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim StrLocal_BackFieldName As String

        ' Stays Nothing unless one of the sixteen cases matches.
        StrLocal_BackFieldName = Nothing
        Try
            With ClsRef_Info
                '■==================================
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox     ' フィールド入力方法
                '===================================■
            End With

            ' Sixteen positions, 0 to 15, the most of any function in this file. Positions 5 to 11
            ' are free-text handling fields.
            Select Case IntVal_FieldNo
                Case 0
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_No
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "商品№"                         ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo               ' 入力形式(特殊)
                        '===================================■
                    End With
                Case 1
                    ' Product number is digits only with IME off, like position 0, but it has no
                    ' Style_CodeNo, so only position 0 gets the special code style.
                    StrLocal_BackFieldName = "Str_HinBan"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "商品番号"                ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        '===================================■
                    End With
                Case 2
                    ' Product name sits at position 2, after the product number that takes
                    ' position 1.
                    StrLocal_BackFieldName = "Str_HinName"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "商品名"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 3
                    ' Color and size use the same inside names as positions 4 and 5 of
                    ' GetFieldName_GoodsTurnaroundInfo, but without its skip group.
                    StrLocal_BackFieldName = "Str_Color"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "色"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 4
                    StrLocal_BackFieldName = "Str_Size"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "サイズ"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 5
                    StrLocal_BackFieldName = "Str_Cool"
                    ' Uses the same inside name as the cool field of the Galdenex and Sagawa tables,
                    ' with the caption クール種類.
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "クール種類"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 6
                    ' Same Str_Waremono inside name as the ワレモノ field of
                    ' GetFieldName_GoodsSagawaInfo, shown here as こわれもの.
                    StrLocal_BackFieldName = "Str_Waremono"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "こわれもの"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 7
                    ' Positions 7 to 11, Str_Namamono through Str_Security, are inside names found
                    ' only in this function. All of them have IME on and accept any characters.
                    StrLocal_BackFieldName = "Str_Namamono"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "なまもの"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 8
                    StrLocal_BackFieldName = "Str_Bin"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "ビン類"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 9
                    StrLocal_BackFieldName = "Str_Sakasama"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "逆さま厳禁"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 10
                    StrLocal_BackFieldName = "Str_Shitazumi"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "下積み厳禁"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 11
                    StrLocal_BackFieldName = "Str_Security"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "セキュリティ"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 12
                    ' Memo at 12 is the first of the four trailing columns, and its 2048 limit
                    ' matches every other memo field.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_Memo
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "メモ"                ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_Memo    ' 入力形式(特殊)
                        .Int_MaxInputCount = 2048                   ' 入力（最大可能桁数）
                        '===================================■
                    End With
                Case 13
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_UseKind
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "使用種類"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue    ' 入力形式(特殊)
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                        '===================================■
                    End With
                Case 14
                    ' Parent ID at 14 takes digits only; Bln_InputPgVisible is not touched.
                    StrLocal_BackFieldName = "Int64_LinkDataParentID"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "連動親データID"                ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        '===================================■
                    End With
                Case 15
                    ' Update date at 15 is the highest field number in the file, so 16 and up
                    ' return Nothing.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "更新日"                        ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo ' 入力可能文字列
                        '===================================■
                    End With

            End Select
            ' Stores the name found above, or Nothing, on the object.
            ClsRef_Info.Str_InsideName = StrLocal_BackFieldName
            Call SetExplanation(ClsRef_Info)
        Catch ex As Exception

        End Try

        ' Example: field number 9 returns Str_Sakasama and leaves the caption 逆さま厳禁 on
        ' ClsRef_Info.
        Return StrLocal_BackFieldName
    End Function

    '***********************************************************************************************
    '機能      :Menu_NSDSystem Information Setting where Tuneup Facility was connected(Otodoke)
    '
    '返り値    :None
    '
    '機能説明  :None
    '
    '備考      :None
    '***********************************************************************************************
    Private Function GetFieldName_OtodokeInfo _
                (ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim StrLocal_BackFieldName As String

        ' Stays Nothing unless a case from 0 to 11 matches.
        StrLocal_BackFieldName = Nothing
        Try
            With ClsRef_Info
                '■==================================
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox     ' フィールド入力方法
                '===================================■
            End With

            ' Twelve positions. Unlike the goods tables, the record number is at 1, position 0
            ' links to a customer, and there is no parent ID field, so update date is at 11.
            Select Case IntVal_FieldNo
                Case 0
                    ' Position 0 holds a customer link: Int64_CustomerLinkID takes digits only, is
                    ' in group 1, points at Tbl_CustomerCommonInfo through its field 0, and uses
                    ' the Style_SetIDValue special style.
                    StrLocal_BackFieldName = "Int64_CustomerLinkID"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "取引先№"                       ' 表示名称
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        ' Str_LinkFieldNo holds text, so the field index is passed through
                        ' IntToString.
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        '===================================■
                    End With
                Case 1
                    ' The record number is at position 1 here and uses the unqualified
                    ' StrPub_Field_Name_No, while the goods tables reach the member of the same
                    ' name through Mdl_Common.
                    StrLocal_BackFieldName = StrPub_Field_Name_No
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "お届先№"           ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo               ' 入力形式(特殊)
                        '===================================■
                    End With

                Case 2
                    ' The inside name "Str_Name" is a literal string and is separate from the
                    ' Str_Name property set just below; the two only share a spelling.
                    StrLocal_BackFieldName = "Str_Name"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "名前"               ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        ' Besides the allowed characters, the name, zip, address, phone and e-mail
                        ' fields also set Int_InputStyle, which no goods table in this file
                        ' assigns.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NAME
                        '===================================■
                    End With
                Case 3
                    StrLocal_BackFieldName = "Str_KanaName"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "フリガナ"                ' 表示名称
                        ' Kana reading is plain free text with IME on and no input style.
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        '===================================■
                    End With
                Case 4
                    ' Zip code and address both carry Int_GroupNo 2 and link to Tbl_ZipCode. The
                    ' zip field reads field 0 of that table.
                    StrLocal_BackFieldName = "Str_ZipCode"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "郵便番号"           ' 表示名称
                        .Int_GroupNo = 2
                        .Txt_IMEMode = ImeMode.Off                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ZipCode ' 入力可能文字列
                        .Int_InputStyle = _
                            NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ZIPCODE
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_ZipCode
                        .Str_LinkFieldNo = IntToString(0)

                        '===================================■
                    End With
                Case 5
                    StrLocal_BackFieldName = "Str_Address"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "住所"               ' 表示名称
                        .Int_GroupNo = 2
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_InputStyle = _
                                NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ADDRESS

                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_ZipCode
                        ' The address link text joins the converted indexes 2, 3 and 4 with "+",
                        ' and places the [NoNothing CrLf] token between the third index and the
                        ' fourth.
                        .Str_LinkFieldNo = _
                                           IntToString(2) + "+" _
                                         + IntToString(3) + "+" _
                                         + "[NoNothing CrLf]+" _
                                         + IntToString(4)

                        .Int_MaxLineCount = 2
                        '===================================■
                    End With
                Case 6
                    ' The two phone fields differ only in inside name and caption; both use TelNo
                    ' characters and the INPUT_TEL style.
                    StrLocal_BackFieldName = "Str_Tel_1"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "電話番号①"                  ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo ' 入力可能文字列
                        .Int_InputStyle = _
                            NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL
                        '===================================■
                    End With
                Case 7
                    StrLocal_BackFieldName = "Str_Tel_2"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "電話番号②"                  ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo ' 入力可能文字列
                        .Int_InputStyle = _
                            NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL
                        '===================================■
                    End With
                Case 8
                    ' E-mail has its own character set and the INPUT_EMAIL style, with IME off.
                    StrLocal_BackFieldName = "Str_EMail"
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "E-Mailアドレス"                  ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.EMailAddress ' 入力可能文字列
                        .Int_InputStyle = _
                            NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_EMAIL
                        '===================================■
                    End With
                Case 9
                    ' Memo uses the unqualified StrPub_Field_Name_Memo, but otherwise has the same
                    ' Style_Memo and 2048 limit as the goods tables.
                    StrLocal_BackFieldName = StrPub_Field_Name_Memo
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "メモ"                          ' 表示名称
                        .Txt_IMEMode = ImeMode.On                   ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_Memo    ' 入力形式(特殊)
                        .Int_MaxInputCount = 2048                   ' 入力（最大可能桁数）
                        '===================================■
                    End With
                Case 10
                    ' Use kind still uses the Mdl_Common-qualified constant and the shared combo
                    ' text.
                    StrLocal_BackFieldName = Mdl_Common.StrPub_Field_Name_UseKind
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "使用種類"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number ' 入力可能文字列
                        .Int_Specially_InputStyle = _
                            NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue    ' 入力形式(特殊)
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                        '===================================■
                    End With
                Case 11
                    ' Update date is at 11 because this table has no parent ID field before it; 12
                    ' and above fall through.
                    StrLocal_BackFieldName = StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        '■==================================
                        .Str_Name = "更新日"                      ' 表示名称
                        .Txt_IMEMode = ImeMode.Off                  ' ＩＭＥキー状態
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo ' 入力可能文字列
                        '===================================■
                    End With
            End Select
            ' As in the goods tables, the name is stored on the object for every path that reaches
            ' here, including Nothing for unmatched numbers.
            ClsRef_Info.Str_InsideName = StrLocal_BackFieldName
            Call SetExplanation(ClsRef_Info)
        Catch ex As Exception

        End Try

        ' Example: field number 4 returns Str_ZipCode, and the object gets group 2, ZipCode
        ' characters, the INPUT_ZIPCODE style and a link to field 0 of Tbl_ZipCode.
        Return StrLocal_BackFieldName
    End Function

End Class
