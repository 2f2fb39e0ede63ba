' Builds the field descriptions for several goods tables and one delivery-destination table. Each
' GetFieldName_ function maps a zero-based field number to an inside member name and fills the
' caller's NSD_PG_TableFieldInfo with a display label, IME mode, allowed input kind and special
' input style. The functions all follow the same steps: set the control kind, fill the per-field
' settings, store the inside name, then call SetExplanation on the filled object. Every table ends
' with the same memo and use-kind fields, followed by an update-date field. Most tables also put a
' link-parent-ID field between use kind and update date. Option Strict Off permits implicit
' narrowing and late-bound calls anywhere in this file.
Option Strict Off
Option Explicit On

Imports NSDBaseControl_Ver1
Imports NSDDBCtrl
Imports NSDExcelCtrl

Partial Public Class NSDSystemTableWrite
    Implements System.IDisposable


    ''' <summary>
    ''' Describes goods field 0 to 12 of the turnaround table. It returns the inside name, or
    ''' Nothing for any other number, and fills ClsRef_Info in place. ByRef is only used to reach
    ''' the object's members; the method never assigns the parameter itself.
    ''' </summary>
    Private Function GetFieldName_GoodsTurnaroundInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Starts as Nothing, so a field number with no matching Case returns Nothing and also
        ' stores Nothing as Str_InsideName.
        Dim StrInsideName As String = Nothing

        ' Any exception raised inside is caught and discarded. The function still returns whatever
        ' inside name was assigned before the failure.
        Try

            With ClsRef_Info
                ' Assigned before the Select, so every call leaves the control kind as a text box,
                ' whether or not the number matches. This includes the use-kind field, which
                ' carries combo-box contents.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Members a Case does not assign keep whatever the passed object already held. If
                ' a caller reuses one info object across fields, an earlier field's
                ' Int_SkipGroupNo, Int_MaxLineCount or Int_MaxInputCount carries over.
                Select Case IntVal_FieldNo
                    Case 0
                        ' Fields common to every table take their inside names from the
                        ' StrPub_Field_Name_ members, so they match across tables. Table-specific
                        ' fields use string literals instead.
                        StrInsideName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        ' Code-number fields turn the IME off and accept numbers only. Free-text
                        ' fields such as the item name below turn it on and accept all input.
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Every table in this file gives its number field the Style_CodeNo special
                        ' style.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        StrInsideName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Fields 1 to 8 of this table all carry skip group 11. No other table here
                        ' sets Int_SkipGroupNo.
                        .Int_SkipGroupNo = 11

                    Case 2
                        StrInsideName = "Str_Kikaku"
                        .Str_Name = "規格"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 3
                        StrInsideName = "Str_SCode"
                        .Str_Name = "商品コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11
                        ' Only the goods code allows two lines in this table. In the fields 0 to 6
                        ' table, the item name takes Int_MaxLineCount 2 instead.
                        .Int_MaxLineCount = 2

                    Case 4
                        StrInsideName = "Str_Color"
                        .Str_Name = "色"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 5
                        StrInsideName = "Str_Size"
                        .Str_Name = "サイズ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 6
                        StrInsideName = "Str_Tani"
                        .Str_Name = "単位"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 7
                        StrInsideName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11

                    Case 8
                        StrInsideName = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 11


                    Case 9
                        ' Each memo field in this file uses the Style_Memo special style with a
                        ' 2048-character input limit.
                        StrInsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 10
                        StrInsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The string has three pipe-separated entries with three colon-separated
                        ' parts each: a value, a label and a third number. The values 0, 1 and 2
                        ' carry the labels in use, stopped and deleted.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 11
                        ' Holds the link parent ID and takes numeric input only.
                        StrInsideName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Only this table hides the link-parent-ID field from the input screen.
                        ' The other goods tables leave Bln_InputPgVisible at whatever the passed
                        ' object held.
                        .Bln_InputPgVisible = False

                    Case 12
                        ' The update-date field is always the last number a table accepts: 12
                        ' here, 6, 12, 5 and 15 in the following goods tables, and 11 in the
                        ' destination table.
                        StrInsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        ' Uses the DateNo input kind, unlike every other field here, which takes
                        ' Number, ALL or one of the destination table's special kinds.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' Written after the Select, so the info object gets the name even when it is
                ' Nothing for an unmatched number.
                .Str_InsideName = StrInsideName
                ' Runs after every Case setting and the inside name are in place, and runs for
                ' unmatched numbers as well.
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try
        ' Sets the return value through the function name. This line is reached both after normal
        ' completion and after a caught exception.
        GetFieldName_GoodsTurnaroundInfo = StrInsideName
    End Function

    ''' <summary>
    ''' Same contract as the turnaround version, for the Galdenex goods table with fields 0 to 6. Any
    ''' other number returns Nothing.
    ''' </summary>
    Private Function GetFieldName_GoodsGaldenexInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim StrInsideName As String = Nothing

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' Shares field 0 and the common tail with the turnaround table, but numbers the
                ' tail from 3 because only the item name and cool sit between them.
                Select Case IntVal_FieldNo
                    Case 0
                        StrInsideName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        StrInsideName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Here the item name, not a goods code, may span two lines.
                        .Int_MaxLineCount = 2

                    Case 2
                        StrInsideName = "Str_Cool"
                        .Str_Name = "クール"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 3
                        StrInsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 4
                        StrInsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 5
                        ' The link parent ID keeps numeric input. This table leaves its visibility
                        ' on the input screen untouched.
                        StrInsideName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 6
                        StrInsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select

                .Str_InsideName = StrInsideName
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try
        GetFieldName_GoodsGaldenexInfo = StrInsideName
    End Function

    ''' <summary>
    ''' Describes fields 0 to 12 of another goods table. Fields 1 to 8 are free-text entries: item
    ''' name, then the fragile, precision-equipment, food, other, cool, capacity-class and capacity
    ''' flags. The common tail runs from 9 to 12, and any other number returns Nothing.
    ''' </summary>
    Private Function GetFieldName_GoodsSagawaInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim StrInsideName As String = Nothing

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' No field in this table sets skip groups or line counts, so only the memo field
                ' adds a limit beyond label, IME mode and input kind.
                Select Case IntVal_FieldNo

                    Case 0
                        StrInsideName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        StrInsideName = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 2
                        ' The handling flags at 2 to 5 use IME-on, all-input text boxes, the same
                        ' as the item name, so values are not limited to a fixed list.
                        StrInsideName = "Str_Waremono"
                        .Str_Name = "ワレモノ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 3
                        StrInsideName = "Str_Seimitu"
                        .Str_Name = "精密機器"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 4
                        StrInsideName = "Str_Syokuhin"
                        .Str_Name = "食品"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 5
                        StrInsideName = "Str_Sonota"
                        .Str_Name = "その他"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 6
                        StrInsideName = "Str_Cool"
                        .Str_Name = "クール"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 7
                        StrInsideName = "Str_YouryouKbn"
                        .Str_Name = "容量区分"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 8
                        StrInsideName = "Str_Youryou"
                        .Str_Name = "容量"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 9
                        StrInsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 10
                        StrInsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 11
                        StrInsideName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 12
                        StrInsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select

                .Str_InsideName = StrInsideName
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try
        GetFieldName_GoodsSagawaInfo = StrInsideName
    End Function

    ''' <summary>
    ''' Describes the smallest goods table here, fields 0 to 5. The number field is followed
    ''' directly by one item field and then the common tail; any other number returns Nothing.
    ''' </summary>
    Private Function GetFieldName_GoodsSeinouInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim StrInsideName As String = Nothing

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo

                    Case 0
                        StrInsideName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        StrInsideName = "Str_HinName"
                        ' The label reads article/goods, yet the inside name is the same
                        ' Str_HinName the other goods tables use for the item name.
                        .Str_Name = "記事・商品"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 2
                        StrInsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 3
                        StrInsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 4
                        StrInsideName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 5
                        StrInsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select

                .Str_InsideName = StrInsideName
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try
        GetFieldName_GoodsSeinouInfo = StrInsideName
    End Function

    ''' <summary>
    ''' Describes fields 0 to 15 of the largest goods table here. It has a code, item number, name,
    ''' color, size, cool type and six handling flags, then the common tail from 12 to 15; any other
    ''' number returns Nothing.
    ''' </summary>
    Private Function GetFieldName_GoodsYubinInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim StrInsideName As String = Nothing

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo

                    Case 0
                        StrInsideName = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        ' The item number keeps the IME off and accepts numbers only, unlike the
                        ' free-text name, color and size fields after it.
                        StrInsideName = "Str_HinBan"
                        .Str_Name = "商品番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 2
                        StrInsideName = "Str_HinName"
                        .Str_Name = "商品名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 3
                        StrInsideName = "Str_Color"
                        .Str_Name = "色"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 4
                        StrInsideName = "Str_Size"
                        .Str_Name = "サイズ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 5
                        StrInsideName = "Str_Cool"
                        ' This table labels Str_Cool as cool type, where the other two tables that
                        ' use Str_Cool label it simply cool.
                        .Str_Name = "クール種類"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 6
                        StrInsideName = "Str_Waremono"
                        .Str_Name = "こわれもの"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 7
                        StrInsideName = "Str_Namamono"
                        .Str_Name = "なまもの"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 8
                        StrInsideName = "Str_Bin"
                        .Str_Name = "ビン類"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 9
                        StrInsideName = "Str_Sakasama"
                        .Str_Name = "逆さま厳禁"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 10
                        StrInsideName = "Str_Shitazumi"
                        .Str_Name = "下積み厳禁"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 11
                        ' The security field is a free-text entry like the other handling flags.
                        ' It carries no special input style.
                        StrInsideName = "Str_Security"
                        .Str_Name = "セキュリティ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 12
                        StrInsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 13
                        StrInsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 14
                        StrInsideName = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 15
                        StrInsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select

                .Str_InsideName = StrInsideName
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try
        GetFieldName_GoodsYubinInfo = StrInsideName
    End Function

    ''' <summary>
    ''' Describes fields 0 to 11 of the delivery-destination table; any other number returns
    ''' Nothing. The customer link comes first and the destination number second. The table has no
    ''' link-parent-ID field, so the update date sits at 11.
    ''' </summary>
    Private Function GetFieldName_OtodokeInfo(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        Dim StrInsideName As String = Nothing

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        ' Field 0 holds an ID that refers to field 0 of link table 3. It belongs
                        ' to group 1 and uses the Style_SetIDValue style instead of Style_CodeNo.
                        StrInsideName = "Int64_CustomerLinkID"
                        .Str_Name = "取引先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3
                        ' The link field number is passed as text through IntToString, which
                        ' allows a compound expression such as the one used for the address below.
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                    Case 1
                        StrInsideName = StrPub_Field_Name_No
                        .Str_Name = "お届先№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 2
                        StrInsideName = "Str_Name"
                        .Str_Name = "名前"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Only this table sets Int_InputStyle. The name, zip code, address,
                        ' telephone and e-mail fields each get their own NSDTextBox style.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_NAME

                    Case 3
                        StrInsideName = "Str_KanaName"
                        .Str_Name = "フリガナ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 4
                        StrInsideName = "Str_ZipCode"
                        .Str_Name = "郵便番号"
                        ' The zip code and the address share group 2 and both link to table 2. The
                        ' zip code refers to that table's field 0.
                        .Int_GroupNo = 2
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ZipCode
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ZIPCODE
                        .Int_LinkTableNo = 2
                        .Str_LinkFieldNo = IntToString(0)

                    Case 5
                        StrInsideName = "Str_Address"
                        .Str_Name = "住所"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ADDRESS
                        .Int_LinkTableNo = 2
                        ' Builds an expression instead of a single field number. The string forms
                        ' of 2 and 3 are joined with "+", then the literal token "[NoNothing
                        ' CrLf]", then the string form of 4. If IntToString returns plain digits,
                        ' the result is "2+3+[NoNothing CrLf]+4".
                        .Str_LinkFieldNo = IntToString(2) & "+" & IntToString(3) & "+[NoNothing CrLf]+" & IntToString(4)
                        ' The address allows two lines, the only multi-line field in this table.
                        .Int_MaxLineCount = 2

                    Case 6
                        StrInsideName = "Str_Tel_1"
                        .Str_Name = "電話番号①"
                        .Txt_IMEMode = ImeMode.Off
                        ' Both telephone fields use the TelNo input kind with the INPUT_TEL style,
                        ' and keep the IME off.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL
                    Case 7
                        StrInsideName = "Str_Tel_2"
                        .Str_Name = "電話番号②"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.TelNo
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_TEL

                    Case 8
                        StrInsideName = "Str_EMail"
                        .Str_Name = "E-Mailアドレス"
                        .Txt_IMEMode = ImeMode.Off
                        ' The e-mail field uses the EMailAddress input kind, with the INPUT_EMAIL
                        ' style and the IME off.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.EMailAddress
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_EMAIL


                    Case 9
                        StrInsideName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 10
                        StrInsideName = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 11
                        ' The update date follows the use kind directly because this table has no
                        ' link-parent-ID field.
                        StrInsideName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                .Str_InsideName = StrInsideName
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try
        ' Returns the inside name, or Nothing when the number is outside 0 to 11 or an exception
        ' occurred before the name was assigned.
        GetFieldName_OtodokeInfo = StrInsideName

    End Function

End Class
