' Sets up the custom text boxes and check boxes held in a slip control set, and draws pages for
' two Hyakaten slip kinds. InitControl_OneTextBox applies base settings to each text box. The
' Set_* helpers attach buttons, dialogs and link objects, and InitControl_OneTextBoxItem then
' applies per-item table settings. Set_ZipButton and Set_AddressToZipCode only record item indexes
' in the ArrayList array; Set_AddChangeGetTextBox must run afterwards to turn those records into
' text box links and release the lists. Every method swallows its exceptions, so a failing step
' silently skips the remaining steps of that method.
Option Explicit On
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form


#Region "検索・選択ボタンイメージ定数"
#End Region

#Region "SFrm_HelpListフォームクラス配列"
#End Region

#Region "    日本語IMEファイルパス(なし:"""")"
#End Region

#Region "    伝票排他制御番号変数"
#End Region

    ''' <summary>
    ''' 共通ヤマト運輸手数料明細コントロールの初期化
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票コントロール配列</param>
    Private Sub InitControl_Galdenex(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Try
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 共通佐川急便運賃明細コントロールの初期化
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票コントロール配列</param>
    Private Sub InitControl_Sagawa(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Try
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 共通西濃運輸運賃明細コントロールの初期化
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票コントロール配列</param>
    Private Sub InitControl_Seinou(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Try
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 共通郵便運賃明細コントロールの初期化
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票コントロール配列</param>
    Private Sub InitControl_Yubin(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Try
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both parameters are ByRef, so the caller's first variable ends up referring to the same
    ''' object as the second argument.
    ''' </summary>
    Private Sub SetObjCtrol(ByRef ObjRef_Object As Object, ByRef ObjRef_Ctrl As Object)
        Try
            ObjRef_Object = Nothing
            ObjRef_Object = ObjRef_Ctrl
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 共通郵便番号セット処理
    ''' </summary>
    Private Sub Set_ZipButton(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer, ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, ByVal ClsVal_TableCtrlIndexInfo As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo, ByRef BlnRef_ButtonImageSkip As Boolean, ByVal ClsVal_DateButton As Button, ByVal ClsVal_SetOtherTextBox As TextBox)
        Dim ObjText As CYRIBEXTextBox
        Try
            ' ClsRef_DKind.Cls_TextBox is indexed by control position (IntVal_SetIndex), while the
            ' list array is indexed by item position (IntVal_Index); Set_AddChangeGetTextBox later
            ' maps item positions to control positions.
            ObjText = ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
            ObjText.SetOtherTextBox = ClsVal_SetOtherTextBox
            ObjText.AddLabelCtrl(ClsVal_DateButton, True)
            ObjText.SetButton = ClsVal_DateButton
            ' The button runs the zip-to-address conversion, and the result goes into
            ' ClsVal_SetOtherTextBox; the help list is turned off for this button.
            ObjText.RunButton = CYRIBEXTextBox.CYRIBEX_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS
            ObjText.RunButtonHelpOnOff = False
            ObjText.ChangeOtherTextString = True
            ObjText.ChangeOtherTextNotInputString = True
            ObjText.LostFocusDataChange = True
            ' The item records its own index in its own list entry. The entry must already hold an
            ' ArrayList; if it is Nothing, the exception is swallowed and BlnRef_ButtonImageSkip
            ' stays unchanged.
            ClsRef_AddChangeGetTextBoxList(IntVal_Index).Add(IntVal_Index)
            ' Tells the caller to pass True to InitControl_OneTextBoxItem, so that the zip button
            ' keeps its own image instead of getting the drop-down image.
            BlnRef_ButtonImageSkip = True
            ObjText = Nothing
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 共通住所支援コントロールセット処理
    ''' </summary>
    Private Sub Set_AddressToZipCode(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer, ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, ByVal ClsVal_SetOtherTextBox As TextBox, ByVal IntVal_AddressTextBoxCount As Integer)
        Dim IntLoopCnst As Integer
        Dim ObjText As CYRIBEXTextBox
        Try
            ObjText = ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
            ObjText.SetOtherTextBox = ClsVal_SetOtherTextBox
            ObjText.ChangeOtherTextString = True
            ObjText.ChangeOtherTextNotInputString = True
            ' Unlike Set_ZipButton, no button is attached; the conversion runs from address text
            ' to zip code through ClsVal_SetOtherTextBox.
            ObjText.OtherTextChangeStyle = CYRIBEXTextBox.CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_AddressToZipCode
            ' Records the block of address items that ends at IntVal_Index. For example,
            ' IntVal_Index 7 with a count of 3 adds 5, 6 and 7 to entry 7; a count of 1 adds only
            ' 7, and a count of 0 adds nothing.
            For IntLoopCnst = IntVal_Index - (IntVal_AddressTextBoxCount - 1) To IntVal_Index
                ClsRef_AddChangeGetTextBoxList(IntVal_Index).Add(IntLoopCnst)
            Next
            ObjText.LostFocusDataChange = True
            ObjText = Nothing
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 共通日付リスト設定処理
    ''' </summary>
    Private Sub Set_DateButton(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal ClsVal_DateButton As Button)
        Dim ObjText As CYRIBEXTextBox
        Try
            ObjText = ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
            ObjText.SetButton = ClsVal_DateButton
            ' Each call creates its own calendar dialog for this text box; no calendar is shared
            ' between text boxes.
            ObjText.SetDialogForm = New SyneLin.Dialog_Calender
            ' The dialog's Tag holds its Month_Calender member.
            ObjText.SetDialogForm.Tag = CType(ObjText.SetDialogForm, SyneLin.Dialog_Calender).Month_Calender
            ObjText.LostFocusDataChange = True
            ObjText = Nothing
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 共通住所リスト設定処理
    ''' </summary>
    Private Sub Set_HelpList(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_TableNo As CYRIBEXSystemTable.TableNo, ByVal IntVal_ShiftTableNo As CYRIBEXSystemTable.TableNo, ByVal ClsVal_ListButton As Button, ByVal ClsVal_WritePgButton As Button, ByVal BlnVal_LostFocusDataChange As Boolean, ByVal BlnVal_AutoSearch As Boolean, Optional ByVal IntVal_LinkSourceTableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_Unknown, Optional ByVal BlnVal_SetOverlap As Boolean = False)
        Dim ObjText As CYRIBEXTextBox
        Dim IntTblIndex As Integer
        Try
            ObjText = ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
            ' This is the only setting that applies in every mode; with BlnVal_SetOverlap True,
            ' only this and the link info object below are replaced.
            ObjText.LostFocusDataChange = BlnVal_LostFocusDataChange
            If (BlnVal_SetOverlap = False) Then
                ' The dialog comes from the Cls_HelpList array indexed by table number, so text
                ' boxes that use the same table share one help list form.
                ObjText.SetDialogForm = Cls_HelpList(IntVal_TableNo)
                ' Tbl_Unknown is the optional default and means no link source is set on the
                ' shared form.
                If (IntVal_LinkSourceTableNo <> CYRIBEXSystemTable.TableNo.Tbl_Unknown) Then
                    CType(ObjText.SetDialogForm, SFrm_HelpList).LinkSourceTableNo = IntVal_LinkSourceTableNo
                End If
                ObjText.SetButton = ClsVal_ListButton
            End If
            ' The link info built below stores the table number together with this table index.
            IntTblIndex = ClsPub_SystemTableWrite.GetTableNoIndex(IntVal_TableNo, -1)
            If (BlnVal_SetOverlap = False) Then
                ''======================================================================================20100308
                ''add 台帳一覧起動ボタンでイメージが設定されていない時、デフォルトをセット
                If (ClsVal_WritePgButton IsNot Nothing) Then
                    ' The image count check guarantees that image index 0 exists before it is
                    ' assigned; a button that already has an image is left as it is.
                    If (ClsVal_WritePgButton.Image Is Nothing AndAlso ClsPub_PgImage IsNot Nothing AndAlso ClsPub_PgImage.IMGList IsNot Nothing AndAlso ClsPub_PgImage.IMGList.Images.Count > 0) Then
                        ClsVal_WritePgButton.ImageList = ClsPub_PgImage.IMGList
                        ClsVal_WritePgButton.ImageIndex = 0
                    End If
                End If
            End If
            ' A new link info object replaces any earlier one, including a link label list added
            ' by Set_HelpList_CustomerHelp, so that helper must run after this call.
            ObjText.SetLinkInfoObject = New CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo(IntVal_TableNo, IntTblIndex)
            CType(ObjText.SetLinkInfoObject, CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo).BlnCls_AutoSearch = BlnVal_AutoSearch
            If (BlnVal_SetOverlap = False) Then
                ObjText.HelpStyle = CYRIBEXTextBox.CYRIBEX_TEXT_HELP_STYLE.Style_HelpList
                ' The other-form run info ties the table to ClsVal_WritePgButton;
                ' InitControl_OneTextBoxItem later disables this button for read-only items.
                ObjText.SetOtherFormObject = New CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo(IntVal_TableNo, ClsVal_WritePgButton)
                CType(ObjText.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Int_Form_CtrlTableNo = IntVal_ShiftTableNo
            End If
            ObjText = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns a text box into a customer help list whose link label shows a customer common info
    ''' field. It also returns, through ClsRef_HelpLabel, the help label of NsdD_Head_Kashi1 at
    ''' IntVal_CtrlIndex.
    ''' </summary>
    Private Sub Set_HelpList_CustomerHelp(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_SetIndex As Integer, ByRef ClsRef_HelpLabel As Label, ByVal IntVal_CtrlIndex As Integer)
        Dim ClsTmp_LinkLabelInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO
        Dim ClsTmp_FieldInfo As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo
        Dim ObjText As CYRIBEXTextBox
        Try
            ObjText = ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
            ObjText.HelpStyle = CYRIBEXTextBox.CYRIBEX_TEXT_HELP_STYLE.Style_HelpList
            ObjText.RunButtonHelpOnOff = True
            ObjText.LostFocusDataChange = True
            ' The label is handed back to the caller before the link setup, so the caller still
            ' gets it if a later step fails.
            ClsRef_HelpLabel = NsdD_Head_Kashi1.Ctrl_Label_Help(IntVal_CtrlIndex)

            ClsTmp_LinkLabelInfo = New CYRIBEX_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO
            With ClsTmp_LinkLabelInfo
                .Label = NsdD_Head_Kashi1.Ctrl_Label_Help(IntVal_CtrlIndex)
                .LinkTableNo = CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo
                ClsTmp_FieldInfo = Nothing
                ' Field number 1 of the customer common info table supplies the inside field name
                ' that the link label reads.
                ClsPub_SystemTableWrite.GetTableFieldName(.LinkTableNo, 1, ClsTmp_FieldInfo)
                .LinkFieldName = ClsTmp_FieldInfo.Str_InsideName
            End With
            ' This expects SetLinkInfoObject to already hold an NSD_PG_Text_LinkInfo, for example
            ' from Set_HelpList. If it is Nothing, the assignment throws and is swallowed, and no
            ' link label is attached.
            With CType(ObjText.SetLinkInfoObject, CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo)
                ' A new list replaces any existing one, so after this call the text box has
                ' exactly one link label.
                .Cls_LinkLabelList = New ArrayList
                .Cls_LinkLabelList.Add(ClsTmp_LinkLabelInfo)
            End With
            ObjText = Nothing
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 共通リストコントロールの連動処理設定
    ''' </summary>
    ''' <param name="ClsRef_Text">設定対象テキストボックス</param>
    ''' <param name="IntVal_Style">CYRIBEX_PG_CtrlInfo.CYRIBEX_PG_Text_LinkInfo.CYRIBEX_PG_TEXT_LINK_SETTING_STYLE定数</param>
    Private Sub SetLinkSettingStyle(ByRef ClsRef_Text As CYRIBEXTextBox, ByVal IntVal_Style As CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE)
        Try
            ' A text box without link info is left untouched. A link object of another type makes
            ' the cast throw, and that exception is swallowed.
            If (ClsRef_Text.SetLinkInfoObject IsNot Nothing) Then
                CType(ClsRef_Text.SetLinkInfoObject, CYRIBEX_PG_CtrlInfo.NSD_PG_Text_LinkInfo).IntCls_SettingStyle = IntVal_Style
            End If
        Catch e As Exception
        End Try
    End Sub


    ''' <summary>
    ''' 単一テキストボックス初期化処理
    ''' </summary>
    Private Sub InitControl_OneTextBox(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer, ByVal IntVal_DataStyle As Integer, ByVal IntVal_TableNo As CYRIBEXSystemTable.TableNo)
        Dim ObjText As CYRIBEXTextBox
        Dim ClsTmp_GeneralStyleNo As NSD_PG_TextBoxGeneralStyleNo
        Try

            ' These base settings are meant to come first; InitControl_OneTextBoxItem later
            ' overwrites InputString, and other properties, from the table item info.
            ObjText = ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
            ObjText.InputString = CYRIBEXTextBox.INPUT_STRING.ALL
            ObjText.GotFocusSelectedText = True
            ObjText.BackColorChange = True
            ObjText.LabelColorChange = True
            ' Focus messages go to the form's two status strip labels.
            ObjText.SetToolStripStatusLabel = ToolStripStatusLabel1
            ObjText.SetToolStripStatusLabel2 = ToolStripStatusLabel2
            ObjText.InputTextChangeWidth = True
            ObjText.InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
            ' IndexNo holds the item position, not the control position used to fetch the text
            ' box.
            ObjText.IndexNo = IntVal_Index
            ObjText.StyleNo = IntVal_DataStyle
            ObjText.HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
            ObjText.IME_KanaFilePath = StrCls_IME_KanaFilePath
            ObjText.ParentInfo = ClsRef_DKind
            ' Each call gives the text box a fresh GeneralStyleNo that holds only the table
            ' number; InitCtrol_TextBoxValue later resets its record number.
            ClsTmp_GeneralStyleNo = New NSD_PG_TextBoxGeneralStyleNo
            ClsTmp_GeneralStyleNo.Int_TableNo = IntVal_TableNo
            ObjText.GeneralStyleNo = ClsTmp_GeneralStyleNo
            ObjText = Nothing
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 単一テキストボックスのアイテム情報設定処理
    ''' </summary>
    Private Sub InitControl_OneTextBoxItem(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer, ByVal ClsVal_TableItemInputInfo As CYRIBEXSystemTableWrite.NSDTableItemInputInfo, ByVal BlnVal_ButtonImageSkip As Boolean)
        Dim ObjText As CYRIBEXTextBox
        Try
            ObjText = ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
            ' All settings here come from the item at IntVal_Index in the table input info.
            ObjText.InputCustomMsg = ClsVal_TableItemInputInfo.Items(IntVal_Index).Str_Name
            ObjText.InputString = ClsVal_TableItemInputInfo.Items(IntVal_Index).Txt_InputString
            ObjText.SetTextBox.ImeMode = ClsVal_TableItemInputInfo.Items(IntVal_Index).Txt_IMEMode
            ' Only the font face changes; the current font size is kept.
            ObjText.SetTextBox.Font = New Font(ClsVal_TableItemInputInfo.Items(IntVal_Index).Str_FontName, ObjText.SetTextBox.Font.Size)
            ' The same flag drives both Enabled and Visible, so a hidden item cannot be used
            ' either.
            ObjText.SetTextBox.Enabled = ClsVal_TableItemInputInfo.Items(IntVal_Index).Bln_InputPgVisible
            ObjText.SetTextBox.Visible = ClsVal_TableItemInputInfo.Items(IntVal_Index).Bln_InputPgVisible
            ObjText.SetTextBox.ReadOnly = ClsVal_TableItemInputInfo.Items(IntVal_Index).Txt_ReadOnly
            ' For a read-only item, the list button and the other-form button are disabled. This
            ' takes effect only if those buttons were attached before this call.
            If (ClsVal_TableItemInputInfo.Items(IntVal_Index).Txt_ReadOnly = True) Then
                If (ObjText.SetButton IsNot Nothing) Then
                    ObjText.SetButton.Enabled = False
                End If
                If (ObjText.SetOtherFormObject IsNot Nothing) Then
                    If (CType(ObjText.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button IsNot Nothing) Then
                        CType(ObjText.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button.Enabled = False
                    End If
                End If
            End If
            If (ObjText.SetTextBox.ReadOnly = True) Then
                ' Read-only boxes get a light gray background, and editable boxes get white; the
                ' lost-focus color is white in both cases.
                ObjText.SetTextBox.BackColor = ColorTranslator.FromOle(RGB(241, 241, 241))
            Else
                ObjText.SetTextBox.BackColor = Color.White
            End If
            ObjText.LostFocusColor = Color.White
            ' The item name becomes the status message, for example a name X becomes "Xを入力します。".
            ' An empty name leaves the message empty.
            If (NSDIsNullOrEmpty(ObjText.InputCustomMsg) = False) Then
                ObjText.InputCustomMsg += "を入力します。"
            End If
            If (ObjText.SetTextBox IsNot Nothing) Then
                If (ObjText.SetTextBox.Multiline = True) Then
                    ' Multiline boxes get a second message with the Ctrl+Enter hint for line
                    ' breaks.
                    ObjText.InputCustomMsg2 = " (改行入力:<Ctrl>+<Enter>)"
                End If
            End If
            If (ObjText.SetButton IsNot Nothing) Then
                If (Cls_DropDownComboButtonImage IsNot Nothing AndAlso BlnVal_ButtonImageSkip = False) Then
                    ' Each button gets its own clone of the drop-down image, so no two buttons
                    ' share one Image instance.
                    ObjText.SetButton.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, Image)
                End If
            End If
            ObjText = Nothing
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 単一チェックボックス初期化
    ''' </summary>
    Private Sub InitControl_OneCheckBox(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer, ByVal IntVal_DataStyle As Integer)
        Dim ObjCheck As CYRIBEXCheckBox
        Try
            ' Check boxes get arrow-key handling, color changes, a painted border and the same two
            ' status labels as the text boxes.
            ObjCheck = ClsRef_DKind.Cls_CheckBox(IntVal_SetIndex)
            ObjCheck.GetCursorKeyEvents = True
            ObjCheck.BackColorChange = True
            ObjCheck.LabelColorChange = True
            ObjCheck.PaintBorder = True
            ObjCheck.SetToolStripStatusLabel = ToolStripStatusLabel1
            ObjCheck.SetToolStripStatusLabel2 = ToolStripStatusLabel2
            ObjCheck = Nothing
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テキストコントロールの連動設定処理(ClsRef_AddChangeGetTextBoxListを元に一括設定)
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票コントロール情報</param>
    ''' <param name="ClsRef_AddChangeGetTextBoxList">連動テーブル番号リスト</param>
    ''' <param name="ClsVal_TableCtrlIndexInfo">テーブルコントロールインデックス情報</param>
    Private Sub Set_AddChangeGetTextBox(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, ByVal ClsVal_TableCtrlIndexInfo As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo)
        Dim IntLoopCtrol As Integer
        Dim IntLoopText As Integer
        Dim IntCtrlIndex As Integer
        Try
            ' Each list entry position is an item index. Its control index comes from
            ' ClsVal_TableCtrlIndexInfo.Items, and every stored value is mapped the same way.
            For IntLoopCtrol = 0 To ClsRef_AddChangeGetTextBoxList.Length - 1
                If (ClsRef_AddChangeGetTextBoxList(IntLoopCtrol) Is Nothing) = False Then
                    If (ClsRef_AddChangeGetTextBoxList(IntLoopCtrol).Count <> 0) Then
                        For IntLoopText = 0 To ClsRef_AddChangeGetTextBoxList(IntLoopCtrol).Count - 1
                            IntCtrlIndex = ClsVal_TableCtrlIndexInfo.Items(IntLoopCtrol)
                            With ClsRef_DKind.Cls_TextBox(IntCtrlIndex)
                                ' For example, if entry 7 holds 5, 6 and 7, the text box at
                                ' Items(7) gets the text boxes at Items(5), Items(6) and Items(7)
                                ' added as change targets.
                                .AddChangeGetTextBox(ClsRef_DKind.Cls_TextBox(ClsVal_TableCtrlIndexInfo.Items(CInt(ClsRef_AddChangeGetTextBoxList(IntLoopCtrol)(IntLoopText)))))
                            End With
                        Next
                    End If
                    ' Processed entries are cleared and set to Nothing, empty ones included. A
                    ' second call therefore skips them, and later Set_ZipButton or
                    ' Set_AddressToZipCode calls on those indexes fail silently.
                    ClsRef_AddChangeGetTextBoxList(IntLoopCtrol).Clear()
                    ClsRef_AddChangeGetTextBoxList(IntLoopCtrol) = Nothing
                End If
            Next
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 現在の設定(DayPcDateInfo)をセットする(主に複数受信時に切り替えるため)
    ''' </summary>
    ''' <param name="ClsRef_DKind">伝票コントロール情報ポインタ</param>
    ''' <param name="ClsVal_DayPcDateInfo">伝票モードスタイル情報</param>
    Private Sub InitControl_SetDayPcDateInfo(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, ByVal ClsVal_DayPcDateInfo As ClsSystemMain.NSDPgSystemInfo_DenpyouStyle)
        Try
            With ClsRef_DKind
                ' Copies the date and check-day settings of one slip style into the control set,
                ' so that switching the slip style means calling this again.
                .Bln_DayPcDateTime = ClsVal_DayPcDateInfo.Bln_DayPcDateTime
                .IntCls_SetDay_TextBoxIndex = ClsVal_DayPcDateInfo.IntCls_SetDay_TextBoxIndex
                .Bln_Day2InitTime = ClsVal_DayPcDateInfo.Bln_Day2InitTime
                ' The index arrays are cloned, so later edits on either side do not change the
                ' other. If a source array is Nothing, the Clone call throws and every setting
                ' after it is skipped.
                .IntCls_SetDay2_TextBoxIndex = CType(ClsVal_DayPcDateInfo.IntCls_SetDay2_TextBoxIndex.Clone, Integer())
                '=====================================================================================20111013
                .Bln_Day2PcDateTime = ClsVal_DayPcDateInfo.Bln_Day2PcDateTime
                '=====================================================================================20111013
                .Bln_Day3InitTime = ClsVal_DayPcDateInfo.Bln_Day3InitTime
                .IntCls_SetDay3_TextBoxIndex = CType(ClsVal_DayPcDateInfo.IntCls_SetDay3_TextBoxIndex.Clone, Integer())
                .IntCls_SeikyuCheckDayIndex = ClsVal_DayPcDateInfo.Int_SeikyuCheckDayIndex
                .IntCls_SeikyuDayIndex = ClsVal_DayPcDateInfo.Int_SeikyuDayIndex
                .IntCls_TaxCheckDayIndex = ClsVal_DayPcDateInfo.Int_TaxCheckDayIndex
                .Int_HasuuStyle = ClsVal_DayPcDateInfo.Int_HasuuStyle
            End With
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' コントロールの色をBlackに初期化する
    ''' </summary>
    ''' <param name="CtrlRef_Control">対象コントロール参照</param>
    Private Sub InitCtrol_SetForeColorBlack(ByRef CtrlRef_Control As Control)
        Try
            CtrlRef_Control.ForeColor = Color.Black
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テキストコントロールをリセットする
    ''' </summary>
    ''' <param name="CtrlRef_TextBox">対象テキストボックス参照</param>
    Private Sub InitCtrol_TextBoxValue(ByVal CtrlRef_TextBox As CYRIBEXTextBox)
        ' Clears the visible value and any data attached to the text box.
        Try
            With CtrlRef_TextBox.SetTextBox
                .Text = Nothing
                .Tag = Nothing
            End With
            If (CtrlRef_TextBox.GeneralStyleNo IsNot Nothing) Then
                ' A record number of 0 leaves the text box without a linked data record.
                CType(CtrlRef_TextBox.GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = 0
            End If
            ' The focus text is cleared and the input check object is dropped along with the
            ' value.
            CtrlRef_TextBox.GotFocusText = ""
            CtrlRef_TextBox.SetInputCheckObject = Nothing
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' テキストボックス単位ファンクションキー設定
    ''' </summary>
    ''' <param name="ClsRef_TextBox">対象テキストボックス参照</param>
    ''' <param name="IntVal_Keys">Keys定数</param>
    Private Sub SetFKey(ByRef ClsRef_TextBox As CYRIBEXTextBox, ByVal IntVal_Keys As System.Windows.Forms.Keys)
        Dim ObjFkey As CYRIBEXClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo
        Try
            ObjFkey = Nothing
            ' The first call creates the enabled-key info; later calls reuse the info already on
            ' the text box.
            If (ClsRef_TextBox.FKeyInfo Is Nothing) Then
                ObjFkey = New CYRIBEXClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo
            Else
                ObjFkey = CType(ClsRef_TextBox.FKeyInfo, CYRIBEXClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo)
            End If
            With ObjFkey
                If (.Cls_Enabled_True_List Is Nothing) Then
                    .Cls_Enabled_True_List = New ArrayList
                End If
                ' Keys are appended without checking for duplicates, so adding the same key twice
                ' stores it twice.
                .Cls_Enabled_True_List.Add(IntVal_Keys)
            End With
            ' The info is assigned back only when it was newly created; an existing object was
            ' already changed in place.
            If (ClsRef_TextBox.FKeyInfo Is Nothing) Then
                ClsRef_TextBox.FKeyInfo = ObjFkey
            End If
        Catch e As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 百貨店1伝票の印刷処理
    ''' </summary>
    Private Sub PrintPage_Hyakaten01(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' The signature matches a PrintDocument PrintPage handler, and each call draws one page of
        ' a Hyakaten01 slip.
        Dim ClsTmp_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Dim BlnTmp_UpDateStyle As Boolean
        Dim BlnTmp_IsPreviewNow As Boolean
        Dim BlnTmp_IsPrintPreview As Boolean
        Try
            ClsTmp_DKind = Nothing
            BlnTmp_UpDateStyle = False
            BlnTmp_IsPrintPreview = False
            ' The exclusive number is set before PrintPage_Start, which receives
            ' IntCls_DenpyouExclusiveNo.
            Call SetDenpyouExclusiveNo(False)
            ' PrintPage_Start must fill ClsTmp_DKind, which starts as Nothing; the later
            ' Cls_PrintInfo access depends on it.
            Call Mdl_SystemMain.ClsPub_DenpyouPrint.PrintPage_Start(sender, e, ClsTmp_DKind, BlnTmp_UpDateStyle, BlnTmp_IsPrintPreview, IntCls_DenpyouExclusiveNo)
            ' Copies the current control values into the Hyakaten01 header and detail buffers,
            ' which the steps below read.
            Call SetControlToBuff_DenpyouHeaderMesai(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsPub_UriageDenpyou_Header_Hyakaten01_Data, ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data, ClsTmp_DKind, NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten01)
            ' The group number is looked up from the customer link number in the header just
            ' copied.
            Call ClsPub_UriageDenpyou_Hyakaten01.GetGroupNo(ClsPub_UriageDenpyou_Header_Hyakaten01_Data.Str_CustomerLinkNo)
            BlnTmp_IsPreviewNow = ClsPub_DenpyouPrint.IsPrintPreview(IntCls_DenpyouExclusiveNo)
            ' The buffers are converted into the print info entry chosen by the control set's
            ' exclusive number; the customer name style is left as unknown.
            Call ClsPub_UriageDenpyou_Hyakaten01.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Hyakaten01_Data, ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data, ClsTmp_DKind.Cls_PrintInfo(ClsTmp_DKind.Int_DenpyouExclusiveNo).Cls_PPI, BlnTmp_IsPrintPreview, BlnTmp_IsPreviewNow, CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ' This runs only if every earlier step succeeded; any exception skips it for this
            ' page.
            ClsPub_DenpyouPrint.PrintPage_End(sender, e, ClsTmp_DKind, BlnTmp_UpDateStyle, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 百貨店2伝票の印刷処理
    ''' </summary>
    Private Sub PrintPage_Hyakaten02(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' Mirrors PrintPage_Hyakaten01 step for step, but uses the Hyakaten02 header, detail and
        ' slip objects and the D_Hyakaten02 style.
        Dim ClsTmp_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Dim BlnTmp_UpDateStyle As Boolean
        Dim BlnTmp_IsPreviewNow As Boolean
        Dim BlnTmp_IsPrintPreview As Boolean
        Try
            ClsTmp_DKind = Nothing
            BlnTmp_UpDateStyle = False
            BlnTmp_IsPrintPreview = False
            Call SetDenpyouExclusiveNo(False)
            ' As in the first handler, ClsTmp_DKind must be filled here before the print info
            ' lookup below.
            Call Mdl_SystemMain.ClsPub_DenpyouPrint.PrintPage_Start(sender, e, ClsTmp_DKind, BlnTmp_UpDateStyle, BlnTmp_IsPrintPreview, IntCls_DenpyouExclusiveNo)
            Call SetControlToBuff_DenpyouHeaderMesai(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, ClsPub_UriageDenpyou_Header_Hyakaten02_Data, ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data, ClsTmp_DKind, NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten02)
            Call ClsPub_UriageDenpyou_Hyakaten02.GetGroupNo(ClsPub_UriageDenpyou_Header_Hyakaten02_Data.Str_CustomerLinkNo)
            BlnTmp_IsPreviewNow = ClsPub_DenpyouPrint.IsPrintPreview(IntCls_DenpyouExclusiveNo)
            ' The Hyakaten02 buffers are written into the print info entry chosen by the exclusive
            ' number.
            Call ClsPub_UriageDenpyou_Hyakaten02.SetReadDataToPrintData(ClsPub_UriageDenpyou_Header_Hyakaten02_Data, ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data, ClsTmp_DKind.Cls_PrintInfo(ClsTmp_DKind.Int_DenpyouExclusiveNo).Cls_PPI, BlnTmp_IsPrintPreview, BlnTmp_IsPreviewNow, CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ClsPub_DenpyouPrint.PrintPage_End(sender, e, ClsTmp_DKind, BlnTmp_UpDateStyle, True)
        Catch ex As Exception
        End Try
    End Sub

End Class
