' Builds field descriptors for three tables: unit prices, classifications, and the common header
' of sales slips. Each of the three functions takes a field index and fills the passed
' NSD_PG_TableFieldInfo with a display name, a control kind, an IME mode and an input-string
' category, plus extra settings for some fields. It then stores the internal field name in
' Str_InsideName, hands the info to SetExplanation and returns that internal name. An index with
' no matching case returns Nothing, also writes Nothing into Str_InsideName, and SetExplanation
' still runs. The header function also reads the class fields IntCls_UsedHeaderCount and
' IntCls_OneHeaderKind, so these must hold their final values before it is called or the date
' labels come out generic.
Option Explicit On

Partial Public Class NSDSystemTableWrite

    Implements System.IDisposable


#Region "メモリー上エリア"


#End Region

#Region "データ項目名の取得"

    ''' <summary>
    ''' Maps indices 0 to 28 of the unit-price table to descriptors. For example, index 10 yields
    ''' "Str_Irisuu1", named 入数1, with Money input and initial value "1". Any property a case does
    ''' not assign keeps the value already in ClsRef_Info, so a caller that reuses one info object
    ''' across indices can carry settings over from an earlier field.
    ''' </summary>
    Private Function GetFieldName_Tanka(ByVal IntVal_FieldNo As Integer _
                                        , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Starting at Nothing means an out-of-range index returns Nothing and clears
        ' Str_InsideName, rather than keeping an earlier name.
        Dim StrInside As String = Nothing

        ' The empty Catch drops any exception, including one from SetExplanation. The function
        ' then returns whatever StrInside held at the moment of failure.
        Try
            With ClsRef_Info
                ' Text box is set as the default before the Select so every case except 3 ends up
                ' as a text box without assigning it again.
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        StrInside = "Str_DataKbn"
                        .Str_Name = "データ区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 1
                        StrInside = "Str_CustomerID"
                        .Str_Name = "取引先"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 2
                        StrInside = "Str_GoodsID"
                        .Str_Name = "商品"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 3
                        ' Case 3 only switches the control to a check box. It sets no IME mode or
                        ' input string, so those stay as the caller left them.
                        StrInside = "Bln_GenkaTanka"
                        .Str_Name = "原単価設定有無"
                        .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                    Case 4
                        ' Cases 4 to 8 are five cost-price slots with identical Money-only text
                        ' input. Only the internal name suffix and the circled digit in the label
                        ' differ.
                        StrInside = "Str_GenkaTanka1"
                        .Str_Name = "原単価①"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 5
                        StrInside = "Str_GenkaTanka2"
                        .Str_Name = "原単価②"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 6
                        StrInside = "Str_GenkaTanka3"
                        .Str_Name = "原単価③"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 7
                        StrInside = "Str_GenkaTanka4"
                        .Str_Name = "原単価④"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 8
                        StrInside = "Str_GenkaTanka5"
                        .Str_Name = "原単価⑤"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 9
                        ' Cases 9 to 23 repeat one three-field group (price, count, price per
                        ' count) five times. Group n starts at index 9 + 3 × (n − 1), so group 4
                        ' starts at 18 with Str_Tanka4, then 19 Str_Irisuu4 and 20
                        ' Str_TankaIrisuu4.
                        StrInside = "Str_Tanka1"
                        .Str_Name = "単価1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 10
                        StrInside = "Str_Irisuu1"
                        .Str_Name = "入数1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                        ' Only the first count field gets the initial value "1". Counts 2 to 5
                        ' assign no Str_InitValue, so they keep whatever the info object already
                        ' had.
                        .Str_InitValue = "1"
                    Case 11
                        StrInside = "Str_TankaIrisuu1"
                        .Str_Name = "単価入数1"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 12
                        StrInside = "Str_Tanka2"
                        .Str_Name = "単価2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 13
                        StrInside = "Str_Irisuu2"
                        .Str_Name = "入数2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 14
                        StrInside = "Str_TankaIrisuu2"
                        .Str_Name = "単価入数2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 15
                        StrInside = "Str_Tanka3"
                        .Str_Name = "単価3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 16
                        StrInside = "Str_Irisuu3"
                        .Str_Name = "入数3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 17
                        StrInside = "Str_TankaIrisuu3"
                        .Str_Name = "単価入数3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 18
                        StrInside = "Str_Tanka4"
                        .Str_Name = "単価4"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 19
                        StrInside = "Str_Irisuu4"
                        .Str_Name = "入数4"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 20
                        StrInside = "Str_TankaIrisuu4"
                        .Str_Name = "単価入数4"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 21
                        StrInside = "Str_Tanka5"
                        .Str_Name = "単価5"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 22
                        StrInside = "Str_Irisuu5"
                        .Str_Name = "入数5"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 23
                        StrInside = "Str_TankaIrisuu5"
                        .Str_Name = "単価入数5"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Money
                    Case 24
                        ' The tax kind and the rate accept any characters (ALL) rather than Money.
                        ' Their initial values are "0" for the tax kind and "100" for the rate.
                        StrInside = "Str_TaxKind"
                        .Str_Name = "税金区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Str_InitValue = "0"
                    Case 25
                        StrInside = "Str_Rate"
                        .Str_Name = "掛け率"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Str_InitValue = "100"
                    Case 26
                        ' The memo, use-kind and update-date fields take their internal names from
                        ' shared Mdl_Common constants. The classification function uses the same
                        ' constants, so both tables report identical names for these columns.
                        StrInside = Mdl_Common.StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        ' The memo is the only field here with IME turned on, the memo input style
                        ' and a 2048-character limit.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 27
                        StrInside = Mdl_Common.StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' The combo contents hold "|"-separated entries of three ":"-separated
                        ' parts each, e.g. "1:停止中:30". The same literal appears in
                        ' GetFieldName_Bunrui, so editing one without the other makes the two
                        ' tables offer different choices.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 28
                        StrInside = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        ' DateNo is the input category used by every update-date field in this
                        ' document.
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' The internal name is assigned once after the Select so every case, including an
                ' unmatched index, goes through the same finishing steps. SetExplanation runs last
                ' and receives the info object with all of the case's settings already applied.
                .Str_InsideName = StrInside
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try

        Return StrInside
    End Function
    '分類名取得
    Private Function GetFieldName_Bunrui(ByVal IntVal_FieldNo As Integer _
                                        , ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String
        ' Maps indices 0 to 5 of the classification table. Index 0 is the code number with the
        ' CodeNo special style, and indices 3 to 5 reuse the shared memo, use-kind and update-date
        ' definitions seen in the unit-price function.
        Dim StrInside As String = Nothing

        ' Same error handling as the unit-price function: failures are swallowed and the partially
        ' set name is returned.
        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        StrInside = Mdl_Common.StrPub_Field_Name_No
                        .Str_Name = "分類№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        ' Only this field gets Style_CodeNo, and its input is limited to the
                        ' Number category.
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                    Case 1
                        StrInside = "Str_Kbun"
                        .Str_Name = "区分"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 2
                        StrInside = "Str_Name"
                        .Str_Name = "分類名"
                        ' The classification name turns the IME on so Japanese text can be typed,
                        ' unlike the 区分 field above it.
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 3
                        StrInside = Mdl_Common.StrPub_Field_Name_Memo
                        .Str_Name = "メモ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_Memo
                        .Int_MaxInputCount = 2048
                    Case 4
                        StrInside = Mdl_Common.StrPub_Field_Name_UseKind
                        .Str_Name = "使用種類"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_Specially_InputStyle = NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                        ' Keep this choice list identical to the one in GetFieldName_Tanka.
                        .Str_ComboBoxContents = "0:使用中:10|1:停止中:30|2:削除:90"
                    Case 5
                        StrInside = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.Off
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                .Str_InsideName = StrInside
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try

        Return StrInside
    End Function

    '売上伝票　共通情報 Header 
    Private Function GetFieldName_UriageCommonHeader(ByVal IntVal_FieldNo As Integer, ByRef ClsRef_Info As NSD_PG_TableFieldInfo) As String

        ' Maps indices 0 to 11 of the sales-slip common header. Most fields set the IME mode to
        ' NoControl instead of Off. Indices 5 and 6 may change their display label based on the
        ' header kind chosen for the whole class.
        Dim StrInside As String = Nothing

        Try
            With ClsRef_Info
                .Int_ControlKind = NSD_INPUT_CONTROL_KIND.Kind_TextBox
                Select Case IntVal_FieldNo
                    Case 0
                        ' Slip number fields 0 to 2 accept the Number category only.
                        StrInside = "Str_JisyaDenpyouNo"
                        .Str_Name = "自社伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 1
                        StrInside = "Str_AitesakiDenpyouNo"
                        .Str_Name = "相手先伝票№"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 2
                        StrInside = "Str_AitesakiDenpyouNo2"
                        .Str_Name = "相手先伝票№2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 3
                        ' Both customer fields link to table 3, field "0" (converted through
                        ' IntToString). Index 3 accepts free text with IME on, while index 4
                        ' accepts numbers only.
                        StrInside = "Str_CustomerLinkNo"
                        .Str_Name = "得意先"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                        .Int_LinkTableNo = 3
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                    Case 4
                        StrInside = "Str_Customer_LinkNo2"
                        .Str_Name = "得意先リンク№2"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                        .Int_LinkTableNo = 3	'得意先マスタへのリンク情報
                        .Str_LinkFieldNo = Mdl_Common.IntToString(0)
                    Case 5
                        ' The label "日付1" is replaced only when exactly one header kind is in use
                        ' and it is one of the listed kinds. For example, a count of 1 with
                        ' D_Type_E gives "出荷日", but a count of 2 keeps "日付1" whatever the kind is.
                        StrInside = "Date_Day01"
                        .Str_Name = "日付1"
                        ' With any count other than 1, IntCls_OneHeaderKind is not read at all.
                        If IntCls_UsedHeaderCount = 1 Then
                            Select Case IntCls_OneHeaderKind
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01 '百貨店(単一)
                                    .Str_Name = "日付"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02 '百貨店(複数)
                                    .Str_Name = "発注日"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu '家具
                                    .Str_Name = "発行年月日"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi '貸衣装
                                    .Str_Name = "仕入年月日"

                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai '行彩
                                    .Str_Name = "発注日"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C 'CType
                                    .Str_Name = "年月日"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E 'スーパーマーケット
                                    .Str_Name = "出荷日"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports 'スポーツ用品
                                    .Str_Name = "年月日"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround 'ターンアラウンド
                                    .Str_Name = "発注日"
                            End Select
                        End If
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 6
                        ' Same rule as index 5, applied to the second date. Several kinds set
                        ' "日付2" explicitly, which leaves the default label unchanged.
                        ' D_Turnaround, for example, labels index 5 "発注日" and index 6 "納品日".
                        StrInside = "Date_Day02"
                        .Str_Name = "日付2"
                        If IntCls_UsedHeaderCount = 1 Then
                            Select Case IntCls_OneHeaderKind
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01 '百貨店(単一)
                                    .Str_Name = "納期"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02 '百貨店(複数)
                                    .Str_Name = "納品予定日"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu '家具
                                    .Str_Name = "日付2"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi '貸衣装
                                    .Str_Name = "卸年月日"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai '行彩
                                    .Str_Name = "年月日"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C 'CType
                                    .Str_Name = "日付2"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E 'スーパーマーケット
                                    .Str_Name = "日付2"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports 'スポーツ用品
                                    .Str_Name = "日付2"
                                Case NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround 'ターンアラウンド
                                    .Str_Name = "納品日"
                            End Select
                        End If
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 7
                        ' The third date and the billing date have fixed labels that do not depend
                        ' on the header kind.
                        StrInside = "Date_Day3"
                        .Str_Name = "売上用日付3"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 8
                        StrInside = "Date_SeikyuDay"
                        .Str_Name = "請求日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                    Case 9
                        ' The issue flag accepts any characters with the IME on, unlike the other
                        ' NoControl fields in this header.
                        StrInside = "Str_DenpyouPrint"
                        .Str_Name = "発行フラグ"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.On
                        .Txt_InputString = NSDTextBox.INPUT_STRING.ALL
                    Case 10
                        ' The internal name starts with Int_, but the field is still edited in a
                        ' text box limited to the Number category.
                        StrInside = "Int_DenpyouWriteStyle"
                        .Str_Name = "伝票の書き込みスタイル"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.Number
                    Case 11
                        ' The update date shares its internal name with the other two tables but
                        ' sets the IME to NoControl where they use Off.
                        StrInside = Mdl_Common.StrPub_Field_Name_DataInputLastDay
                        .Str_Name = "更新日"
                        .Txt_IMEMode = System.Windows.Forms.ImeMode.NoControl
                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                End Select
                ' The same finishing steps as the other two functions: the internal name is always
                ' written, even as Nothing, before SetExplanation is called.
                .Str_InsideName = StrInside
                SetExplanation(ClsRef_Info)
            End With
        Catch ex As Exception
        End Try

        ' Callers get Nothing for an index outside 0 to 11, or for one that failed before its name
        ' was assigned.
        Return StrInside
    End Function

#End Region

End Class
