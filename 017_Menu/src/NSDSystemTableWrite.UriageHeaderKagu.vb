' Builds the input-field definition for one column of a sales-slip header record. Given a field
' index from 0 to 34, the private function returns the data-table column name. It also fills the
' passed-in field-info object with that column's control settings: IME mode, accepted input kind,
' header or footer placement, skip group and whether the value takes part in moving. Control kind,
' placement and the two move flags are set to defaults first, so each case only switches on what
' differs; the column name is then copied into the info object and SetExplanation is called with
' it. Indexes 0 to 14 stay in the header and indexes 15 to 34 are placed in the footer, while an
' index matched by no case yields Nothing.
Option Strict Off
Option Explicit On


Partial Public Class NSDSystemTableWrite
    Implements IDisposable


#Region "自動保存テーブル項目初期設定関数"
    '関数名     ：自動保存テーブル項目初期設定2関数
    '機能       ：プログラム設定に使用するテーブル以外を設定します
    '           ：データーテーブル内の項目名称の設定も別途行います
    '返り値     ：データーテーブル項目名称
    '引数       ：IntVal_FieldNo            - I :項目の順番
    '           ：ClsRef_Info               - O :結果を返す
    '備考       ：
    Private Function GetFieldName_Uriage_Header_Kagu_Info(ByVal IntVal_FieldNo As Integer, _
                                            ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Starts as Nothing, so an index matched by no case returns Nothing and also stores
        ' Nothing in Str_InsideName before SetExplanation runs.
        Dim StrVal_FieldName As String = Nothing            'データーテーブル項目名称
        ' Any exception raised inside, including one from SetExplanation, is caught and discarded.
        ' The function still returns whatever column name was chosen before the failure, and the
        ' info object may then be only partly filled.
        Try
            ' Only the properties assigned below are changed; every other property of ClsRef_Info
            ' keeps the value it had on entry. A caller that reuses one object across several
            ' indexes may therefore see settings such as Txt_ReadOnly, Int_GroupNo or
            ' Int_SkipGroupNo carried over from an earlier field.
            With ClsRef_Info

                'コントロールの種類　固定
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

                '内容についての説明
                '売上伝票ヘッダー部の「移動」のデータの書き込みを行います。
                '「移動」の場合は、販売情報４から追加情報を得て表示・書き込みを行います。
                .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header '明細ヘッダー　固定
                ' Both move flags default to False here, so only the indexes that set them below
                ' take part. Bln_Move becomes True for 0, 1, 4, 5, 15, 16, 23 and 24, and
                ' Bln_NothingMove becomes True only for 15 and 16.
                .Bln_Move = False        '操作による変更　固定
                .Bln_NothingMove = False        '操作による非ゼロ　固定

                ' Cases match by value, not by their position in the list, so the out-of-order
                ' listing (24 after 5, and 6 and 7 after 11) does not change any result. For
                ' example, IntVal_FieldNo = 24 returns "Date_SeikyuDay" and leaves the info object
                ' with footer placement, skip group 3 and Bln_Move True.
                Select Case IntVal_FieldNo
                    ' Own slip number takes numeric input with the IME off, stays in the header
                    ' and is movable; it is given no skip group.
                    Case 0      '自社伝票№
                        StrVal_FieldName = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_Move = True         '移動対象

                    ' Customer number shares Int_GroupNo 1 with index 2 and links to the customer
                    ' common-info table at column "0", since CStr(Convert.ToInt32(0)) yields "0".
                    ' It uses Style_SetIDValue as its special input style and is movable.
                    Case 1      '得意先№
                        StrVal_FieldName = "Str_CustomerLinkNo"
                        .Str_Name = "得意先№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo '得意先テーブル番号
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0)) '参照データーテーブル項目名
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Bln_Move = True         '移動対象

                    ' Customer name uses the same group and linked table as index 1 but reads
                    ' linked column "1". It is set read-only and is not movable.
                    Case 2      '得意先名
                        StrVal_FieldName = "Str_CustomerName"
                        .Str_Name = "得意先名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo '得意先テーブル番号
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(1)) '参照データーテーブル項目名
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Txt_ReadOnly = True         '表示のみ

                    ' Slip sub-kind is excluded from automatic control input and not shown in the
                    ' program. Unlike the fields around it, it is neither movable nor given a skip
                    ' group.
                    Case 3      'コード種
                        StrVal_FieldName = "Str_DenpyouSubKind"
                        .Str_Name = "伝票種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Bln_CtrlDataInput = False          'NSDコントロール自動入力
                        .Bln_InputPgVisible = False         'プログラムでの表示なし

                    ' From here through index 14, the header fields use skip group 1. Indexes 4
                    ' and 5 are the only fields in that group that are also movable.
                    Case 4       '伝票№
                        StrVal_FieldName = "Str_AitesakiDenpyouNo"
                        .Str_Name = "伝票番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True         '移動対象

                    ' The issue date takes date-number input; the other date fields (23, 24 and
                    ' 34) use the same input kind.
                    Case 5       '発行年月日
                        StrVal_FieldName = "Date_Day01"
                        .Str_Name = "発行年月日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True         '移動対象

                    ' Billing date is listed among the header fields but, like every index from 15
                    ' upward, it is forced into the footer. It gets skip group 3 and is movable.
                    Case 24     '請求日
                        StrVal_FieldName = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True         '移動対象

                    ' Name, office-name and note fields switch the IME on for Japanese text, while
                    ' the code and number fields around them keep it off. None of indexes 6 to 14
                    ' is movable.
                    Case 8       '得意先名1
                        StrVal_FieldName = "Str_CustomerName1"
                        .Str_Name = "得意先名1"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 9       '営業所№
                        StrVal_FieldName = "Str_EigyousyoCode"
                        .Str_Name = "営業所コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 10      '営業所名
                        StrVal_FieldName = "Str_EigyousyoName"
                        .Str_Name = "営業所名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 11     '取引区分
                        StrVal_FieldName = "Str_TorihikiKbun"
                        .Str_Name = "取引区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    ' Order number accepts numeric input only, whereas the office, trade-type and
                    ' trading-partner code fields at indexes 9, 11 and 12 accept any characters.
                    Case 6      '注文№
                        StrVal_FieldName = "Str_OderNo"
                        .Str_Name = "注文番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Int_SkipGroupNo = 1

                    Case 7      '注文者名
                        StrVal_FieldName = "Str_OderName"
                        .Str_Name = "ご注文者"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 12     '取引先コード
                        StrVal_FieldName = "Str_TorihikisakiCode"
                        .Str_Name = "取引先コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 13     '取引先名
                        StrVal_FieldName = "Str_TorihikisakiName"
                        .Str_Name = "取引先名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 14     '明細備考名
                        StrVal_FieldName = "Str_MeisaiBikou"
                        .Str_Name = "明細備考名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 1

                    Case 15     '備考１
                        StrVal_FieldName = "Str_Tekiyo1"
                        .Str_Name = "摘要1"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True         '移動対象
                        .Bln_NothingMove = True

                    Case 16     '備考２
                        StrVal_FieldName = "Str_Tekiyo2"
                        .Str_Name = "摘要2"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.ALL
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True         '移動対象
                        .Bln_NothingMove = True

                    ' The totals at indexes 17 to 22 are footer fields in skip group 3 that are
                    ' not movable. The quantity totals use the Number2 input kind and the amount
                    ' totals use Money.
                    Case 17     '数量合計
                        StrVal_FieldName = "Str_TotalSuu"
                        .Str_Name = "数量合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3

                    Case 18     '訂正数量合計
                        StrVal_FieldName = "Str_TotalTeiseiSuu"
                        .Str_Name = "訂正数量合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number2
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3

                    Case 19     '原価金額合計
                        StrVal_FieldName = "Str_TotalGenka"
                        .Str_Name = "金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3

                    Case 20     '訂正原価金額合計
                        StrVal_FieldName = "Str_TotalTeiseiGenka"
                        .Str_Name = "訂正金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3

                    Case 21     '売価金額合計
                        StrVal_FieldName = "Str_TotalBaika"
                        .Str_Name = "売価金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3

                    Case 22     '訂正売価金額合計
                        StrVal_FieldName = "Str_TotalTeiseiBaika"
                        .Str_Name = "訂正売価金額合計"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3

                    ' Receipt date sits in the footer with skip group 3. Together with billing
                    ' date, it is one of the two movable date fields in the footer.
                    Case 23       '受領年月日
                        StrVal_FieldName = "Date_JyuryouDay"
                        .Str_Name = "受領年月日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定
                        .Int_SkipGroupNo = 3
                        .Bln_Move = True         '移動対象

                    ' The tax amounts at indexes 25 to 30 are read-only, hidden from the program
                    ' and use Style_FixOFF for necessary input. They get no skip group and are not
                    ' movable.
                    Case 25    '原価又は訂正原価金額の外税額1
                        StrVal_FieldName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    Case 26    '原価又は訂正原価金額の外税額2
                        StrVal_FieldName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    Case 27    '原価又は訂正原価金額の外税額3
                        StrVal_FieldName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    Case 28     '売価金額又は訂正売価金額の外税額1
                        StrVal_FieldName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    Case 29     '売価金額又は訂正売価金額の外税額2
                        StrVal_FieldName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    Case 30    '売価金額又は訂正売価金額の外税額3
                        StrVal_FieldName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    ' The print flag sets no IME mode or input kind, so those properties keep
                    ' whatever values the info object arrived with.
                    Case 31      '印刷有無
                        StrVal_FieldName = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    ' Write style takes numeric input and is hidden from the program. Like the
                    ' other fields from index 31 to 34, it sits in the footer without a skip
                    ' group.
                    Case 32      '売上伝票書き込みスタイル
                        StrVal_FieldName = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    ' Detail ID is excluded from automatic control input and hidden from the
                    ' program.
                    Case 33      '明細ID
                        StrVal_FieldName = "Int64_MeisaiID"
                        .Str_Name = "明細ID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False         'NSDコントロール自動入力
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    ' The last-updated column name is read from the shared member
                    ' StrPub_Field_Name_DataInputLastDay rather than written as a literal here, so
                    ' changing that member changes this column name too.
                    Case 34      '最終更新日
                        StrVal_FieldName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False         'プログラムでの表示なし
                        .Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer            '明細ヘッダー　固定

                    ' Any other index, whether negative or above 34, passes through with only the
                    ' defaults set before the Select. The function then returns Nothing.
                    Case Else
                        '何もしません

                End Select

                'データーテーブル内の項目名称
                .Str_InsideName = StrVal_FieldName
                '項目の説明
                SetExplanation(ClsRef_Info)

            End With
        Catch ex As Exception
                'エラー処理
        End Try
        ' The same string has already been stored in Str_InsideName, so the return value and the
        ' info object agree unless an exception stopped the steps before that assignment.
        Return StrVal_FieldName

    End Function
#End Region


End Class
