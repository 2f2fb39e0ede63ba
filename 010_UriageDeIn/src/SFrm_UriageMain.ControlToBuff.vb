' Copies values between the sales-slip entry form's controls and per-kind slip record objects.
' Five per-kind wrappers each take the slip-kind combo item that holds the controls for their
' kind. Each makes sure the header object and a detail array sized to that kind's maximum row
' count exist. Each then passes them to SetControlToBuff_DenpyouHeaderMesai in the
' control-to-buffer direction. SetControlToBuff_Denpyou does the field-level work in either
' direction: it walks the sales slip table's field definitions, finds each field on the target
' object by name through reflection, and reads or writes the matching text box, combo box or check
' box, with the thread culture set to invariant for the walk and restored afterwards.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports RalmeLia.CYRIBEX_PG_CtrlInfo
Imports GalteDor.GalteDorInfo
Imports VelveNex.VelveNexInfo
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Windows.Forms.ComboBox

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    ''' <summary>コントロールバッファへのデータセット（業債伝票）</summary>
    Private Sub SetControlToBuff_Gyousai(ByRef ClsRef_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Gyousai_Info,
                                         ByRef ClsRef_Meisai() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info)
        ' Each of the five wrappers below repeats these steps with its own kind constant and
        ' record types, so a change made to one usually belongs in all five.
        Try

            Dim intLoop1 As Integer
            ' The combo item found below holds this slip kind's control lists, and it is what the
            ' shared header/detail copy reads values from.
            Dim I売上伝票種類コンボInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo

            ' Holds a list position inside Cmb_DenpyouKind, used as an index into its Items, not a
            ' text box.
            Dim intセットtextbox As Integer

            '伝票種類ハンドル取得
            intセットtextbox = GetDenpyouItemNo(NSD_PG_DenpyouKind_Cmb_Style.D_Gyousai)
            '売上伝票種類ハンドル取得()
            I売上伝票種類コンボInfo = Cmb_DenpyouKind.Items(intセットtextbox)

            ' Because ClsRef_Header is ByRef, a header created here replaces the caller's Nothing,
            ' so the caller gets back the very object the controls were copied into.
            If ClsRef_Header Is Nothing Then
                ClsRef_Header = New CYRIBEXSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
            End If
            '具材リスト初期化
            ReDim Preserve ClsRef_Meisai(IntCls_MaxMeisaiGyouCount(CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai) - 1)
            ' The ReDim Preserve above resizes the caller's ByRef array to the kind's maximum
            ' detail row count and keeps existing rows. A maximum of 10 gives indices 0 to 9, a
            ' longer array loses its tail, and a Nothing array becomes a new one. New slots start
            ' as Nothing, so this loop gives each an empty record before the copy touches it.
            For intLoop1 = 0 To ClsRef_Meisai.Length - 1
                If ClsRef_Meisai(intLoop1) Is Nothing Then
                    ClsRef_Meisai(intLoop1) = New CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info
                End If
            Next

            ' The header, the detail array and the combo item holding this kind's controls go in
            ' together with CtrlToBuffer, so values flow from the form into these records.
            SetControlToBuff_DenpyouHeaderMesai(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer,
                                                ClsRef_Header, ClsRef_Meisai, I売上伝票種類コンボInfo, NSD_PG_DenpyouKind_Cmb_Style.D_Gyousai)

        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>コントロールバッファへのデータセット（ＴｙｐｅＣ伝票）</summary>
    Private Sub SetControlToBuff_TypeC(ByRef ClsRef_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_TypeC_Info,
                                               ByRef ClsRef_Meisai() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info)

        ' Same sequence as the gyousai wrapper, but the combo item is looked up with D_TypeC while
        ' the row maximum uses D_Type_C, because the two enums spell this kind differently.
        Try

            Dim intLoop1 As Integer
            Dim I売上伝票種類コンボInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo

            Dim intセットtextbox As Integer

            '伝票種類ハンドル取得
            intセットtextbox = GetDenpyouItemNo(NSD_PG_DenpyouKind_Cmb_Style.D_TypeC)
            '売上伝票種類ハンドル取得()
            I売上伝票種類コンボInfo = Cmb_DenpyouKind.Items(intセットtextbox)

            ' A new header object is handed back through ByRef when the caller passed Nothing.
            If ClsRef_Header Is Nothing Then
                ClsRef_Header = New CYRIBEXSystemTable.NSDTbl_Uriage_Header_TypeC_Info
            End If
            'TypeC部リスト初期化
            ReDim Preserve ClsRef_Meisai(IntCls_MaxMeisaiGyouCount(CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C) - 1)
            ' Fills every empty slot left by the resize so no detail row reaches the copy as
            ' Nothing.
            For intLoop1 = 0 To ClsRef_Meisai.Length - 1
                If ClsRef_Meisai(intLoop1) Is Nothing Then
                    ClsRef_Meisai(intLoop1) = New CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info
                End If
            Next

            SetControlToBuff_DenpyouHeaderMesai(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer,
                                               ClsRef_Header, ClsRef_Meisai, I売上伝票種類コンボInfo, NSD_PG_DenpyouKind_Cmb_Style.D_TypeC)

        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>コントロールバッファへのデータセット（ＴｙｐｅＥ伝票）</summary>
    Private Sub SetControlToBuff_TypeE(ByRef ClsRef_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_TypeE_Info,
                                               ByRef ClsRef_Meisai() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info)
        ' Same sequence again; here the combo lookup uses D_TypeE and the row maximum uses
        ' D_Type_E.
        Try

            Dim intLoop1 As Integer
            Dim I売上伝票種類コンボInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo

            Dim intセットtextbox As Integer

            '伝票種類ハンドル取得
            intセットtextbox = GetDenpyouItemNo(NSD_PG_DenpyouKind_Cmb_Style.D_TypeE)
            '売上伝票種類ハンドル取得()
            I売上伝票種類コンボInfo = Cmb_DenpyouKind.Items(intセットtextbox)

            If ClsRef_Header Is Nothing Then
                ClsRef_Header = New CYRIBEXSystemTable.NSDTbl_Uriage_Header_TypeE_Info
            End If
            '具材リスト初期化
            ReDim Preserve ClsRef_Meisai(IntCls_MaxMeisaiGyouCount(CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E) - 1)
            For intLoop1 = 0 To ClsRef_Meisai.Length - 1
                If ClsRef_Meisai(intLoop1) Is Nothing Then
                    ClsRef_Meisai(intLoop1) = New CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info
                End If
            Next

            SetControlToBuff_DenpyouHeaderMesai(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer,
                                           ClsRef_Header, ClsRef_Meisai, I売上伝票種類コンボInfo, NSD_PG_DenpyouKind_Cmb_Style.D_TypeE)

        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>コントロールバッファへのデータセット（ＳＰＯＲＴＳ伝票）</summary>
    Private Sub SetControlToBuff_Sports(ByRef ClsRef_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Sports_Info,
                                         ByRef ClsRef_Meisai() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Sports_Info)
        ' Same sequence for the sports kind, where both enums use the name D_Sports.
        Try

            Dim intLoop1 As Integer
            Dim I売上伝票種類コンボInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo

            Dim intセットtextbox As Integer

            '伝票種類ハンドル取得
            intセットtextbox = GetDenpyouItemNo(NSD_PG_DenpyouKind_Cmb_Style.D_Sports)
            '売上伝票種類ハンドル取得()
            I売上伝票種類コンボInfo = Cmb_DenpyouKind.Items(intセットtextbox)

            If ClsRef_Header Is Nothing Then
                ClsRef_Header = New CYRIBEXSystemTable.NSDTbl_Uriage_Header_Sports_Info
            End If
            '具材リスト初期化
            ReDim Preserve ClsRef_Meisai(IntCls_MaxMeisaiGyouCount(CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports) - 1)
            For intLoop1 = 0 To ClsRef_Meisai.Length - 1
                If ClsRef_Meisai(intLoop1) Is Nothing Then
                    ClsRef_Meisai(intLoop1) = New CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Sports_Info
                End If
            Next

            SetControlToBuff_DenpyouHeaderMesai(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer,
                                                ClsRef_Header, ClsRef_Meisai, I売上伝票種類コンボInfo, NSD_PG_DenpyouKind_Cmb_Style.D_Sports)

        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>コントロールバッファへのデータセット（ターンアラウンド伝票）</summary>
    Private Sub SetControlToBuff_Turnaround(ByRef ClsRef_Header As CYRIBEXSystemTable.NSDTbl_Uriage_Header_Turnaround_Info,
                                         ByRef ClsRef_Meisai() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info)
        ' Same sequence for the turnaround kind, where both enums use the name D_Turnaround.
        Try

            Dim intLoop1 As Integer
            Dim I売上伝票種類コンボInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo

            Dim intセットtextbox As Integer

            '伝票種類ハンドル取得
            intセットtextbox = GetDenpyouItemNo(NSD_PG_DenpyouKind_Cmb_Style.D_Turnaround)
            '売上伝票種類ハンドル取得()
            I売上伝票種類コンボInfo = Cmb_DenpyouKind.Items(intセットtextbox)

            If ClsRef_Header Is Nothing Then
                ClsRef_Header = New CYRIBEXSystemTable.NSDTbl_Uriage_Header_Turnaround_Info
            End If
            'ターンアラウンド部リスト初期化
            ReDim Preserve ClsRef_Meisai(IntCls_MaxMeisaiGyouCount(CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Turnaround) - 1)
            For intLoop1 = 0 To ClsRef_Meisai.Length - 1
                If ClsRef_Meisai(intLoop1) Is Nothing Then
                    ClsRef_Meisai(intLoop1) = New CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info
                End If
            Next

            ' Control-to-buffer direction, as in the other four wrappers.
            SetControlToBuff_DenpyouHeaderMesai(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer,
                                                ClsRef_Header, ClsRef_Meisai, I売上伝票種類コンボInfo, NSD_PG_DenpyouKind_Cmb_Style.D_Turnaround)

        Catch ex As Exception
        Finally
        End Try
    End Sub
    ''' <summary>データバッファ(ClsRef_Obj)⇔TextBoxコントロール</summary>
    '''<param name="IntVal_Style">1:対象データをコントロールへセット,2:コントロールの値を対象データにセット</param>
    '''<param name="ClsRef_Obj">対象データ</param>
    '''<param name="ClsVal_DKind">TextBoxコントロールバッファ</param>
    '''<param name="IntVal_DataNo">取得するデータ位置</param>
    Private Sub SetControlToBuff_Denpyou(ByVal IntVal_Style As CYRIBEXClass.NSD_PG_SetCtrlBuffStyle,
                                         ByRef ClsRef_Obj As Object, ByVal ClsVal_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo,
                                         ByVal IntVal_DataNo As Integer)
        '================================================
        'コントロールバッファへのデータセット
        'ver.k161202
        '================================================
        Dim objIC As Globalization.CultureInfo = Globalization.CultureInfo.CurrentCulture
        ' The caller's culture is captured in objIC before the switch, and the Finally block puts
        ' it back even when an exception is rethrown, so later code on this UI thread keeps the
        ' user's formats. Invariant culture makes IsDate, CDate, IsNumeric and Convert.ToInt32
        ' below read text the same way on every machine.
        Try
            'スレッドのカルチャをインバリアントに設定します
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            Dim ClsLocal_Calc As New CYRIBEXClass.NSD_CalcInfo          '再計算用クラス

            Dim intTableFieldCount As Integer
            Dim SysTable_CtrlIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo
            Dim ClsStrc As CYRIBEXStrcInfo
            Dim intLoop1 As Integer

            'バッファ内容を全てセット
            Dim LoctblNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_UriageDenpyou

            ' Both the field count and the control index table come from the shared system-table
            ' writer for the sales slip table at the given data position. The index table maps
            ' each field position to a slot in ClsVal_DKind's text box or check box lists.
            intTableFieldCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(LoctblNo, IntVal_DataNo,
                                                                                        CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All,
                                                                                        CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)   'テーブルフイールド数
            '現在のテーブルへのコントロールインデックス取得
            SysTable_CtrlIndex = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(LoctblNo, IntVal_DataNo)

            intLoop1 = 0
            ClsStrc = New CYRIBEXStrcInfo
            ' Only BufferToCtrl and CtrlToBuffer are handled, and any other style value leaves
            ' both the object and the controls untouched.
            Select Case IntVal_Style
                ' Buffer to controls: each named field is read by reflection from ClsRef_Obj and
                ' shown in the control its control kind selects; fields of any other control kind
                ' are passed over.
                Case CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl '対象データをコントロールへセット
                    Dim ClsLocal_Date As New CYRIBEXDate
                    Dim strOutputFieldName As String
                    Dim ClsStrc_TableField As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo
                    Dim intStrcCtrlIndex As Integer

                    ' Runs from 0 through intTableFieldCount inclusive, so that value is used as
                    ' the last field position rather than as a count.
                    For intLoop1 = 0 To intTableFieldCount
                        ClsStrc_TableField = Nothing
                        ' ClsStrc_TableField is cleared first so its control kind, input style and
                        ' link data belong to the current position only. A position whose name
                        ' comes back empty is skipped below.
                        strOutputFieldName = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(LoctblNo, intLoop1, ClsStrc_TableField, IntVal_DataNo)
                        '対象コントロールインデックス取得
                        intStrcCtrlIndex = SysTable_CtrlIndex.Items(intLoop1)

                        If Not String.IsNullOrEmpty(strOutputFieldName) Then
                            Select Case ClsStrc_TableField.Int_ControlKind
                                Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox    'ＴｅｘｔＢｏｘ
                                    ' Int_Specially_InputStyle is tested as a bit flag: any
                                    ' nonzero result of the And counts as true, so the combo-box
                                    ' flag is checked before the ID flag when both are set.
                                    If ClsStrc_TableField.Int_Specially_InputStyle And CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue Then
                                        'コンボボックスの内容から値をセット
                                        Dim ClsLocal_ComBo As ComboBox
                                        ' The text box slot carries its own combo box, and the
                                        ' stored field value is matched against each item's
                                        ' Int_UseKind, not against its text or position.
                                        ClsLocal_ComBo = ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetComboBox
                                        Dim intSetCombo As Integer

                                        For intSetCombo = 0 To ClsLocal_ComBo.Items.Count - 1
                                            ' Late-bound equality under Option Strict Off compares
                                            ' the stored value with Int_UseKind. Example: a field
                                            ' value of 3 against items with Int_UseKind 1, 3, 5
                                            ' selects index 1, and with no match the previous
                                            ' selection stays.
                                            If CType(ClsLocal_ComBo.Items(intSetCombo), CYRIBEX_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind =
                                                ClsRef_Obj.GetType().GetField(strOutputFieldName).GetValue(ClsRef_Obj) Then
                                                ClsLocal_ComBo.SelectedIndex = intSetCombo
                                                Exit For
                                            End If
                                        Next
                                        ClsLocal_ComBo = Nothing
                                    ElseIf ClsStrc_TableField.Int_Specially_InputStyle And CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue Then
                                        'ＩＤ値から表示項目のセット
                                        Dim objReturnVal As Object = Nothing
                                        Dim lngValue As Long = 0

                                        ' A Nothing or non-numeric field value leaves lngValue at
                                        ' 0, so it is handled exactly like an ID of 0.
                                        Dim objLocal_Val As Object = ClsRef_Obj.GetType().GetField(strOutputFieldName).GetValue(ClsRef_Obj)
                                        If Not objLocal_Val Is Nothing AndAlso IsNumeric(objLocal_Val) Then
                                            lngValue = CLng(objLocal_Val)
                                        End If
                                        ' An ID of 0 means no linked record, and the control is
                                        ' reset through InitCtrol_TextBoxValue instead of being
                                        ' looked up.
                                        If lngValue = 0 Then
                                            'コントロール内容初期化
                                            InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex))
                                        Else

                                            Dim intReadDataNum As Integer = 0
                                            ' The field's linked table number is mapped to that
                                            ' table's data file number, and the record with this
                                            ' ID is read into objReturnVal.
                                            Dim LocalCYRIBEX_FILE_NO As CYRIBEXDataFile.NSD_FILE_NO = CType(Mdl_Common.ClsPub_DataFile.UseTableName(ClsStrc_TableField.Int_LinkTableNo),
                                                                                        CYRIBEXDataFile.NSD_DataFileInfoName).FileNo
                                            ' When the read fails, the text box keeps whatever it
                                            ' showed before and its Tag is not updated.
                                            If Mdl_Common.ClsPub_DataFile.Read_DataFile(objReturnVal, intReadDataNum, LocalCYRIBEX_FILE_NO, lngValue, Nothing) Then
                                                'コントロールにセット
                                                ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetTextBox.Tag = lngValue '表示項目のＩＤ値をセット
                                                ' The shown text comes from the linked table's field
                                                ' named by Str_LinkFieldNo, read by reflection from
                                                ' the fetched record. Tag keeps the ID so that the
                                                ' control-to-buffer path can write the ID back
                                                ' instead of the displayed text.
                                                Dim strValueColumnName As String = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(CType(ClsStrc_TableField.Int_LinkTableNo, CYRIBEXSystemTable.TableNo),
                                                                                                               CInt(ClsStrc_TableField.Str_LinkFieldNo), -1)
                                                ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetTextBox.Text = objReturnVal.GetType.GetField(strValueColumnName).GetValue(objReturnVal)
                                            End If
                                        End If

                                    Else
                                        ' Date fields may be stored as strings or as Date values.
                                        If ClsStrc_TableField.Txt_InputString = CYRIBEXTextBox.INPUT_STRING.DateNo Then
                                            Dim objLocal_Val As Object = ClsRef_Obj.GetType().GetField(strOutputFieldName).GetValue(ClsRef_Obj)
                                            ' A string is cleared when empty and otherwise
                                            ' formatted; a non-string value is compared late-bound
                                            ' with Date.MinValue, which counts as no date.
                                            If TypeOf objLocal_Val Is String Then
                                                If String.IsNullOrEmpty(CStr(objLocal_Val)) Then
                                                    'コントロール内容初期化
                                                    InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex))
                                                Else
                                                    ' Both date branches show the value as yyyy/MM/dd
                                                    ' through CYRIBEXDate.DateFormat.
                                                    ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetTextBox.Text = ClsLocal_Date.DateFormat(objLocal_Val,
                                                                                                                                           "yyyy/MM/dd")
                                                End If
                                            ElseIf objLocal_Val = Date.MinValue Then
                                                'コントロール内容初期化
                                                InitCtrol_TextBoxValue(ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex))
                                            Else
                                                ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetTextBox.Text = ClsLocal_Date.DateFormat(objLocal_Val,
                                                                                                                                       "yyyy/MM/dd")
                                            End If
                                        Else

                                            ' Any other field is assigned straight to Text, and
                                            ' Option Strict Off converts the value to a string
                                            ' implicitly.
                                            ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetTextBox.Text =
                                                ClsRef_Obj.GetType().GetField(strOutputFieldName).GetValue(ClsRef_Obj)
                                        End If
                                    End If
                                Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox   'チェックボックス
                                    Dim localFieldInfo As Reflection.FieldInfo
                                    Dim objGetValue As Object

                                    ' The field's metadata goes to ChangeValueType along with the
                                    ' raw value, and its result sets Checked.
                                    localFieldInfo = ClsRef_Obj.GetType().GetField(strOutputFieldName)
                                    objGetValue = localFieldInfo.GetValue(ClsRef_Obj)

                                    'データの内容を判断してコントロールの内容をチェック状態にする
                                    ClsVal_DKind.Cls_CheckBox(intStrcCtrlIndex).SetCheckBox.Checked = ChangeValueType(localFieldInfo, objGetValue, False)

                            End Select
                        End If
                    Next
                    ClsLocal_Date = Nothing
                ' Mirrors the branch above with the same field walk and control index lookup, but
                ' values are read from the controls, converted, and written into ClsRef_Obj by
                ' reflection.
                Case CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer '調整値をデータ内に書き戻す
                    Dim strOutputFieldName As String
                    Dim ClsStrc_TableField As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo
                    Dim intStrcCtrlIndex As Integer

                    For intLoop1 = 0 To intTableFieldCount
                        ClsStrc_TableField = Nothing

                        strOutputFieldName = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldName(LoctblNo, intLoop1, ClsStrc_TableField, IntVal_DataNo)
                        '対象コントロールインデックス取得
                        intStrcCtrlIndex = SysTable_CtrlIndex.Items(intLoop1)

                        If Not String.IsNullOrEmpty(strOutputFieldName) Then
                            Select Case ClsStrc_TableField.Int_ControlKind
                                Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox    'ＴｅｘｔＢｏｘ
                                    If ClsStrc_TableField.Int_Specially_InputStyle And CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue Then
                                        ' The selected item's Int_UseKind is stored, not its text
                                        ' or list position. With no item selected -1 is stored, as
                                        ' the core's control-to-buffer copy does.
                                        ClsRef_Obj.GetType().GetField(strOutputFieldName).SetValue(ClsRef_Obj,
                                                            If(ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetComboBox.SelectedItem Is Nothing, -1,
                                                            CType(ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetComboBox.SelectedItem,
                                                               CYRIBEX_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo).Int_UseKind))
                                    Else
                                        ' Text is the starting value, and the steps below may
                                        ' replace it with a normalized date, a number or the ID
                                        ' held in Tag before type conversion.
                                        Dim objSetVal As Object = ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetTextBox.Text
                                        Select Case ClsStrc_TableField.Txt_InputString
                                            Case CYRIBEXTextBox.INPUT_STRING.DateNo
                                                If Not objSetVal Is Nothing Then
                                                    '日付型チェック
                                                    If IsDate(objSetVal) Then
                                                        ' Text that IsDate accepts under invariant culture
                                                        ' is rewritten in yyyy/MM/dd form, so the stored
                                                        ' value has one layout whatever the user typed.
                                                        objSetVal = Strings.Format(CDate(objSetVal), "yyyy/MM/dd")
                                                    Else
                                                        ' Text that is not a date becomes Nothing, so an
                                                        ' unreadable entry is stored as no value rather than
                                                        ' raising an error.
                                                        objSetVal = Nothing
                                                    End If
                                                End If
                                        End Select

                                        ' Unlike the bit test above, these cases match only when
                                        ' Int_Specially_InputStyle equals the flag value exactly.
                                        Select Case ClsStrc_TableField.Int_Specially_InputStyle
                                            Case CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                                                Dim s As String = ClsStrc_TableField.Str_ComboBoxContents
                                                ' A missing value becomes 0 and numeric text becomes
                                                ' an Int32, while non-numeric text is left as a
                                                ' string for ChangeValueType.
                                                If objSetVal Is Nothing Then
                                                    objSetVal = 0
                                                Else
                                                    If IsNumeric(objSetVal) Then
                                                        objSetVal = Convert.ToInt32(objSetVal)
                                                    End If
                                                End If
                                            ' Tag, which the buffer-to-control path fills with the
                                            ' linked record's ID, supplies the value, and the
                                            ' displayed text is not stored.
                                            Case CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                                                'ＩＤ値から値のセット
                                                'セットするデータはフォームに対して作られている
                                                objSetVal = ClsVal_DKind.Cls_TextBox(intStrcCtrlIndex).SetTextBox.Tag

                                        End Select

                                        Dim localFieldInfo As Reflection.FieldInfo

                                        localFieldInfo = ClsRef_Obj.GetType().GetField(strOutputFieldName)
                                        ' The value is converted toward the field's own type
                                        ' before SetValue, because the text box yields strings
                                        ' while the field may be numeric, date or another type.
                                        objSetVal = ChangeValueType(localFieldInfo, objSetVal, False)
                                        localFieldInfo.SetValue(ClsRef_Obj, objSetVal)
                                    End If
                                Case CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox   'チェックボックス
                                    ' The Checked Boolean goes through the same ChangeValueType
                                    ' conversion, so fields of other types can hold it.
                                    Dim objSetVal As Object = ClsVal_DKind.Cls_CheckBox(intStrcCtrlIndex).SetCheckBox.Checked
                                    Dim localFieldInfo As Reflection.FieldInfo

                                    localFieldInfo = ClsRef_Obj.GetType().GetField(strOutputFieldName)
                                    objSetVal = ChangeValueType(localFieldInfo, objSetVal, False)
                                    localFieldInfo.SetValue(ClsRef_Obj, objSetVal)
                            End Select
                        End If
                    Next
            End Select
            ClsStrc = Nothing

        Catch ex As Exception
            ' Throw rethrows the original exception with its stack trace intact, and the Finally
            ' block still restores the captured culture as it leaves the method.
            Throw
        Finally
            'スレッドのカルチャオリジナルに戻します
            System.Threading.Thread.CurrentThread.CurrentCulture = objIC
        End Try
    End Sub
End Class
