' Two private functions that each describe one layout of a sales-detail input line. Each takes a
' field position and fills a caller-supplied NSD_PG_TableFieldInfo with that position's settings:
' control kind, label, IME mode, accepted character class, group numbers, move flags, read-only
' state and visibility. Each returns the field's internal name. Every call first resets four
' common properties, then applies the settings for that position in a Select Case, copies the
' returned name into Str_InsideName, and finally passes the object to SetExplanation. The two
' layouts share most columns but number them differently, so the same column can sit at a
' different position in each.
Imports System.Data.Odbc
Imports SyneLin

Partial Public Class NSDSystemTableWrite
    Implements IDisposable


    ' ****************************************************************
    ' * 機能      : 売上入力_売上明細_百貨店6フィールド目の情報をセット
    ' * 
    ' * 備考      :  
    ' * 
    ' * 機能説明  :               
    ' * その他    :  
    ' ****************************************************************
    Private Function GetFieldName_Uriage_Meisai_Hyakaten01_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' The return value starts as Nothing and stays Nothing for any field number without a
        ' matching Case, which here means anything outside 0 to 24. That Nothing is also copied
        ' into Str_InsideName before SetExplanation runs.
        GetFieldName_Uriage_Meisai_Hyakaten01_Info = Nothing


        ' An exception raised anywhere in this block is caught and discarded. The caller then
        ' receives the name and ClsRef_Info as they stood at that moment, with no other sign that
        ' anything failed.
        Try
            With ClsRef_Info
                ' Only these four properties are reset on every call. Properties set by just some
                ' cases, such as Int_GroupNo, Int_SkipGroupNo, Txt_ReadOnly, Bln_CtrlDataInput,
                ' Bln_InputPgVisible, Int_NecessaryInput and the link settings, are not touched by
                ' the other cases. A ClsRef_Info object reused across positions therefore keeps
                ' those values from an earlier call.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                ' Both flags default to False. In this layout Bln_Move is turned on for positions
                ' 2, 5, 7, 9, 13 and 16, and Bln_NothingMove only for position 5.
                .Bln_Move = False
                .Bln_NothingMove = False

                ' Positions 0 and 1 are hidden and not data-entered. Positions 2 to 16 are the
                ' entry columns, 17 to 22 are read-only hidden tax amounts, 23 is the memo and 24
                ' is the last-input date.
                Select Case IntVal_FieldNo
                    Case 0

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Only positions 0 and 1 set Bln_CtrlDataInput to False together with
                        ' Bln_InputPgVisible False, so these two values are never typed on the
                        ' input screen.
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False


                    Case 1


                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 2

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        ' Int_GroupNo is set to 1 only for positions 2, 3, 4 and 12 in this
                        ' layout. Every other position leaves whatever value the passed object
                        ' already held.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Position 2 is the only one that sets a link table and link field (table
                        ' 14, field 0) together with Style_SetIDValue. Its Int_SkipGroupNo of 1
                        ' also differs from the 2 used by the later entry columns.
                        .Int_LinkTableNo = 14
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    Case 3

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_Field_A"
                        .Str_Name = "A欄の内容"
                        .Int_GroupNo = 1
                        ' Free-text columns pair ImeMode.On with INPUT_STRING.ALL, while number
                        ' and money columns pair ImeMode.Off with Number or Money. Keep that
                        ' pairing when adding a column.
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL


                        .Int_SkipGroupNo = 2

                    Case 4

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_HinName"
                        .Str_Name = "品名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 5

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_OderSuu"
                        .Str_Name = "発注数量"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                        ' This is the only position in either layout with Bln_NothingMove set to
                        ' True. The second layout's Str_OderSuu leaves it False.
                        .Bln_NothingMove = True
                    Case 6

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_TeiseiNouhinSuu"
                        .Str_Name = "訂正納品数量"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 7

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_NouhinSuu"
                        .Str_Name = "納品数量"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        ' Within the quantity columns 5 to 7, only 5 and 7 set Bln_Move; the
                        ' corrected quantity at 6 keeps the False default.
                        .Bln_Move = True

                    Case 8

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_Unit"
                        .Str_Name = "単位"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 9

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_GenkaTanka"
                        .Str_Name = "原価単価"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        ' The same split applies to the cost and sales blocks: the unit-price
                        ' columns 9 and 13 set Bln_Move, while the amount columns after them keep
                        ' the default.
                        .Bln_Move = True

                    Case 10

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_TeiseiGenkaKin"
                        .Str_Name = "訂正原価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 11

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_GenkaKin"
                        .Str_Name = "原価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 12

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        .Int_SkipGroupNo = 2
                    Case 13

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_BaikaTanka"
                        .Str_Name = "売価単価"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 14

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_TeiseiBaikaKin"
                        .Str_Name = "訂正売価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 15

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_BaikaKin"
                        .Str_Name = "売価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 16

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_Field_D"
                        .Str_Name = "D欄"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        ' Str_Field_D is the last entry column of this layout and the last
                        ' position here that sets Int_SkipGroupNo or Bln_Move.
                        .Bln_Move = True
                    Case 17


                        ' Positions 17 to 22 share one pattern: Money input, read-only,
                        ' Style_FixOFF and hidden on the input screen. The first three are
                        ' Str_TaxGenkaKin1 to 3 and the last three are Str_TaxBaikaKin1 to 3.
                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_TaxGenkaKin1"
                        '2018.05.16 外税額を範囲拡大
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        ' Txt_ReadOnly is set True only on the six tax positions. Other positions
                        ' leave the property as the passed object held it.
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 18
                        '2018.05.16 外税額を範囲拡大

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 19

                        '2018.05.16 外税額を範囲拡大
                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 20

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 21

                        '2018.05.16 外税額を範囲拡大
                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 22

                        '2018.05.16 外税額を範囲拡大
                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 23


                        ' The memo and update-date names come from the shared members
                        ' StrPub_Field_Name_Memo and StrPub_Field_Name_DataInputLastDay rather
                        ' than from literals. Both layouts therefore follow any change made to
                        ' those members.
                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' The memo is the only position with Style_Memo and an Int_MaxInputCount,
                        ' which here is 2048. Like the trailing columns around it, it is hidden on
                        ' the input screen.
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False


                    Case 24

                        GetFieldName_Uriage_Meisai_Hyakaten01_Info = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        ' The update date is the only position that uses the DateNo input class.
                        ' It is hidden and never typed on the input screen.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                End Select


                ' Str_InsideName is assigned from the return value after the Select. The stored
                ' internal name and the returned string therefore match for every position, and
                ' SetExplanation receives the object only after every setting above is in place.
                .Str_InsideName = GetFieldName_Uriage_Meisai_Hyakaten01_Info

                '説明文を入れる 2011.07.13
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try


    End Function

    ' ****************************************************************
    ' * 機能      : 売上入力_売上明細_百貨店6フィールド目の情報をセット
    ' * 
    ' * 備考      : 2018.05.15  
    ' * 
    ' * 機能説明  : 発注フィールドを追加し、伝票IDをIDとする             
    ' * その他    :  
    ' ****************************************************************
    Private Function GetFieldName_Uriage_Meisai_Hyakaten02_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' This function has the same contract as the first, but its valid range is 0 to 23. Any
        ' other number returns Nothing and stores Nothing in Str_InsideName.
        GetFieldName_Uriage_Meisai_Hyakaten02_Info = Nothing


        ' As in the first function, a failure inside this block returns whatever was set before
        ' the exception, and the caller sees no error.
        Try
            With ClsRef_Info
                ' The same four properties are reset here. In this layout Bln_Move becomes True
                ' for positions 2, 5, 9, 12 and 15, and Bln_NothingMove is never set to True.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False
                .Bln_NothingMove = False

                ' Positions 0 and 1 are hidden, 2 to 15 are entry columns, 16 to 21 are tax
                ' amounts, 22 is the memo and 23 is the update date. That is one position fewer
                ' than the first layout, so shared columns shift: for example, Str_BaikaKin is 15
                ' there and 14 here, and Str_TaxGenkaKin1 is 17 there and 16 here.
                Select Case IntVal_FieldNo
                    Case 0

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False


                    Case 1


                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False
                        .Bln_InputPgVisible = False

                    Case 2

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 14
                        ' The link and ID settings at position 2 match the first layout exactly,
                        ' so both layouts resolve the Str_Goods_LinkNo column the same way.
                        .Str_LinkFieldNo = Convert.ToInt32(0)
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    Case 3

                        ' Position 3 here is Str_GoodsCode with ImeMode.Off and no Int_GroupNo.
                        ' The first layout instead has Str_Field_A at this position, with
                        ' ImeMode.On and Int_GroupNo 1.
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_GoodsCode"
                        .Str_Name = "商品コード"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2

                    Case 4

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_HinName"
                        .Str_Name = "品名"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 5
                        ' Str_OderSuu sets Bln_Move here but not Bln_NothingMove, unlike position
                        ' 5 of the first layout.
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_OderSuu"
                        .Str_Name = "発注数量"

                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 6

                        ' Str_Unit moves up to position 6 here, directly after the order quantity,
                        ' while the first layout has it at position 8.
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_Unit"
                        .Str_Name = "単位"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 7

                        ' Str_TeiseiSuu at position 7 and Str_Syougou at position 8 exist only in
                        ' this layout. Str_TeiseiNouhinSuu, Str_NouhinSuu and Str_Hikiai from the
                        ' first layout have no position here.
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_TeiseiSuu"
                        .Str_Name = "訂正数量"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 8

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_Syougou"
                        .Str_Name = "照合"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL

                        .Int_SkipGroupNo = 2
                    Case 9

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_GenkaTanka"
                        .Str_Name = "原単価"
                        ' In this layout Int_GroupNo is set to 1 only for positions 2, 9 and 12,
                        ' which are the goods link and the two unit-price columns.
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 10

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_TeiseiGenkaKin"
                        .Str_Name = "訂正原価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 11

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_GenkaKin"
                        .Str_Name = "原価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2

                    Case 12

                        ' Str_BaikaTanka is position 12 here and 13 in the first layout. In both
                        ' layouts it is a unit-price column with Bln_Move set to True.
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_BaikaTanka"
                        .Str_Name = "売単価"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 13

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_TeiseiBaikaKin"
                        .Str_Name = "訂正売価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 14
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_BaikaKin"
                        .Str_Name = "売価金額"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 15 '明細備考

                        ' Str_Bikou is the last entry column of this layout and sets Bln_Move. In
                        ' the first layout, Str_Field_D holds the same role at position 16.
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_Bikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True

                    Case 16


                        ' The six tax positions from 16 to 21 use exactly the same settings as
                        ' positions 17 to 22 of the first layout; only their numbers differ.
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_TaxGenkaKin1"
                        '2018.05.16 外税額を範囲拡大
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False


                    Case 17

                        '2018.05.16 外税額を範囲拡大
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 18
                        '2018.05.16 外税額を範囲拡大
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 19

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False

                    Case 20

                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 21

                        '2018.05.16 外税額を範囲拡大
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 22

                        ' The memo settings are the same as in the first layout: the shared
                        ' internal name, Style_Memo, an input limit of 2048, and hidden on the
                        ' input screen.
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False


                    Case 23

                        ' The last-input date is the final position of this layout, so any number
                        ' above 23 falls through the Select without a match.
                        GetFieldName_Uriage_Meisai_Hyakaten02_Info = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False
                End Select


                ' As in the first function, the internal name is stored after all case-specific
                ' settings. SetExplanation runs last and works on the completed object.
                .Str_InsideName = GetFieldName_Uriage_Meisai_Hyakaten02_Info

                '説明文を入れる 2011.07.13
                SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

    End Function

End Class
