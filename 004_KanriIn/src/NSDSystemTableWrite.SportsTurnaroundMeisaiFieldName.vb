' Maps the column number of a detail table to its internal field name, and fills the caller's
' NSD_PG_TableFieldInfo with how that column is entered on screen: caption, IME mode, accepted
' input type, grouping, link to another table, read-only and visibility flags. Two functions hold
' full mappings, one answering field numbers 0 to 27 and one answering 0 to 29. The other
' functions only force a text box, clear the internal name and fill the explanation. Every
' function follows the same order: set shared defaults, choose the column (where there is a Select
' Case), copy the chosen name into Str_InsideName, then build the explanation text. The info
' object is edited in place, and exceptions are caught and dropped, so the caller always gets back
' either a name or Nothing.
Option Strict Off
Option Explicit On


Partial Public Class NSDSystemTableWrite
    Implements IDisposable

#Region "テーブル項目定義2(情報値)"

#Region "各項目情報取得(売上明細項目)"
    ''' <summary>
    ''' 項目名取得(売上明細項目:表示名称(出荷情報(スポーツ))
    ''' </summary>
    ''' <param name="IntVal_FieldNo"></param>
    ''' <param name="ClsRef_Info"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFieldName_Uriage_Meisai_Sports_Info(ByVal IntVal_FieldNo As Integer _
                            , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing when IntVal_FieldNo matches no case, so 28, a negative number or any other
        ' unlisted value returns Nothing to the caller.
        Dim StrName As String = Nothing 'フィールド名称
        ' Every error inside is caught and dropped, including one raised by SetExplanation.
        ' StrName is assigned before SetExplanation runs, so a failure there still returns the
        ' chosen name.
        Try
            ' The With block writes straight into the caller's object, which is passed ByRef.
            ' Every assignment made before an exception therefore stays visible to the caller.
            With ClsRef_Info
                ' These four defaults are written before the Select Case, so each column starts as
                ' a detail-row text box with Bln_Move and Bln_NothingMove off. Properties that are
                ' not reset here, such as Int_GroupNo, Int_SkipGroupNo, Txt_ReadOnly and
                ' Int_LinkTableNo, keep whatever the passed object already held unless the chosen
                ' case assigns them.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False

                .Bln_NothingMove = False

                ' Cases match by value, not by their order in the text, so Case 14, placed between
                ' 5 and 6, still answers only field number 14. For example, field 6 gives
                ' "Str_Suu1" with caption 数量①, Money input with the IME off, and Bln_Move set to
                ' True.
                Select Case IntVal_FieldNo
                    ' Slip ID and row number (cases 0 and 1) are the only columns in this mapping
                    ' that turn Bln_CtrlDataInput off. Both use the Number input type and are
                    ' hidden from the input program.
                    Case 0

                        'フィールド名
                        StrName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False '20130227修正
                        .Bln_InputPgVisible = False

                    Case 1
                        'フィールド名
                        StrName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False '20130227修正
                        .Bln_InputPgVisible = False

                    ' Goods number is the only column in this mapping that sets Int_GroupNo, and
                    ' it uses skip group 1, whereas columns 3 to 19 all use skip group 2. It links
                    ' to table 14 through that table's field 0, and it uses the Style_SetIDValue
                    ' special input style.
                    Case 2
                        'フィールド名
                        StrName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        'リンク先設定(商品マスタ)
                        .Int_LinkTableNo = 14
                        ' Convert.ToInt32(0) followed by CStr produces the text "0", so the link
                        ' field number is stored as a string naming field 0 of the linked table.
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0)) 'システムID

                        .Int_Specially_InputStyle = NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    Case 3
                        'フィールド名
                        StrName = "Str_HinName"
                        ' Free-text columns such as this one pair INPUT_STRING.ALL with the IME
                        ' on. The numeric columns pair Number or Money with the IME off.
                        .Str_Name = "品名"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 4
                        'フィールド名
                        StrName = "Str_HinBan"
                        .Str_Name = "品番"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '20130611修正
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    Case 5
                        'フィールド名
                        StrName = "Str_Size1"
                        .Str_Name = "サイズ①"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    ' Listed out of numeric order, but it only answers field number 14, which
                    ' falls between the quantity total (13) and the unit (15) in column numbering.
                    Case 14
                        'フィールド名
                        StrName = "Str_Kikaku"
                        .Str_Name = "規格"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    ' Each quantity column (6, 8, 10, 12) and the total at 13 uses Money input and
                    ' sets Bln_Move to True. The size columns that alternate with them (5, 7, 9,
                    ' 11) take any text and keep Bln_Move False from the defaults.
                    Case 6
                        'フィールド名
                        StrName = "Str_Suu1"
                        .Str_Name = "数量①"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 7
                        'フィールド名
                        StrName = "Str_Size2"
                        .Str_Name = "サイズ②"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    Case 8
                        'フィールド名
                        StrName = "Str_Suu2"
                        .Str_Name = "数量②"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 9
                        'フィールド名
                        StrName = "Str_Size3"
                        .Str_Name = "サイズ③"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    Case 10
                        'フィールド名
                        StrName = "Str_Suu3"
                        .Str_Name = "数量③"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 11
                        'フィールド名
                        StrName = "Str_Size4"
                        .Str_Name = "サイズ④"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    Case 12
                        'フィールド名
                        StrName = "Str_Suu4"
                        .Str_Name = "数量④"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 13
                        'フィールド名
                        StrName = "Str_TotalSuu"
                        .Str_Name = "数量計"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 15
                        'フィールド名
                        StrName = "Str_Unit"
                        .Str_Name = "単位"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    Case 16
                        'フィールド名
                        StrName = "Str_Space"
                        .Str_Name = "空欄"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    ' In this mapping Bln_Move is True only for columns 2, 6, 8, 10, 12, 13, 17
                    ' and 19. The amount at 18 is a Money column like the unit price, but it keeps
                    ' the default False.
                    Case 17
                        'フィールド名
                        StrName = "Str_Tanka"
                        .Str_Name = "納入単価"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 18
                        'フィールド名
                        StrName = "Str_Kin"
                        .Str_Name = "金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 19
                        'フィールド名
                        StrName = "Str_Bikou"
                        .Str_Name = "明細備考"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    ' Columns 20 to 25 hold tax amounts. Each one is read-only, has
                    ' Int_NecessaryInput fixed to Style_FixOFF and is hidden from the input
                    ' program. The three cost-side and three selling-side columns differ only in
                    ' internal name and caption.
                    Case 20
                        'フィールド名
                        StrName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 21
                        'フィールド名
                        StrName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 22
                        'フィールド名
                        StrName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 23
                        'フィールド名
                        StrName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 24
                        'フィールド名
                        StrName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 25
                        'フィールド名
                        StrName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    ' Memo takes its internal name from the shared StrPub_Field_Name_Memo instead
                    ' of a literal. It uses the Style_Memo special input style and caps input at
                    ' 2048 characters.
                    Case 26
                        'フィールド名
                        StrName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '全て文字列
                        .Int_Specially_InputStyle = NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False
                    ' Last-update date uses the DateNo input type and is hidden. Its name also
                    ' comes from a shared value, so both detail mappings return the same internal
                    ' name for this column.
                    Case 27
                        'フィールド名
                        StrName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False

                End Select

                ' Runs even when no case matched, so an unknown field number overwrites any
                ' earlier Str_InsideName with Nothing before SetExplanation runs.
                .Str_InsideName = StrName '内部名称

                'メモ設定
                Call SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' Returned outside the Try, so every path produces a value. Nothing means either that no
        ' case matched or that an error occurred before the name was assigned.
        Return StrName

    End Function

    ''' <summary>
    ''' 項目名取得(売上明細項目:表示名称(入庫情報(青果))
    ''' </summary>
    ''' <param name="IntVal_FieldNo"></param>
    ''' <param name="ClsRef_Info"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFieldName_Uriage_Meisai_Turnaround_Info(ByVal IntVal_FieldNo As Integer _
                            , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Stays Nothing for any field number outside 0 to 29. Compared with the sports mapping,
        ' the tax, memo and update-date columns sit two places later here (22 to 29 instead of 20
        ' to 27), because this detail carries two more item columns.
        Dim StrName As String = Nothing 'フィールド名称
        ' As in the sports mapping, any error is swallowed, and the name already chosen is still
        ' returned.
        Try
            ' Edits the caller's object in place. Properties this method never resets keep their
            ' earlier values unless the matched case sets them.
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                .Bln_Move = False

                .Bln_NothingMove = False

                ' For example, field 12 gives "Str_Suu" with caption 数量, Money input and Bln_Move
                ' True. Field 11, the corrected quantity, gets the same input type but keeps
                ' Bln_Move False.
                Select Case IntVal_FieldNo
                    Case 0

                        'フィールド名
                        StrName = "Str_DAtamagaki_LinkNo"
                        .Str_Name = "伝票ID"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False '20130227修正
                        .Bln_InputPgVisible = False

                    Case 1
                        'フィールド名
                        StrName = "Str_GyouNo"
                        .Str_Name = "行番号"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Bln_CtrlDataInput = False '20130227修正
                        .Bln_InputPgVisible = False

                    Case 2
                        'フィールド名
                        StrName = "Str_Goods_LinkNo"
                        .Str_Name = "商品№"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number

                        'リンク先設定(商品マスタ)
                        .Int_LinkTableNo = 14
                        .Str_LinkFieldNo = CStr(Convert.ToInt32(0)) 'システムID

                        .Int_Specially_InputStyle = NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                        .Int_SkipGroupNo = 1
                        .Bln_Move = True

                    ' Columns 2 to 8 all carry Int_GroupNo 1 here, unlike the sports mapping,
                    ' where only the goods number does. From column 3 onward they use skip group 2
                    ' rather than 1.
                    Case 3
                        'フィールド名
                        StrName = "Str_HinName"
                        .Str_Name = "品名"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    Case 4
                        'フィールド名
                        StrName = "Str_Kikaku"
                        .Str_Name = "規格"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    ' Goods code accepts any characters yet turns the IME off. It is the only text
                    ' column in either mapping that does so.
                    Case 5
                        'フィールド名
                        StrName = "Str_GoodsCode"
                        .Str_Name = "商品コード"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    Case 6
                        'フィールド名
                        StrName = "Str_Color"
                        .Str_Name = "色"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    ' Pieces per case is a Money-type column in group 1, but it leaves Bln_Move
                    ' False, unlike the case count at 9.
                    Case 7
                        'フィールド名
                        StrName = "Str_IriSuu"
                        .Str_Name = "入数"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 8
                        'フィールド名
                        StrName = "Str_Size"
                        .Str_Name = "サイズ"
                        .Int_GroupNo = 1
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_SkipGroupNo = 2
                    ' In this mapping Bln_Move is True only for columns 2, 9, 12, 15, 18 and 21.
                    ' The corrected quantity and every amount column leave it False.
                    Case 9
                        'フィールド名
                        StrName = "Str_CaseSuu"
                        .Str_Name = "ケース"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 10
                        'フィールド名
                        StrName = "Str_Unit"
                        .Str_Name = "単位"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    Case 11
                        'フィールド名
                        StrName = "Str_TeiseiSuu"
                        .Str_Name = "訂正後数量"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 12
                        'フィールド名
                        StrName = "Str_Suu"
                        .Str_Name = "数量"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 13
                        'フィールド名
                        StrName = "Str_Hikiai"
                        .Str_Name = "引合"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    Case 14
                        'フィールド名
                        StrName = "Str_KBN"
                        .Str_Name = "区分"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                    ' Cost values take three columns, 15 to 17: unit cost, cost amount and
                    ' corrected cost amount. The selling side mirrors them at 18 to 20, and on
                    ' each side only the unit price sets Bln_Move.
                    Case 15
                        'フィールド名
                        StrName = "Str_GenkaTanka"
                        .Str_Name = "原単価"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 16
                        'フィールド名
                        StrName = "Str_GenkaKin"
                        .Str_Name = "原価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 17
                        'フィールド名
                        StrName = "Str_TeiseiGenkaKin"
                        .Str_Name = "訂正原価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 18
                        'フィールド名
                        StrName = "Str_BaikaTanka"
                        .Str_Name = "売単価"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    Case 19
                        'フィールド名
                        StrName = "Str_BaikaKin"
                        .Str_Name = "売価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 20
                        'フィールド名
                        StrName = "Str_TeiseiBaikaKin"
                        .Str_Name = "訂正売価金額"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Int_SkipGroupNo = 2
                    Case 21
                        'フィールド名
                        StrName = "Str_Bikou"
                        .Str_Name = "備考"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On '※20130611.029 修正IME入力モードを日本語入力 20130612.030
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '20130611修正
                        .Int_SkipGroupNo = 2
                        .Bln_Move = True
                    ' Columns 22 to 27 are the same six read-only, hidden tax columns that the
                    ' sports mapping places at 20 to 25. They use identical internal names, so
                    ' both details point to the same tax fields.
                    Case 22
                        'フィールド名
                        StrName = "Str_TaxGenkaKin1"
                        .Str_Name = "原価又は訂正原価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 23
                        'フィールド名
                        StrName = "Str_TaxGenkaKin2"
                        .Str_Name = "原価又は訂正原価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 24
                        'フィールド名
                        StrName = "Str_TaxGenkaKin3"
                        .Str_Name = "原価又は訂正原価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 25
                        'フィールド名
                        StrName = "Str_TaxBaikaKin1"
                        .Str_Name = "売価金額又は訂正売価金額の外税額1"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 26
                        'フィールド名
                        StrName = "Str_TaxBaikaKin2"
                        .Str_Name = "売価金額又は訂正売価金額の外税額2"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    Case 27
                        'フィールド名
                        StrName = "Str_TaxBaikaKin3"
                        .Str_Name = "売価金額又は訂正売価金額の外税額3"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        .Txt_ReadOnly = True
                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                        .Bln_InputPgVisible = False
                    ' Memo column with the same shared name, Style_Memo input and 2048-character
                    ' cap as in the sports mapping, only numbered two higher.
                    Case 28
                        'フィールド名
                        StrName = StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL '全て文字列
                        .Int_Specially_InputStyle = NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                        .Bln_InputPgVisible = False
                    Case 29
                        'フィールド名
                        StrName = StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                        .Bln_InputPgVisible = False

                End Select

                ' Written after the Select Case on every call, so an unmatched number clears
                ' Str_InsideName to Nothing.
                .Str_InsideName = StrName '内部名称

                'メモ設定
                Call SetExplanation(ClsRef_Info)

            End With

        Catch ex As Exception

        End Try

        ' Nothing here means no case matched or an error occurred before StrName was set.
        Return StrName

    End Function
#End Region

#Region "項目名取得(産廃管理表:表示名称(産廃管理表明細)"
    ''' <summary>
    ''' 項目名取得(産廃管理表:表示名称(産廃管理表明細)
    ''' </summary>
    ''' <param name="IntVal_FieldNo"></param>
    ''' <param name="ClsRef_Info"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFieldName_Manifest_Wastes_Info(ByVal IntVal_FieldNo As Integer _
                            , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Has no Select Case, so IntVal_FieldNo is never read and the result is Nothing for every
        ' field number.
        Dim StrName As String = Nothing 'フィールド名称
        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                ' StrName is still Nothing at this point, so Str_InsideName is cleared on every
                ' call.
                .Str_InsideName = StrName '内部名称
                'メモ設定
                If String.IsNullOrEmpty(.Str_Explanation) Then
                    ' Reached only when Str_Explanation was empty, so an explanation already on
                    ' the object is kept. When combo box contents exist, they are placed in
                    ' parentheses with each "|" replaced by a space. For example, caption 区分 with
                    ' contents "A|B" becomes "区分(A B)を入力します。".
                    If Not String.IsNullOrEmpty(.Str_ComboBoxContents) Then
                        .Str_Explanation = .Str_Name & "(" & .Str_ComboBoxContents.Replace("|", " ") & ")を入力します。"
                    Else
                        ' Without combo contents the sentence is just the caption followed by
                        ' を入力します。. If Str_Name is Nothing, the & operator treats it as empty and
                        ' only the suffix remains.
                        .Str_Explanation = .Str_Name & "を入力します。"
                    End If
                End If
            End With

        Catch ex As Exception

        End Try

        ' Always Nothing, because no branch in this method assigns StrName.
        Return StrName

    End Function
#End Region

#Region "項目名取得(産廃管理表(無問題)):表示名称()"
    ''' <summary>
    ''' 項目名取得(産廃管理表(無問題)
    ''' </summary>
    ''' <param name="IntVal_FieldNo"></param>
    ''' <param name="ClsRef_Info"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFieldName_DManifest_IndustrialWaste_A_Nonstop_Info(ByVal IntVal_FieldNo As Integer _
                            , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Never reads IntVal_FieldNo, so every field number gets the same treatment. The method
        ' forces a text box, clears the internal name and leaves the explanation to
        ' SetExplanation.
        Dim StrName As String = Nothing 'フィールド名称
        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Str_InsideName = StrName '内部名称
                'メモ設定
                Call SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' Always Nothing, since StrName is never assigned in this method.
        Return StrName

    End Function

    ''' <summary>
    ''' 項目名取得(産廃管理表(積み替え)
    ''' </summary>
    ''' <param name="IntVal_FieldNo"></param>
    ''' <param name="ClsRef_Info"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFieldName_Manifest_IndustrialWaste_A_Transshipment_Info(ByVal IntVal_FieldNo As Integer _
                            , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Has the same three-step body as the method above: text box control, internal name
        ' cleared to Nothing, explanation through SetExplanation. The field number is ignored.
        Dim StrName As String = Nothing 'フィールド名称
        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Str_InsideName = StrName '内部名称
                'メモ設定
                Call SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' Returns Nothing for every input.
        Return StrName

    End Function

#End Region

#Region "項目名取得(工事関連廃棄物)"
    ''' <summary>
    ''' Field lookup for the construction-related waste data. It has the same body as the two
    ''' manifest methods above it and makes no decision based on IntVal_FieldNo.
    ''' </summary>
    Private Function GetFieldName_IndustrialWaste_Construction_Relation_Waste_Data_Info(ByVal IntVal_FieldNo As Integer _
                            , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Never assigned after this line, so both Str_InsideName and the return value end up as
        ' Nothing.
        Dim StrName As String = Nothing 'フィールド名称
        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                .Str_InsideName = StrName '内部名称
                'メモ設定
                Call SetExplanation(ClsRef_Info)
            End With

        Catch ex As Exception

        End Try

        ' Always Nothing. Any error from SetExplanation is swallowed before this line is reached.
        Return StrName

    End Function
#End Region

#End Region

End Class
