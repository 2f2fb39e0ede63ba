' Builds the input settings for each field of four goods-master layouts: a common layout and three
' variant layouts (Hyakaten1, Hyakaten02, Kagu). Each variant has its own function that takes a
' zero-based field number and fills the caller's settings object. Each function marks the field as
' a text box, then uses a Select Case on the number to assign the label, IME mode, input character
' class and extra options such as combo contents, skip group, line limit or link table. It then
' copies the returned internal name into the settings object and passes that object to
' SetExplanation. Field 0 is always the code number, and the last four fields in each layout are
' memo, use kind, a link ID and the last input date. Exceptions are caught and dropped, and Option
' Strict Off lets implicit narrowing and late-bound calls compile anywhere in this file.
Option Strict Off
Option Explicit On


Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    '=========================================================================================
    '   機能：指定された型単位の項目名称を返す (商品マスター:GoodsCommonInfoの項目名称)
    '
    '   引数：   IntVal_FieldNo     :   項目名称，連番
    '           ClsRef_Info         :   設定情報クラス
    '
    '   戻値：項目名称
    '
    '   備考：
    '=========================================================================================
    Private Function GetFieldName_GoodsCommonInfo(ByVal IntVal_FieldNo As Integer, _
                                                  ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Starting from vbNullString (Nothing) means a field number with no matching Case, such as
        ' 30 or -1, returns Nothing, and Str_InsideName is then also set to Nothing after the
        ' Select.
        GetFieldName_GoodsCommonInfo = vbNullString

        ' Any exception in this block, including one raised inside SetExplanation, is caught and
        ' discarded. The function then returns whatever name had already been assigned, and
        ' ClsRef_Info may be only partly filled.
        Try

            With ClsRef_Info
                ' The control kind is set before the Select, so every field number, matched or
                ' not, ends up as Kind_TextBox. No case overrides it, so the two fields that carry
                ' combo contents (22 and 27) are still text boxes and are marked only by
                ' Style_SetComboBoxValue.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' Only the properties named in the matching case are written; every other property
                ' of ClsRef_Info keeps its incoming value. A settings object reused between calls
                ' can therefore carry a skip group, initial value or line limit from one field
                ' into the next. Numbers 0 to 29 are handled here.
                Select Case IntVal_FieldNo
                    Case 0
                        ' Field 0 takes its internal name from the shared StrPub_Field_Name_No
                        ' constant rather than a literal, as do the memo, use kind and last input
                        ' date fields. These four names are therefore identical in all four
                        ' layouts of this class.
                        GetFieldName_GoodsCommonInfo = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Style_CodeNo is set only on field 0 in each layout, together with IME
                        ' off and Number input.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        GetFieldName_GoodsCommonInfo = "Str_RName"
                        .Str_Name = "略称"
                        ' 略称 is free text: IME on, ALL characters, and no skip group, unlike the
                        ' uniform numeric block that follows.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                    Case 2
                        ' Cases 2 to 21 all set IME off, Money input and skip group 1. Fields 7 to
                        ' 21 repeat the triple 単価n, 入数n, 単価入数n for n = 1 to 5, so tier n occupies
                        ' field numbers 7+3(n-1) to 9+3(n-1). For example, tier 3 is fields 13, 14
                        ' and 15.
                        GetFieldName_GoodsCommonInfo = "Str_GenkaTanka1"
                        .Str_Name = "原単価①"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 3
                        GetFieldName_GoodsCommonInfo = "Str_GenkaTanka2"
                        .Str_Name = "原単価②"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 4
                        GetFieldName_GoodsCommonInfo = "Str_GenkaTanka3"
                        .Str_Name = "原単価③"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 5
                        GetFieldName_GoodsCommonInfo = "Str_GenkaTanka4"
                        .Str_Name = "原単価④"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 6
                        GetFieldName_GoodsCommonInfo = "Str_GenkaTanka5"
                        .Str_Name = "原単価⑤"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 7
                        GetFieldName_GoodsCommonInfo = "Str_Tanka1"
                        .Str_Name = "単価1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 8
                        GetFieldName_GoodsCommonInfo = "Str_Irisuu1"
                        .Str_Name = "入数1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        ' Only 入数1 gets an initial value, "1". 入数2 to 入数5 assign none, so they
                        ' keep whatever Str_InitValue the settings object arrived with.
                        .Str_InitValue = "1"
                        .Int_SkipGroupNo = 1

                    Case 9
                        GetFieldName_GoodsCommonInfo = "Str_TankaIrisuu1"
                        .Str_Name = "単価入数1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 10
                        GetFieldName_GoodsCommonInfo = "Str_Tanka2"
                        .Str_Name = "単価2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 11
                        GetFieldName_GoodsCommonInfo = "Str_Irisuu2"
                        .Str_Name = "入数2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 12
                        GetFieldName_GoodsCommonInfo = "Str_TankaIrisuu2"
                        .Str_Name = "単価入数2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 13
                        GetFieldName_GoodsCommonInfo = "Str_Tanka3"
                        .Str_Name = "単価3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 14
                        GetFieldName_GoodsCommonInfo = "Str_Irisuu3"
                        .Str_Name = "入数3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 15
                        GetFieldName_GoodsCommonInfo = "Str_TankaIrisuu3"
                        .Str_Name = "単価入数3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 16
                        GetFieldName_GoodsCommonInfo = "Str_Tanka4"
                        .Str_Name = "単価4"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 17
                        GetFieldName_GoodsCommonInfo = "Str_Irisuu4"
                        .Str_Name = "入数4"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 18
                        GetFieldName_GoodsCommonInfo = "Str_TankaIrisuu4"
                        .Str_Name = "単価入数4"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 19
                        GetFieldName_GoodsCommonInfo = "Str_Tanka5"
                        .Str_Name = "単価5"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 20
                        GetFieldName_GoodsCommonInfo = "Str_Irisuu5"
                        .Str_Name = "入数5"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 21
                        GetFieldName_GoodsCommonInfo = "Str_TankaIrisuu5"
                        .Str_Name = "単価入数5"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 1

                    Case 22
                        GetFieldName_GoodsCommonInfo = "Str_TaxKind"
                        .Str_Name = "税金区分"
                        ' NoControl leaves the IME state as the control already has it, unlike the
                        ' explicit On or Off used by every other field in this file.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The initial value "0" matches the first colon-separated part of the
                        ' first combo entry on the next line.
                        .Str_InitValue = "0"
                        ' The combo contents hold three pipe-separated entries, each with three
                        ' colon-separated parts; the first parts run 0, 1, 2.
                        .Str_ComboBoxContents = "0:外税①:11|1:外税②:12|2:外税③:13"
                        .Int_SkipGroupNo = 1

                    Case 23
                        GetFieldName_GoodsCommonInfo = "Str_Bunrui1ID"
                        .Str_Name = "分類1"
                        ' Fields 23 to 25 each get their own group number, 1, 2 and 3 in field
                        ' order. They share the same link table number and link field "0", so they
                        ' differ only by internal name, label and group.
                        .Int_GroupNo = 1

                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 36
                        .Str_LinkFieldNo = IntToString(0)
                        ' From field 23 onward the common layout uses skip group 2, which the memo
                        ' and use kind fields also take. Fields 0, 1, 28 and 29 assign no skip
                        ' group at all.
                        .Int_SkipGroupNo = 2

                    Case 24
                        GetFieldName_GoodsCommonInfo = "Str_Bunrui2ID"
                        .Str_Name = "分類2"
                        .Int_GroupNo = 2

                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 36
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_SkipGroupNo = 2

                    Case 25
                        GetFieldName_GoodsCommonInfo = "Str_Bunrui3ID"
                        .Str_Name = "分類3"
                        .Int_GroupNo = 3

                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 36
                        .Str_LinkFieldNo = IntToString(0)
                        .Int_SkipGroupNo = 2


                    Case 26
                        GetFieldName_GoodsCommonInfo = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' Memo is the only field here with Style_Memo and an explicit input limit,
                        ' 2048. IME is on because it takes free text.
                        .Int_MaxInputCount = 2048
                        .Int_SkipGroupNo = 2

                    Case 27
                        GetFieldName_GoodsCommonInfo = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The use kind entries start with 0, 1, 2, but unlike the tax kind no
                        ' Str_InitValue is set. The same combo string is used in all four
                        ' functions of this file.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                        .Int_SkipGroupNo = 2

                    Case 28
                        GetFieldName_GoodsCommonInfo = "Int64_LinkDataID"
                        .Str_Name = "連動データID"

                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Both Bln_CtrlDataInput and Bln_InputPgVisible are set False for this
                        ' link ID. The parent link ID fields in the other three functions set only
                        ' Bln_InputPgVisible.
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 29
                        GetFieldName_GoodsCommonInfo = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' DateNo is used only for the last input date field, which sits in the
                        ' final slot of each layout.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' Str_InsideName is copied from the return value after the Select, so it always
                ' equals what the caller receives, including Nothing for an unmatched number.
                .Str_InsideName = GetFieldName_GoodsCommonInfo
                ' SetExplanation runs after every property for this field has been assigned, and
                ' it also runs for an unmatched number, whose settings were only given the text
                ' box kind and a Nothing internal name.
                SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

    End Function

    '=========================================================================================
    '   機能：指定された型単位の項目名称を返す (商品マスター:Hyakaten1Infoの項目名称)
    '
    '   引数：   IntVal_FieldNo     :   項目名称，連番
    '           ClsRef_Info         :   設定情報クラス
    '
    '   戻値：項目名称
    '
    '   備考：
    '=========================================================================================
    Private Function GetFieldName_GoodsHyakaten1Info(ByVal IntVal_FieldNo As Integer, _
                                                     ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Field numbers 0 to 11 are handled; anything else returns Nothing, the same as in the
        ' common layout.
        GetFieldName_GoodsHyakaten1Info = vbNullString

        Try

            With ClsRef_Info
                ' As in the common layout, no case below changes the control kind, so the
                ' combo-style use kind field is still a text box.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                ' Fields 1 to 7 share skip group 3, which differs from groups 1 and 2 of the
                ' common layout, 4 of Hyakaten02 and 5 of Kagu. Field 0, memo, use kind, parent ID
                ' and date assign no skip group.
                Select Case IntVal_FieldNo
                    Case 0
                        GetFieldName_GoodsHyakaten1Info = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        GetFieldName_GoodsHyakaten1Info = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                        ' A line limit of 2 is set on 品名, A欄, 引合, 明細D欄 and 備考. 単位 and the data
                        ' import code leave Int_MaxLineCount as it arrived.
                        .Int_MaxLineCount = 2

                    Case 2
                        GetFieldName_GoodsHyakaten1Info = "Str_A"
                        .Str_Name = "A欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                        .Int_MaxLineCount = 2

                    Case 3
                        GetFieldName_GoodsHyakaten1Info = "Str_Unit"
                        .Str_Name = "単位"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3

                    Case 4
                        GetFieldName_GoodsHyakaten1Info = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                        .Int_MaxLineCount = 2

                    Case 5
                        GetFieldName_GoodsHyakaten1Info = "Str_MeisaiD"
                        .Str_Name = "明細D欄"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                        .Int_MaxLineCount = 2

                    Case 6
                        GetFieldName_GoodsHyakaten1Info = "Str_Bikou"
                        .Str_Name = "備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3
                        .Int_MaxLineCount = 2

                    Case 7
                        GetFieldName_GoodsHyakaten1Info = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        ' The data import code turns IME off while still accepting ALL characters,
                        ' unlike the IME-on text fields around it.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 3

                    Case 8
                        GetFieldName_GoodsHyakaten1Info = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' Unlike the common layout, the memo field here gets no skip group, only
                        ' the 2048 input limit and Style_Memo.
                        .Int_MaxInputCount = 2048

                    Case 9
                        GetFieldName_GoodsHyakaten1Info = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Use kind sets no initial value, so Str_InitValue keeps its incoming
                        ' value.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 10
                        GetFieldName_GoodsHyakaten1Info = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"

                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Only Bln_InputPgVisible is cleared for the parent link ID.
                        ' Bln_CtrlDataInput is not touched here, unlike the link ID in the common
                        ' layout.
                        .Bln_InputPgVisible = False

                    Case 11
                        GetFieldName_GoodsHyakaten1Info = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' The closing steps match the other functions: the internal name is copied from
                ' the return value, then SetExplanation gets the filled object.
                .Str_InsideName = GetFieldName_GoodsHyakaten1Info
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try
    End Function

    '=========================================================================================
    '   機能：指定された型単位の項目名称を返す (商品M:Hyakaten02Infoの項目名称)
    '
    '   引数：   IntVal_FieldNo     :   項目名称，連番
    '           ClsRef_Info         :   設定情報クラス
    '
    '   戻値：項目名称
    '
    '   備考：
    '=========================================================================================
    Private Function GetFieldName_GoodsHyakaten02Info(ByVal IntVal_FieldNo As Integer, _
                                                      ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Field numbers 0 to 11 are handled with the same slots as Hyakaten1 for code number, 品名,
        ' 単位, 備考, import code, memo, use kind, parent ID and date. Only fields 2, 4 and 5 carry
        ' different internal names and labels.
        GetFieldName_GoodsHyakaten02Info = vbNullString

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                    Case 0
                        GetFieldName_GoodsHyakaten02Info = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        GetFieldName_GoodsHyakaten02Info = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Fields 1 to 7 of this layout share skip group 4.
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2

                    Case 2
                        GetFieldName_GoodsHyakaten02Info = "Str_SCode"
                        .Str_Name = "商品コード"
                        ' Besides the import code, the goods code is the only field between 1 and
                        ' 7 with IME off, yet it still takes ALL characters and a two-line limit.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2

                    Case 3
                        GetFieldName_GoodsHyakaten02Info = "Str_Unit"
                        .Str_Name = "単位"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' 単位 is the one field between 1 and 7 here without a line limit apart from
                        ' the import code.
                        .Int_SkipGroupNo = 4

                    Case 4
                        GetFieldName_GoodsHyakaten02Info = "Str_Check"
                        .Str_Name = "照合"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2

                    Case 5
                        GetFieldName_GoodsHyakaten02Info = "Str_MeisaiBikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2

                    Case 6
                        GetFieldName_GoodsHyakaten02Info = "Str_Bikou"
                        .Str_Name = "備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4
                        .Int_MaxLineCount = 2

                    Case 7
                        GetFieldName_GoodsHyakaten02Info = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 4

                    Case 8
                        GetFieldName_GoodsHyakaten02Info = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' Memo gets Style_Memo and the 2048 limit but no skip group, the same as
                        ' in Hyakaten1.
                        .Int_MaxInputCount = 2048

                    Case 9
                        GetFieldName_GoodsHyakaten02Info = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 10
                        GetFieldName_GoodsHyakaten02Info = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"

                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' As in Hyakaten1, only the visibility flag is cleared for the parent link
                        ' ID.
                        .Bln_InputPgVisible = False

                    Case 11
                        GetFieldName_GoodsHyakaten02Info = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' The internal name is copied and SetExplanation called even when no case matched
                ' and the name is Nothing.
                .Str_InsideName = GetFieldName_GoodsHyakaten02Info
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try
    End Function

    '=========================================================================================
    '   機能：指定された型単位の項目名称を返す (商品マスター:KaguInfoの項目名称)
    '
    '   引数：   IntVal_FieldNo     :   項目名称，連番
    '           ClsRef_Info         :   設定情報クラス
    '
    '   戻値：項目名称
    '
    '   備考：
    '=========================================================================================
    Private Function GetFieldName_GoodsKaguInfo(ByVal IntVal_FieldNo As Integer, _
                                                ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Field numbers 0 to 10 are handled. This layout has six content fields (1 to 6) instead
        ' of seven, so memo sits at 7, use kind at 8, parent ID at 9 and date at 10.
        GetFieldName_GoodsKaguInfo = vbNullString

        Try

            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                Select Case IntVal_FieldNo
                    Case 0
                        GetFieldName_GoodsKaguInfo = StrPub_Field_Name_No
                        .Str_Name = "商品№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo

                    Case 1
                        GetFieldName_GoodsKaguInfo = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Fields 1 to 6 share skip group 5. 品名 and 規格 set no line limit, while 引合,
                        ' 明細備考 and 備考 set a limit of 2.
                        .Int_SkipGroupNo = 5

                    Case 2
                        GetFieldName_GoodsKaguInfo = "Str_Kikaku"
                        .Str_Name = "規格"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5

                    Case 3
                        GetFieldName_GoodsKaguInfo = "Str_Reference"
                        ' Str_Reference carries the label 引合, the same label Hyakaten1 gives to
                        ' Str_Hikiai, so a label does not identify a single internal name across
                        ' layouts.
                        .Str_Name = "引合"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2

                    Case 4
                        GetFieldName_GoodsKaguInfo = "Str_MeisaiBikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2

                    Case 5
                        GetFieldName_GoodsKaguInfo = "Str_Bikou"
                        .Str_Name = "備考"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 5
                        .Int_MaxLineCount = 2

                    Case 6
                        GetFieldName_GoodsKaguInfo = "Str_DGetCode"
                        .Str_Name = "データ取込コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' The data import code here also has IME off with ALL characters and no
                        ' line limit, the same as in the two Hyakaten layouts.
                        .Int_SkipGroupNo = 5

                    Case 7
                        GetFieldName_GoodsKaguInfo = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048

                    Case 8
                        GetFieldName_GoodsKaguInfo = StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Use kind has the same three-entry combo string as the other layouts and
                        ' no initial value.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"

                    Case 9
                        GetFieldName_GoodsKaguInfo = "Int64_LinkDataParentID"
                        .Str_Name = "連動親データID"

                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Only Bln_InputPgVisible is cleared. Any other flag keeps the value the
                        ' settings object arrived with.
                        .Bln_InputPgVisible = False

                    Case 10
                        GetFieldName_GoodsKaguInfo = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo

                End Select

                ' The internal name is copied after the Select, so an unmatched number such as 11
                ' leaves Str_InsideName as Nothing before SetExplanation runs.
                .Str_InsideName = GetFieldName_GoodsKaguInfo
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception

        End Try
    End Function

End Class
