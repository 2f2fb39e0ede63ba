' Fills a caller-supplied NSD_PG_TableFieldInfo with the input-screen settings for one column of a
' table, and returns that column's internal field name. Each function first writes a few defaults,
' then chooses per-column settings with a Select Case on the field number. Next it copies the
' returned name into Str_InsideName, and last it fills in an explanation text. The two detail-line
' functions map every column of their tables. The four waste and manifest functions have no Select
' Case, so they only set the control kind, a Nothing inside name and the explanation. Exceptions
' are caught and discarded, so a failure surfaces only as a partly filled info object or a Nothing
' return.
Partial Public Class NSDSystemTableWrite
  Implements System.IDisposable

#Region "各テーブル毎の定数を返す関数群"
  ''' <summary>
  ''' Maps a column of the sports detail-line table to its internal name and input settings.
  ''' ClsRef_Info is changed in place, and the caller reads the settings from that object. Only the
  ''' four defaults below are reset. Fields such as Int_GroupNo, Txt_ReadOnly, Bln_CtrlDataInput and
  ''' Bln_InputPgVisible are written only by some cases, so a column that skips them keeps whatever
  ''' the passed object already held.
  ''' </summary>
  Private Function GetFieldName_Uriage_Meisai_Sports_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
    ' Nothing is the result for a field number that matches no case. Because the Select has no
    ' Case Else, that Nothing also becomes Str_InsideName, and SetExplanation still runs on the
    ' defaults.
    GetFieldName_Uriage_Meisai_Sports_Info = Nothing

    Try
      With ClsRef_Info
        ' These defaults are written before the Select so that every column, matched or not, is a
        ' detail-style text box. Bln_Move stays False unless a case turns it on.
        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
        .Bln_Move = False
        .Bln_NothingMove = False
        ' Each case assigns the return value first and then the display name (Str_Name) and input
        ' restrictions. If a later line throws, the caught exception still leaves the name already
        ' assigned as the return value.
        Select Case IntVal_FieldNo
          Case Uriage_Meisai_Sports.Column_DATAMAGAKI_LINKNO
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_DAtamagaki_LinkNo"
            .Str_Name = "伝票ID"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Number
            ' The slip ID and the line number are marked as not entered through the control and
            ' hidden from the input program, so the user never types them.
            .Bln_CtrlDataInput = False
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Sports.Column_GYONO
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_GyouNo"
            .Str_Name = "行番号"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Number
            .Bln_CtrlDataInput = False
            .Bln_InputPgVisible = False

            'Goods
          Case Uriage_Meisai_Sports.Column_GOODS_LINKNO
            ' The goods number is the one column linked to another table: it points at the goods
            ' common-info table. It is also the only column here in skip group 1, while every
            ' other editable column uses skip group 2.
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Goods_LinkNo"
            .Str_Name = "商品№"
            .Int_GroupNo = 1
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Number
            .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
            ' The enum member is turned into its integer and then into a string, so
            ' Str_LinkFieldNo holds the column number as text, not the member's name.
            .Str_LinkFieldNo = CStr(Convert.ToInt32(Goods.Column_GOODS_LINKID))
            ' Style_SetIDValue is the special input style for this linked column; the other
            ' columns leave Int_Specially_InputStyle untouched.
            .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
            .Int_SkipGroupNo = 1
            .Bln_Move = True

          Case Uriage_Meisai_Sports.Column_HINNAME
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_HinName"
            .Str_Name = "品名"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_HINBAN
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_HinBan"
            .Str_Name = "品番"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_SIZE1
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Size1"
            .Str_Name = "サイズ①"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_KIKAKU
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Kikaku"
            .Str_Name = "規格"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_SUU1
            ' The four numbered size/quantity pairs share one pattern. Sizes take free text with
            ' IME on, and quantities take Money-format input with IME off and Bln_Move set True.
            ' The total quantity, unit price and line remark also set Bln_Move, while the amount
            ' (金額) does not.
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Suu1"
            .Str_Name = "数量①"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Sports.Column_SIZE2
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Size2"
            .Str_Name = "サイズ②"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_SUU2
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Suu2"
            .Str_Name = "数量②"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Sports.Column_SIZE3
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Size3"
            .Str_Name = "サイズ③"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_SUU3
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Suu3"
            .Str_Name = "数量③"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Sports.Column_SIZE4
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Size4"
            .Str_Name = "サイズ④"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_SUU4
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Suu4"
            .Str_Name = "数量④"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Sports.Column_TOTALSUU
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_TotalSuu"
            .Str_Name = "数量計"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Sports.Column_UNIT
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Unit"
            .Str_Name = "単位"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_SPACE
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Space"
            .Str_Name = "空欄"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_TANKA
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Tanka"
            .Str_Name = "納入単価"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Sports.Column_KIN
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Kin"
            .Str_Name = "金額"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Sports.Column_BIKOU
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_Bikou"
            .Str_Name = "明細備考"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Sports.Column_TAX_GENKAKIN1
            ' The six tax columns (cost-side 1 to 3 and selling-side 1 to 3) are all Money format,
            ' read-only, set to the FixOFF necessary-input style, and hidden from the input
            ' program.
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_TaxGenkaKin1"
            .Str_Name = "原価又は訂正原価金額の外税額1"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Sports.Column_TAX_GENKAKIN2
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_TaxGenkaKin2"
            .Str_Name = "原価又は訂正原価金額の外税額2"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Sports.Column_TAX_GENKAKIN3
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_TaxGenkaKin3"
            .Str_Name = "原価又は訂正原価金額の外税額3"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Sports.Column_TAX_BAIKAKIN1
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_TaxBaikaKin1"
            .Str_Name = "売価金額又は訂正売価金額の外税額1"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Sports.Column_TAX_BAIKAKIN2
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_TaxBaikaKin2"
            .Str_Name = "売価金額又は訂正売価金額の外税額2"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Sports.Column_TAX_BAIKAKIN3
            GetFieldName_Uriage_Meisai_Sports_Info = "Str_TaxBaikaKin3"
            .Str_Name = "売価金額又は訂正売価金額の外税額3"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Sports.Column_MEMO
            ' The memo and last-update columns return shared public name constants rather than
            ' literals, so these two names are the same in every table that uses them.
            GetFieldName_Uriage_Meisai_Sports_Info = StrPub_Field_Name_Memo
            .Str_Name = "メモ"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
            ' The memo is the only column with an explicit length cap (2048) and the Style_Memo
            ' special input style.
            .Int_MaxInputCount = 2048
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Sports.Column_DATAINPUT_LASTDAY
            GetFieldName_Uriage_Meisai_Sports_Info = StrPub_Field_Name_DataInputLastDay
            .Str_Name = "更新日"
            .Txt_IMEMode = ImeMode.Off
            ' The update date uses the DateNo input format and is hidden from the input program.
            .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
            .Bln_InputPgVisible = False
        End Select

        ' Str_InsideName is copied from the return value after the Select, so it always matches
        ' what the function returns. That value is Nothing for an unmatched field number.
        .Str_InsideName = GetFieldName_Uriage_Meisai_Sports_Info
        ' SetExplanation runs last, so it sees the Str_Name and other values set by the matched
        ' case.
        SetExplanation(ClsRef_Info)
      End With
    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Same flow as the sports mapper, but for the detail-line columns of the
  ''' Uriage_Meisai_Turnaround table. These columns cover product identity, case and pack
  ''' quantities, cost and selling unit prices with their amounts and corrected amounts, and the
  ''' same tax, memo and update-date columns.
  ''' </summary>
  Private Function GetFieldName_Uriage_Meisai_Turnaround_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
    ' As in the sports version, an unknown field number returns Nothing, and only the four
    ' defaults below are applied.
    GetFieldName_Uriage_Meisai_Turnaround_Info = Nothing

    Try
      With ClsRef_Info
        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
        .Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
        ' Bln_Move and Bln_NothingMove are reset on each call, so columns that do not set Bln_Move
        ' end up False even when the info object is reused.
        .Bln_Move = False
        .Bln_NothingMove = False
        Select Case IntVal_FieldNo
          Case Uriage_Meisai_Turnaround.Column_DATAMAGAKI_LINKNO
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_DAtamagaki_LinkNo"
            .Str_Name = "伝票ID"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Number
            .Bln_CtrlDataInput = False
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Turnaround.Column_GYONO
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_GyouNo"
            .Str_Name = "行番号"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Number
            .Bln_CtrlDataInput = False
            .Bln_InputPgVisible = False

            'Goods
          Case Uriage_Meisai_Turnaround.Column_GOODS_LINKNO
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_Goods_LinkNo"
            .Str_Name = "商品№"
            .Int_GroupNo = 1
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Number
            .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
            .Str_LinkFieldNo = CStr(Convert.ToInt32(Goods.Column_GOODS_LINKID))
            .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
            .Int_SkipGroupNo = 1
            .Bln_Move = True

          Case Uriage_Meisai_Turnaround.Column_HINNAME
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_HinName"
            .Str_Name = "品名"
            ' Unlike the sports table, the descriptive product columns (name, spec, code, color,
            ' pack count, size) join group 1 together with the goods number, while their skip
            ' group stays 2.
            .Int_GroupNo = 1
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_KIKAKU
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_Kikaku"
            .Str_Name = "規格"
            .Int_GroupNo = 1
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_GOODSCODE
            ' The product code takes IME off but accepts ALL characters, unlike the Number format
            ' used for the goods number.
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_GoodsCode"
            .Str_Name = "商品コード"
            .Int_GroupNo = 1
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_COLOR
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_Color"
            .Str_Name = "色"
            .Int_GroupNo = 1
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_IRISUU
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_IriSuu"
            .Str_Name = "入数"
            .Int_GroupNo = 1
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_SIZE
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_Size"
            .Str_Name = "サイズ"
            .Int_GroupNo = 1
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_CASESUU
            ' Case count and quantity both use Money format and set Bln_Move. The corrected
            ' quantity uses the same format but leaves Bln_Move False.
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_CaseSuu"
            .Str_Name = "ケース"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Turnaround.Column_UNIT
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_Unit"
            .Str_Name = "単位"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_TEISEI_SUU
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_TeiseiSuu"
            .Str_Name = "訂正後数量"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_SUU
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_Suu"
            .Str_Name = "数量"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Turnaround.Column_HIKIAI
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_Hikiai"
            .Str_Name = "引合"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_KBN
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_KBN"
            .Str_Name = "区分"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_GENKATANKA
            ' The cost and selling unit prices set Bln_Move. Their derived amount and
            ' corrected-amount columns keep the default False, though they are still editable
            ' Money fields.
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_GenkaTanka"
            .Str_Name = "原単価"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Turnaround.Column_GENKAKIN
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_GenkaKin"
            .Str_Name = "原価金額"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_TEISEIGENKAKIN
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_TeiseiGenkaKin"
            .Str_Name = "訂正原価金額"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_BaikaTanka
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_BaikaTanka"
            .Str_Name = "売単価"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Turnaround.Column_BAIKAKIN
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_BaikaKin"
            .Str_Name = "売価金額"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_TEISEIBAIKAKIN
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_TeiseiBaikaKin"
            .Str_Name = "訂正売価金額"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Int_SkipGroupNo = 2

          Case Uriage_Meisai_Turnaround.Column_BIKOU
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_Bikou"
            .Str_Name = "備考"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_SkipGroupNo = 2
            .Bln_Move = True

          Case Uriage_Meisai_Turnaround.Column_TAX_GENKAKIN1
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_TaxGenkaKin1"
            .Str_Name = "原価又は訂正原価金額の外税額1"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Turnaround.Column_TAX_GENKAKIN2
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_TaxGenkaKin2"
            .Str_Name = "原価又は訂正原価金額の外税額2"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Turnaround.Column_TAX_GENKAKIN3
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_TaxGenkaKin3"
            .Str_Name = "原価又は訂正原価金額の外税額3"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Turnaround.Column_TAX_BAIKAKIN1
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_TaxBaikaKin1"
            .Str_Name = "売価金額又は訂正売価金額の外税額1"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Turnaround.Column_TAX_BAIKAKIN2
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_TaxBaikaKin2"
            .Str_Name = "売価金額又は訂正売価金額の外税額2"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Turnaround.Column_TAX_BAIKAKIN3
            GetFieldName_Uriage_Meisai_Turnaround_Info = "Str_TaxBaikaKin3"
            .Str_Name = "売価金額又は訂正売価金額の外税額3"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.Money
            .Txt_ReadOnly = True
            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Turnaround.Column_MEMO
            ' The memo and update-date cases mirror the sports table exactly, including the 2048
            ' cap and the shared name constants.
            GetFieldName_Uriage_Meisai_Turnaround_Info = StrPub_Field_Name_Memo
            .Str_Name = "メモ"
            .Txt_IMEMode = ImeMode.On
            .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
            .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
            .Int_MaxInputCount = 2048
            .Bln_InputPgVisible = False

          Case Uriage_Meisai_Turnaround.Column_DATAINPUT_LASTDAY
            GetFieldName_Uriage_Meisai_Turnaround_Info = StrPub_Field_Name_DataInputLastDay
            .Str_Name = "更新日"
            .Txt_IMEMode = ImeMode.Off
            .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
            .Bln_InputPgVisible = False
        End Select

        ' Copied after the Select for the same reason as in the sports mapper, so the inside name
        ' and the return value cannot differ.
        .Str_InsideName = GetFieldName_Uriage_Meisai_Turnaround_Info
        SetExplanation(ClsRef_Info)
      End With
    Catch ex As Exception

    End Try
  End Function
#End Region

#Region "DB専用関数群(その他システム)"
  ''' <summary>
  ''' Has no per-column mapping, so IntVal_FieldNo is not read and the function always returns
  ''' Nothing. It builds the explanation itself instead of calling SetExplanation.
  ''' </summary>
  Private Function GetFieldName_Manifest_Wastes_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
    ' No later line assigns the function name, so Nothing is the final return value for every
    ' field number.
    GetFieldName_Manifest_Wastes_Info = Nothing

    Try
      With ClsRef_Info
        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
        ' The function name is still Nothing at this point, so Str_InsideName is cleared to
        ' Nothing.
        .Str_InsideName = GetFieldName_Manifest_Wastes_Info
        ' A non-empty explanation already on the object is kept. Text is generated only when none
        ' is set.
        If String.IsNullOrEmpty(.Str_Explanation) Then
          ' With combo contents, the pipe-separated choices are shown inline. For example,
          ' Str_Name "区分" and contents "A|B" give "区分(A B)を入力します。".
          If Not (String.IsNullOrEmpty(.Str_ComboBoxContents)) Then
            .Str_Explanation = .Str_Name & "(" & .Str_ComboBoxContents.Replace("|", " ") & ")を入力します。"
          Else
            ' Without combo contents, the text is just the display name followed by を入力します。. If
            ' Str_Name is empty, only that suffix remains.
            .Str_Explanation = .Str_Name & "を入力します。"
          End If
        End If
      End With
    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Same skeleton as the other manifest mappers: the field number is ignored, Nothing is returned
  ''' and stored as the inside name, and SetExplanation fills the explanation from whatever the
  ''' object already holds.
  ''' </summary>
  Private Function GetFieldName_DManifest_IndustrialWaste_A_Nonstop_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
    GetFieldName_DManifest_IndustrialWaste_A_Nonstop_Info = Nothing

    Try
      With ClsRef_Info
        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
        ' The function name has not been assigned yet, so Nothing is written here.
        .Str_InsideName = GetFieldName_DManifest_IndustrialWaste_A_Nonstop_Info
        ' Here, unlike the Manifest_Wastes version, SetExplanation is called rather than the
        ' explanation being built inline.
        SetExplanation(ClsRef_Info)
      End With
    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Identical in behaviour to the nonstop manifest mapper: it sets only the text-box kind, a
  ''' Nothing inside name and the explanation, and the field number is unused.
  ''' </summary>
  Private Function GetFieldName_Manifest_IndustrialWaste_A_Transshipment_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
    GetFieldName_Manifest_IndustrialWaste_A_Transshipment_Info = Nothing

    Try
      With ClsRef_Info
        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
        .Str_InsideName = GetFieldName_Manifest_IndustrialWaste_A_Transshipment_Info
        SetExplanation(ClsRef_Info)
      End With
    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Follows the same pattern: IntVal_FieldNo is unused, so every column gets the text-box kind, a
  ''' Nothing inside name and a SetExplanation-generated explanation.
  ''' </summary>
  Private Function GetFieldName_IndustrialWaste_Construction_Relation_Waste_Data_Info(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
    GetFieldName_IndustrialWaste_Construction_Relation_Waste_Data_Info = Nothing

    Try
      With ClsRef_Info
        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
        .Str_InsideName = GetFieldName_IndustrialWaste_Construction_Relation_Waste_Data_Info
        SetExplanation(ClsRef_Info)
      End With
    Catch ex As Exception

    End Try
  End Function
#End Region

End Class
