' Describes the fields of three tables so that a generic table editor can build an input control
' for each one: a unit price table, a classification table and the common header of sales slips.
' Each function takes a field position and fills the caller's NSD_PG_TableFieldInfo with a display
' label, control kind, IME mode, allowed characters and, for some fields, an initial value, link
' target or special input style. It then stores the internal field name on the same object, passes
' it to SetExplanation and returns the name. Sales header date labels depend on the class fields
' IntCls_UsedHeaderCount and IntCls_OneHeaderKind, so these must be set before asking for those
' fields.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Partial Public Class NSDSystemTableWrite
	Implements System.IDisposable


    '暫定的にIntCls_UsedHeaderCount=1の場合の共通ヘッダーの種類を入れる


#Region "単価テーブル"
	''' <summary>
	''' Maps unit price table field positions 0 to 28 to internal names and input settings. A
	''' position outside that range matches no case, so the function returns Nothing and the info
	''' object gets Nothing as its internal name. Settings that no case assigns keep whatever values
	''' the caller's object already had, because the object is written in place rather than reset.
	''' </summary>
	Private Function GetFieldName_Tanka(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
		Dim StrName As String
		StrName = Nothing

		Try
            ' Text box is the default for every field. It is set before the Select so that only
            ' the case that needs a different control, the flag at position 3, has to override it.
            ClsRef_Info.Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
			' Positions 9 to 23 form five groups of three fields, each being price, pack quantity
			' and price per pack for one level. For example, position 13 gives (13 - 9) \ 3 = 1,
			' so level 2, and remainder 1, so the second field of its group, Str_Irisuu2.
			Select Case IntVal_FieldNo
				Case 0
                    StrName = "Str_DataKbn"
                    With ClsRef_Info
                        .Str_Name = "データ区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    End With
				Case 1
                    StrName = "Str_CustomerID"
                    With ClsRef_Info
                        .Str_Name = "取引先"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    End With
				Case 2
                    StrName = "Str_GoodsID"
                    With ClsRef_Info
                        .Str_Name = "商品"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    End With

				Case 3
                    ' This check box case sets no IME mode or input string. Those members
                    ' therefore stay as they were on the object passed in.
                    StrName = "Bln_GenkaTanka"
                    With ClsRef_Info
                        .Str_Name = "原単価設定有無"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                    End With

				Case 4
                    ' Positions 4 to 8 are five cost prices that use the Money input string and
                    ' differ only in name and label number.
                    StrName = "Str_GenkaTanka1"
                    With ClsRef_Info
                        .Str_Name = "原単価①"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
				Case 5
                    StrName = "Str_GenkaTanka2"
                    With ClsRef_Info
                        .Str_Name = "原単価②"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
				Case 6
                    StrName = "Str_GenkaTanka3"
                    With ClsRef_Info
                        .Str_Name = "原単価③"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
				Case 7
                    StrName = "Str_GenkaTanka4"
                    With ClsRef_Info
                        .Str_Name = "原単価④"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
				Case 8
                    StrName = "Str_GenkaTanka5"
                    With ClsRef_Info
                        .Str_Name = "原単価⑤"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With

				Case 9
                    StrName = "Str_Tanka1"
                    With ClsRef_Info
                        .Str_Name = "単価1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
				Case 10
                    StrName = "Str_Irisuu1"
                    With ClsRef_Info
                        .Str_Name = "入数1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        ' Only the level 1 quantity gets an initial value of "1". The quantities
                        ' for levels 2 to 5 start without one.
                        .Str_InitValue = "1"
                    End With
                Case 11
                    StrName = "Str_TankaIrisuu1"
                    With ClsRef_Info
                        .Str_Name = "単価入数1"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 12
                    StrName = "Str_Tanka2"
                    With ClsRef_Info
                        .Str_Name = "単価2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 13
                    StrName = "Str_Irisuu2"
                    With ClsRef_Info
                        .Str_Name = "入数2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 14
                    StrName = "Str_TankaIrisuu2"
                    With ClsRef_Info
                        .Str_Name = "単価入数2"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 15
                    StrName = "Str_Tanka3"
                    With ClsRef_Info
                        .Str_Name = "単価3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 16
                    StrName = "Str_Irisuu3"
                    With ClsRef_Info
                        .Str_Name = "入数3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 17
                    StrName = "Str_TankaIrisuu3"
                    With ClsRef_Info
                        .Str_Name = "単価入数3"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 18
                    StrName = "Str_Tanka4"
                    With ClsRef_Info
                        .Str_Name = "単価4"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 19
                    StrName = "Str_Irisuu4"
                    With ClsRef_Info
                        .Str_Name = "入数4"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 20
                    StrName = "Str_TankaIrisuu4"
                    With ClsRef_Info
                        .Str_Name = "単価入数4"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 21
                    StrName = "Str_Tanka5"
                    With ClsRef_Info
                        .Str_Name = "単価5"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 22
                    StrName = "Str_Irisuu5"
                    With ClsRef_Info
                        .Str_Name = "入数5"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With
                Case 23
                    StrName = "Str_TankaIrisuu5"
                    With ClsRef_Info
                        .Str_Name = "単価入数5"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    End With

				Case 24
                    StrName = "Str_TaxKind"
                    With ClsRef_Info
                        .Str_Name = "税金区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' New records start with tax kind "0". The field accepts any characters,
                        ' not only digits.
                        .Str_InitValue = "0"
                    End With

				Case 25
                    StrName = "Str_Rate"
                    With ClsRef_Info
                        .Str_Name = "掛け率"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' The rate defaults to "100" and, like the tax kind, uses the unrestricted
                        ' ALL input string rather than a numeric one.
                        .Str_InitValue = "100"
                    End With
				Case 26
                    ' The memo, use kind and update date fields take their internal names from the
                    ' shared StrPub_Field_Name_ members. All three tables in this file use these
                    ' names, so those columns are named the same in each table.
                    StrName = StrPub_Field_Name_Memo
                    With ClsRef_Info
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        ' The memo is the one field here with IME on, the special memo style and
                        ' an input limit, which is 2048.
                        .Int_MaxInputCount = 2048
                    End With
				Case 27
                    StrName = StrPub_Field_Name_UseKind
                    With ClsRef_Info
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The combo box contents are pipe-separated entries, each made of three
                        ' colon-separated parts: 0 with 使用中 and 10, 1 with 停止中 and 30, and 2 with
                        ' 削除 and 90. The classification table repeats this exact string.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    End With
				Case 28
                    StrName = StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    End With
			End Select

            ' The internal name is stored after the Select so that it always matches the name the
            ' function returns. SetExplanation is called last so that it sees every member set
            ' above.
            ClsRef_Info.Str_InsideName = StrName
            Call SetExplanation(ClsRef_Info)

		Catch ex As Exception

		End Try
		' The return sits outside the Try. If a step throws, the exception is discarded and the
		' caller still gets whatever name was assigned before the failure, possibly with the info
		' object only partly filled.
		GetFieldName_Tanka = StrName

	End Function
#End Region


#Region "分類テーブル"
	''' <summary>
	''' Maps classification table positions 0 to 5 to names and input settings, following the same
	''' pattern as the unit price table. Positions 3 to 5 repeat the unit price table's memo, use
	''' kind and update date settings exactly, and any other position yields Nothing.
	''' </summary>
	Private Function GetFieldName_Bunrui(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
		Dim StrName As String
		StrName = Nothing

		Try
			ClsRef_Info.Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox

			Select Case IntVal_FieldNo
				Case 0
                    ' Position 0 is the record number under the shared No field name. It takes
                    ' digits only and uses the special code number input style.
                    StrName = StrPub_Field_Name_No
                    With ClsRef_Info
                        .Str_Name = "分類№"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    End With
				Case 1
                    StrName = "Str_Kbun"
                    With ClsRef_Info
                        .Str_Name = "区分"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    End With
				Case 2
                    StrName = "Str_Name"
                    With ClsRef_Info
                        .Str_Name = "分類名"
                        ' The classification name turns the IME on for text entry, while the
                        ' category field above keeps it off.
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    End With
				Case 3
                    StrName = StrPub_Field_Name_Memo
                    With ClsRef_Info
                        .Str_Name = "メモ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    End With
				Case 4
                    StrName = StrPub_Field_Name_UseKind
                    With ClsRef_Info
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    End With
				Case 5
                    StrName = StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    End With
			End Select

            ClsRef_Info.Str_InsideName = StrName
            Call SetExplanation(ClsRef_Info)

		Catch ex As Exception
		End Try
		GetFieldName_Bunrui = StrName

	End Function
#End Region

#Region "売上伝票のヘッダー"
    ''' <summary>
    ''' Maps sales slip common header positions 0 to 11 to names and input settings. Most fields
    ''' here use IME NoControl, unlike the Off mode used in the other two tables. The labels for the
    ''' two main dates change with the single header kind in use, and other positions yield Nothing.
    ''' </summary>
    Private Function GetFieldName_UriageCommonHeader(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        Dim StrName As String
        StrName = Nothing
        Try
            ClsRef_Info.Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
            Select Case IntVal_FieldNo
                Case 0
                    StrName = "Str_JisyaDenpyouNo"
                    With ClsRef_Info
                        .Str_Name = "自社伝票№"
                        ' Slip numbers are entered as digits only, and the IME state is left as
                        ' the user had it.
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    End With

                Case 1
                    StrName = "Str_AitesakiDenpyouNo"
                    With ClsRef_Info
                        .Str_Name = "相手先伝票№"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    End With

                Case 2
                    StrName = "Str_AitesakiDenpyouNo2"
                    With ClsRef_Info
                        .Str_Name = "相手先伝票№2"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    End With

                Case 3
                    StrName = "Str_CustomerLinkNo"
                    With ClsRef_Info
                        .Str_Name = "得意先"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' The customer field links to field 0 of the customer common info table,
                        ' with the field number passed as a string through IntToString. Its label
                        ' is 得意先, and it accepts any characters with the IME on.
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = IntToString(0)
                    End With

                Case 4
                    ' The second customer link points to the same table and field as position 3.
                    ' It accepts digits only and does not set the IME.
                    StrName = "Str_Customer_LinkNo2"
                    With ClsRef_Info
                        .Str_Name = "得意先リンク№2"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                        .Str_LinkFieldNo = IntToString(0)
                    End With

                Case 5
                    StrName = "Date_Day01"
                    With ClsRef_Info
                        .Str_Name = "日付1"
                        ' The label is changed only when exactly one header kind is in use.
                        ' Otherwise the generic label 日付1 set just above stays. For example, with
                        ' one header of kind D_Kashi the field is shown as 仕入年月日, and a header
                        ' kind not listed below also keeps 日付1.
                        If IntCls_UsedHeaderCount = 1 Then
                            Select Case IntCls_OneHeaderKind
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                                    .Str_Name = "日付"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                                    .Str_Name = "発注日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                                    .Str_Name = "発行年月日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                                    .Str_Name = "仕入年月日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                                    .Str_Name = "発注日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                                    .Str_Name = "年月日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                                    .Str_Name = "出荷日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                                    .Str_Name = "年月日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                                    .Str_Name = "発注日"

                            End Select
                        End If
                    End With
                    ' The IME mode and date input are set in a separate block after the label
                    ' logic, so they apply the same way whatever the header kind.
                    With ClsRef_Info
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    End With

                Case 6
                    StrName = "Date_Day02"
                    With ClsRef_Info
                        .Str_Name = "日付2"
                        ' The second date follows the same single-header rule. D_Kagu, D_Type_C,
                        ' D_Type_E and D_Sports set 日付2 explicitly, which is the same as the
                        ' default, while for example D_Turnaround gives 納品日 and D_Hyakaten01 gives
                        ' 納期.
                        If IntCls_UsedHeaderCount = 1 Then
                            Select Case IntCls_OneHeaderKind
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                                    .Str_Name = "納期"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                                    .Str_Name = "納品予定日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                                    .Str_Name = "日付2"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                                    .Str_Name = "卸年月日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                                    .Str_Name = "年月日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                                    .Str_Name = "日付2"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                                    .Str_Name = "日付2"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                                    .Str_Name = "日付2"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                                    .Str_Name = "納品日"

                            End Select
                        End If
                    End With
                    With ClsRef_Info
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    End With
                Case 7
                    ' The third date has a fixed label in every case, because
                    ' IntCls_UsedHeaderCount and IntCls_OneHeaderKind are not checked here.
                    StrName = "Date_Day3"
                    With ClsRef_Info
                        .Str_Name = "売上用日付3"

                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    End With

                Case 8
                    StrName = "Date_SeikyuDay"
                    With ClsRef_Info
                        .Str_Name = "請求日"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    End With

                Case 9
                    ' The print flag is free text with the IME on, not a check box.
                    StrName = "Str_DenpyouPrint"
                    With ClsRef_Info
                        .Str_Name = "発行フラグ"
                        .Txt_IMEMode = ImeMode.[On]
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    End With

                Case 10
                    ' Although its name begins with Int_, the write style is edited in a text box
                    ' that accepts digits only.
                    StrName = "Int_DenpyouWriteStyle"
                    With ClsRef_Info
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    End With

                Case 11
                    ' The update date reuses the shared field name as in the other tables, but
                    ' here its IME mode is NoControl instead of Off.
                    StrName = StrPub_Field_Name_DataInputLastDay
                    With ClsRef_Info
                        .Str_Name = "更新日"
                        .Txt_IMEMode = ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    End With
            End Select

            ' As in the other two functions, the internal name and explanation are applied only
            ' after the Select, so a position outside 0 to 11 gives Nothing both here and in the
            ' return value.
            ClsRef_Info.Str_InsideName = StrName
            Call SetExplanation(ClsRef_Info)

        Catch ex As Exception

        End Try
        ' The returned name comes from the local variable and not from the info object. A failure
        ' in SetExplanation therefore still returns the name chosen above.
        GetFieldName_UriageCommonHeader = StrName

    End Function
#End Region
End Class
