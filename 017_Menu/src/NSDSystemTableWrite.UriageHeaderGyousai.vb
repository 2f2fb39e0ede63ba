' Describes, for each field number of the sales header record, how that field is entered and
' displayed. It does this by filling a caller-supplied field-info object and returning the field's
' internal name. The single function first writes shared defaults into the object, then a Select
' Case on the number overrides input attributes such as IME mode, accepted characters, grouping,
' skip group, link table, header or footer placement and carry-over flags. After the Select it
' copies the returned name into the object and passes the object to SetExplanation. Field numbers
' 0 to 38 each have a Case, and any other number yields Nothing; exceptions are swallowed, so the
' caller gets whatever name was set before a failure.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class NSDSystemTableWrite : Implements System.IDisposable

    ''' <summary>
    ''' SystemTableのフィールド情報(売上データ-ヘッダー-行--)
    ''' </summary>
    ''' <param name="IntVal_FieldNo">フィールド№</param>
    ''' <param name="ClsRef_Info">フィールド情報</param>
    ''' <returns>フィールド名 [String]</returns>
    ''' <remarks></remarks>
    Private Function GetFieldName_Uriage_Header_Gyousai_Info(ByVal IntVal_FieldNo As Integer _
                        , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing when IntVal_FieldNo matches no Case (anything outside 0 to 38), so the
        ' caller receives Nothing both as the return value and in Str_InsideName. Once set, the
        ' name is still returned even if a later step throws, because the Catch below discards the
        ' exception.
        Dim Str_NSD_FieldName As String = Nothing

        ' The empty Catch means no exception leaves this function. A failure in a property setter
        ' or in SetExplanation ends processing silently, leaving ClsRef_Info partly filled and
        ' returning the name assigned up to that point; for example, "Str_TotalKin" is returned if
        ' field 27 fails after its name was set.
        Try

            '実寸タイプ
            With ClsRef_Info

                '初期化値・・・デフォルト
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                '有り得ないもの（少数）以外は排他にする。
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                '基本的に前データを引き継がない
                .Bln_Move = False
                ' Only these four properties are reset before the Case runs. Every other property
                ' written below (Int_GroupNo, Int_SkipGroupNo, Txt_ReadOnly, Bln_InputPgVisible,
                ' Bln_CtrlDataInput, the link table and field, Int_NecessaryInput) keeps the
                ' passed object's existing value when the matching Case does not set it. Because
                ' of this reset, Bln_Move is True only for fields 0, 1, 5, 6, 7, 20, 23 and 28,
                ' and Bln_NothingMove only for 5, 6, 7, 20 and 23.
                .Bln_NothingMove = False

                '属性情報を設定
                Select Case IntVal_FieldNo
                    ' The Case blocks are not in numeric order (field 8 follows field 1, 28
                    ' follows 6, 7 sits near the end), but each value appears once, so Select
                    ' Case's first-match rule gives the same result as a sorted list. A new field
                    ' number must not repeat an existing Case, or its later block would never run.
                    Case 0              'Str_JisyaDenpyouNo・・・自社伝票№
                        Str_NSD_FieldName = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' Fields holding codes, numbers and dates turn the IME off and restrict
                        ' input to a character class, while free-text names and remarks turn it on
                        ' and accept ALL.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_Move = True
                        '□２．インターフェース情報

                    Case 1              'Str_CustomerLinkNo・・・得意先№
                        Str_NSD_FieldName = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）

                        '□２．インターフェース情報
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        ' The enum member is converted to its integer and then to text because
                        ' Str_LinkFieldNo holds a string; fields 12 to 14 fill the same property
                        ' through IntToString instead.
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(KEI_TOKUISAKI.T))

                        ' Fields 1 and 2 share group 1 and the customer common-info link table,
                        ' differing only in the linked field (T versus NM); both carry
                        ' Style_SetIDValue.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True

                    ' Fields 8, 10 and 11 are kept in the field list with Bln_InputPgVisible
                    ' False, and none of them sets a group or skip group.
                    Case 8              'Str_TCode1・・・得意先コード1
                        Str_NSD_FieldName = "Str_TCode1"
                        .Str_Name = "得意先コード1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 2              'Str_CustomerName・・・得意先名
                        Str_NSD_FieldName = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        ' IME on is used for fields 2, 9, 11, 13, 14, 15, 21, 22 and 23, each of
                        ' which also takes the ALL character class.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）

                        '□２．インターフェース情報
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(KEI_TOKUISAKI.NM))

                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        ' Field 2 is the only field that is both linked through Style_SetIDValue
                        ' and read-only.
                        .Txt_ReadOnly = True
                        '基本的に前データを引き継がない

                    Case 10              'Str_TCode2・・・得意先コード2
                        Str_NSD_FieldName = "Str_TCode2"
                        .Str_Name = "得意先コード2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 11              'Str_TokuisakiName2・・・得意先名2
                        Str_NSD_FieldName = "Str_TokuisakiName2"
                        .Str_Name = "得意先名2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 3              'Str_DenpyouSubKind・・・伝票種類
                        ' Field 3 sets both Bln_CtrlDataInput and Bln_InputPgVisible to False;
                        ' field 37 is the only other field with that pair of settings.
                        Str_NSD_FieldName = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 4              'Str_AitesakiDenpyouNo・・・伝票番号
                        ' Int_SkipGroupNo 1 is given to header fields 4 to 7, 9 and 12 to 22,
                        ' while footer fields 23 to 28 use skip group 3; a field whose Case sets
                        ' no skip group keeps the object's existing value.
                        Str_NSD_FieldName = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 5              'Date_Day01・・・発注日
                        ' The header dates 5, 6 and 7 share the DateNo character class and set
                        ' both carry-over flags, the same flag combination used by order number 20
                        ' and remarks 23.
                        Str_NSD_FieldName = "Date_Day01"
                        .Str_Name = "発注日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                        '□２．インターフェース情報

                    Case 6              'Date_Day02・・・年月日
                        Str_NSD_FieldName = "Date_Day02"
                        .Str_Name = "年月日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                        '□２．インターフェース情報

                    Case 28            'Date_SeikyuDay・・・請求日
                        ' Although listed among the header dates, field 28 overrides the
                        ' Style_Header default with Style_Footer and joins skip group 3 with the
                        ' totals. It sets Bln_Move but leaves Bln_NothingMove at the False
                        ' default, unlike dates 5 to 7.
                        Str_NSD_FieldName = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        '□２．インターフェース情報

                    Case 9              'Str_TokuisakiName・・・得意先
                        Str_NSD_FieldName = "Str_TokuisakiName"
                        .Str_Name = "得意先"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 12             'Str_OtodokesakiCode・・・お届先コード
                        ' Fields 12 to 14 form group 2, linked to the delivery-destination table,
                        ' and all take skip group 1.
                        Str_NSD_FieldName = "Str_OtodokesakiCode"
                        .Str_Name = "お届先コード"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）

                        '□２．インターフェース情報
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_OtodokeInfo
                        ' The code field links to the CD column, while fields 13 and 14 link to
                        ' the NM and ADD3 columns of the same table.
                        .Str_LinkFieldNo = IntToString(TOKUISAKI_OTODOKE.CD)
                        .Int_SkipGroupNo = 1

                        ' Style_SetIDValue appears only on fields 1, 2 and 12; within group 2 only
                        ' the code carries it.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue

                    Case 13             'Str_OtodokesakiName・・・お届先名
                        Str_NSD_FieldName = "Str_OtodokesakiName"
                        .Str_Name = "お届先名"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）

                        '□２．インターフェース情報
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_OtodokeInfo
                        .Str_LinkFieldNo = IntToString(TOKUISAKI_OTODOKE.NM)
                        .Int_SkipGroupNo = 1

                    Case 14             'Str_OtodokesakiAddress・・・お届先住所
                        Str_NSD_FieldName = "Str_OtodokesakiAddress"
                        .Str_Name = "お届先住所"
                        .Int_GroupNo = 2
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' Field 14 is the only one given an Int_InputStyle, INPUT_ADDRESS, on top
                        ' of the ALL character class.
                        .Int_InputStyle = NSDTextBox.NSD_TEXT_INPUT_STYLE.INPUT_ADDRESS
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）

                        '□２．インターフェース情報
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_OtodokeInfo
                        .Str_LinkFieldNo = IntToString(TOKUISAKI_OTODOKE.ADD3)
                        .Int_SkipGroupNo = 1

                    Case 15             'Str_TorihikisakiName・・・取引先
                        Str_NSD_FieldName = "Str_TorihikisakiName"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        '□２．インターフェース情報
                        '基本的に前データを引き継がない

                    Case 22             'Str_DenpyouKindName・・・伝票種類名
                        Str_NSD_FieldName = "Str_DenpyouKindName"
                        .Str_Name = "伝票種類名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        '□２．インターフェース情報
                        '基本的に前データを引き継がない

                    Case 19             'Str_TorihikisakiKbun・・・取引区分
                        Str_NSD_FieldName = "Str_TorihikisakiKbun"
                        .Str_Name = "取引区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        '□２．インターフェース情報
                        '基本的に前データを引き継がない

                    Case 20             'Str_OderNo・・・発注番号
                        ' Field 20 uses the Number class and, like the header dates, sets both
                        ' carry-over flags.
                        Str_NSD_FieldName = "Str_OderNo"
                        .Str_Name = "発注番号"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                        '□２．インターフェース情報

                    Case 17             'Str_BunruiCode・・・分類コード
                        Str_NSD_FieldName = "Str_BunruiCode"
                        .Str_Name = "分類コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        '□２．インターフェース情報
                        '基本的に前データを引き継がない

                    Case 18             'Str_DenpyouKbn・・・伝票区分
                        Str_NSD_FieldName = "Str_DenpyouKbn"
                        .Str_Name = "伝票区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        '□２．インターフェース情報
                        '基本的に前データを引き継がない

                    Case 16             'Str_TorihikisakiCode・・・取引先コード
                        Str_NSD_FieldName = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        '□２．インターフェース情報
                        '基本的に前データを引き継がない

                    Case 7              '2018/04/18 追加 'Date_JitunouhinDay・・・実納品日
                        ' Field 7 sits after field 16 in the Select but is configured exactly like
                        ' dates 5 and 6: DateNo, skip group 1 and both carry-over flags.
                        Str_NSD_FieldName = "Date_JitunouhinDay"
                        .Str_Name = "実納品日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True
                        .Bln_NothingMove = True
                        '□２．インターフェース情報

                    Case 21             'Str_MeisaiBikou・・・明細備考名
                        Str_NSD_FieldName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考名"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_SkipGroupNo = 1
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 23             'Str_Tekiyo・・・摘要
                        ' Field 23 is the only IME-on text field placed in the footer, and the
                        ' only footer field with both carry-over flags set.
                        Str_NSD_FieldName = "Str_Tekiyo"
                        .Str_Name = "摘要"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True
                        .Bln_NothingMove = True

                    Case 24             'Str_TotalCaseSuu・・・合計ケース数
                        Str_NSD_FieldName = "Str_TotalCaseSuu"
                        .Str_Name = "合計ケース数"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' Totals 24 to 27 use the Money class, sit in the footer in skip group 3,
                        ' and leave both carry-over flags at the False default.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 25             'Str_TotalSuu・・・合計数量
                        Str_NSD_FieldName = "Str_TotalSuu"
                        .Str_Name = "合計数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 26             'Str_TotalNouhinSuu・・・合計納品数量
                        Str_NSD_FieldName = "Str_TotalNouhinSuu"
                        .Str_Name = "合計納品数量"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 27             'Str_TotalKin・・・合計金額
                        Str_NSD_FieldName = "Str_TotalKin"
                        .Str_Name = "合計金額"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        .Int_SkipGroupNo = 3
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 29             'Str_TaxGenkaKin1・・・原価又は訂正原価金額の外税額1
                        ' Fields 29 to 34 differ only in their names. Each uses the Money class,
                        ' is read-only, has Int_NecessaryInput Style_FixOFF and Bln_InputPgVisible
                        ' False, is placed in the footer, and sets no skip group.
                        Str_NSD_FieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 30             'Str_TaxGenkaKin2・・・原価又は訂正原価金額の外税額2
                        Str_NSD_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 31             'Str_TaxGenkaKin3・・・原価又は訂正原価金額の外税額3
                        Str_NSD_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 32             'Str_TaxBaikaKin1・・・売価金額又は訂正売価金額の外税額1
                        Str_NSD_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 33             'Str_TaxBaikaKin2・・・売価金額又は訂正売価金額の外税額2
                        Str_NSD_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 34             'Str_TaxBaikaKin3・・・売価金額又は訂正売価金額の外税額3
                        Str_NSD_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                        '2014/10/19 追加　１０月発注専用
                    Case 35             'Str_DenpyouPrint・・・発行フラグ
                        ' Field 35 sets Int_ControlKind to the same TextBox value as the default
                        ' and assigns neither Txt_IMEMode nor Txt_InputString, so those two keep
                        ' whatever the passed object already held.
                        Str_NSD_FieldName = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                        '2015/05/07 追加　5月発注専用
                    Case 36             'Int_DenpyouWriteStyle・・・伝票の書き込みスタイル
                        ' Fields 35 to 38 all set Bln_InputPgVisible False and Style_Footer;
                        ' fields 36 and 37 take the Number class and field 38 takes DateNo.
                        Str_NSD_FieldName = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 37             'Int64_MeisaiID・・・明細ID
                        ' Besides setting Bln_InputPgVisible False, field 37 sets
                        ' Bln_CtrlDataInput False, matching field 3.
                        Str_NSD_FieldName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                    Case 38             'StrPub_Field_Name_DataInputLastDay
                        ' The internal name here comes from StrPub_Field_Name_DataInputLastDay
                        ' rather than a literal, so Str_InsideName and the return value follow
                        ' whatever that shared value holds.
                        Str_NSD_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        '項目制御用　使わない（設定不要）
                        '明細表示用　使わない（設定不要）
                        .Bln_InputPgVisible = False
                        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                        '基本的に前データを引き継がない
                        '□２．インターフェース情報

                End Select

                '名称
                .Str_InsideName = Str_NSD_FieldName

                '解説文章を取得
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' Str_InsideName is assigned and SetExplanation is called after the Select for every field
        ' number, including unmatched ones. When the number had no Case, SetExplanation therefore
        ' receives an object whose Str_InsideName is Nothing, the same value returned here.
        Return Str_NSD_FieldName

    End Function
End Class
