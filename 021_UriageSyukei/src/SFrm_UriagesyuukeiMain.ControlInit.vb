' Sets up this form's input controls and wires their events. SetControl fills the summary-style
' and pattern combo boxes and wraps the two radio buttons and four text boxes (start and end
' billing date, group number, customer) in NSD wrapper objects with colors, fonts, help buttons
' and dialogs. It then stacks the group boxes, work area, progress bar and key panel from top to
' bottom and sizes the client area to fit them. SetHelpList creates or releases the customer help
' list, which reports back through HelpListResultEvent, and the group dialog made in SetControl
' reports back through Event_CustomerGroupListResult. The remaining handlers recolor the
' summary-style combo on focus changes and route Enter and help keys from it.
Imports NCR.MT_Calc2000
Imports SyneLin
Partial Public Class SFrm_UriagesyuukeiMain
    Inherits System.Windows.Forms.Form

#Region "コントロール初期設定"
    ''' <summary>
    ''' コントロール設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControl()

        ' The outer Try exists only for its Finally, which runs whether setup ends normally or
        ' stops early. The inner Catch shows any exception in a message, so setup stops at the
        ' failing step and the form keeps whatever state it had reached.
        Try
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer
            Dim IntTmp_NowY As Integer
            Dim IntTmp_ClientHeight As Integer

            Dim NSDTable As NSDSystemTable.TableNo
            Dim NSDTable_Style As NSDDataFile.NSD_DATA_TABLE_STYLE
            Dim NSDTable_IDX As Integer

            '2019/11/19　得意先単位の集計追加
            Dim styleCustomerTotal As NSD_PG_CustomerTotalStyle
            Dim styleCustomerTotal_IDX As NSD_PG_CustomerTotalStyle
            Dim styleCustomerTotal_Info As NSD_PG_CustomerTotalStyleInfo

            Dim PatterStyle_IDX As NSD_PG_OutColNo
            Dim PatternStyle_Info As NSD_PG_OutColNoInfo

            Dim DataInfoObj As NSDClass.NSD_ControlInfo

            Dim BlnTmp_InputDataSetLink As Boolean
            Dim TextBoxIndex As NSD_PG_TextBox_Index

            Dim LabelSet As Label
            Dim AutoSizeLabel As NSDLabel
            Dim AddLabelCount As Integer     'グループマスターの説明用ラベルのIndex

            Dim AutoSizeLabel_Help As NSDLabel

            Dim CtrlTarget As Control

            Dim SizeClient As Size

            Try

                '----------------------------------------------------------------------------------
                'GroupBox初期設定
                '----------------------------------------------------------------------------------
                AddLabelCount = 0
                NSDTable_Style = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_UNKNOWN

                'GroupBox設定
                Call InitCtrol_SetForeColorBlack(GB_SeikyuDay)
                Call InitCtrol_SetForeColorBlack(GB_Pattern)
                Call InitCtrol_SetForeColorBlack(GB_OutStyle)

                ' The help-label list is created once and then shared: both the group-number and
                ' the customer help labels are appended to it later in this method, so it must
                ' exist before the text box loop.
                If Cls_HelpLabelList Is Nothing Then
                    Cls_HelpLabelList = New System.Collections.ArrayList
                End If


#Region "集計区分"
                '----------------------------------------------------------------------------------
                'コンボボックス「集計区分」設定
                '----------------------------------------------------------------------------------
                With Cmb_CustomerTotalStyle
                    'コンボボックスをクリアする
                    .Items.Clear()

                    '2019/11/19　得意先単位の集計追加
                    '集計区分をセットする
                    styleCustomerTotal = NSD_PG_CustomerTotalStyle.Style_Tokuisaki    '終了番号
                    ' The end value decides how many entries the combo gets; the larger end value
                    ' is used only when BlnCls_KashiOk is set.
                    If BlnCls_KashiOk Then                                ' かし契約ありの場合
                        styleCustomerTotal = NSD_PG_CustomerTotalStyle.Style_Chain    '終了番号
                    End If
                    ' Each value from 0 through the end value is added in order, so the item at
                    ' list position n always carries IntCls_StyleNo n, and SelectedIndex and the
                    ' stored style number agree. A value the Select does not name is still added,
                    ' keeping whatever name NSD_PG_CustomerTotalStyleInfo starts with.
                    For styleCustomerTotal_IDX = 0 To styleCustomerTotal
                        'サイトルクラスのnew
                        styleCustomerTotal_Info = New NSD_PG_CustomerTotalStyleInfo
                        styleCustomerTotal_Info.IntCls_StyleNo = styleCustomerTotal_IDX

                        Select Case styleCustomerTotal_IDX
                            Case NSD_PG_CustomerTotalStyle.Style_Tokuisaki
                                styleCustomerTotal_Info.StrCls_Name = "得意先"
                            Case NSD_PG_CustomerTotalStyle.Style_Seikyusaki
                                styleCustomerTotal_Info.StrCls_Name = "一次店"
                            Case NSD_PG_CustomerTotalStyle.Style_3Jiten
                                styleCustomerTotal_Info.StrCls_Name = "三次店"
                            Case NSD_PG_CustomerTotalStyle.Style_Otodoke
                                styleCustomerTotal_Info.StrCls_Name = "お届先"
                            Case NSD_PG_CustomerTotalStyle.Style_Chain
                                styleCustomerTotal_Info.StrCls_Name = "チェーン店"
                        End Select

                        .Items.Add(styleCustomerTotal_Info)
                    Next

                    '選択コンボボックスの最上位を設定
                    .SelectedIndex = 0

                    '初期設定
                    Select Case .Items.Count
                        ' With a single entry there is nothing to choose, so the combo is
                        ' disabled; SelectedIndex 0 was already set above, so that one style is
                        ' still in effect.
                        Case 0, 1
                            .Enabled = False

                        Case Else
                            .Enabled = True

                    End Select

                End With
#End Region

#Region "集計パターン"
                '----------------------------------------------------------------------------------
                'コンボボックス「集計パターン」設定
                '----------------------------------------------------------------------------------
                With Cmb_Pattern
                    'コンボボックスをクリアする
                    .Items.Clear()

                    ' Entries run from the first pattern value to the last in enum order, each
                    ' named by the Select, so list order follows the enum values.
                    For PatterStyle_IDX = NSD_PG_OutColNo.ColNo_Group_SeikyuDay_Customer To NSD_PG_OutColNo.ColNo_Group_Customer_SeikyuDay
                        'サイトルクラスのnew
                        PatternStyle_Info = New NSD_PG_OutColNoInfo
                        PatternStyle_Info.IntCls_OutColNo = PatterStyle_IDX

                        Select Case PatterStyle_IDX
                            Case NSD_PG_OutColNo.ColNo_Group_SeikyuDay_Customer
                                PatternStyle_Info.StrCls_Name = "グループ - 請求日 - 取引先"

                            Case NSD_PG_OutColNo.ColNo_Group_Customer_SeikyuDay
                                PatternStyle_Info.StrCls_Name = "グループ - 取引先 - 請求日"

                        End Select

                        .Items.Add(PatternStyle_Info)
                    Next

                    '選択コンボボックスの最上位を設定
                    .SelectedIndex = 0

                End With
#End Region

#Region "ラジオボタンの初期化"
                '--------------------------------------------------－－－
                'ラジオボタンクラスの作成
                '--------------------------------------------------－－－
                If Cls_RadioButton Is Nothing Then
                    ' An upper bound of 1 gives two slots, matching Case 0 and Case 1 below; an
                    ' existing array, and any wrappers already in it, are reused rather than
                    ' replaced.
                    ReDim Cls_RadioButton(1)
                End If

                For i = 0 To Cls_RadioButton.Length - 1
                    If Cls_RadioButton(i) Is Nothing Then
                        Cls_RadioButton(i) = New NSDRadioButton
                    End If

                    ' Slot 0 wraps the "no summary" radio button and slot 1 the "with summary"
                    ' one; each is tied to GB_Ornament, and its CustomMsg is the text the wrapper
                    ' is given.
                    Select Case i
                        Case 0
                            With Cls_RadioButton(i)
                                .SetRadioButton = RB_Ornament01
                                .CustomMsg = "集計は「集計なし」を指定しています。"
                                Call .AddLabelCtrl(GB_Ornament)
                            End With

                        Case 1
                            With Cls_RadioButton(i)
                                .SetRadioButton = RB_Ornament02
                                .CustomMsg = "集計は「集計あり」を指定しています。"
                                Call .AddLabelCtrl(GB_Ornament)
                            End With
                    End Select

                    'ボーダー表示
                    Cls_RadioButton(i).PaintBorder = True
                    Cls_RadioButton(i).BackColorChange = True
                    Cls_RadioButton(i).LabelColorChange = True

                    Cls_RadioButton(i).SetToolStripStatusLabel = ToolStripStatusLabel1
                    Cls_RadioButton(i).GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                    Cls_RadioButton(i).GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                    Cls_RadioButton(i).RadioButtonForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
                    Cls_RadioButton(i).BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor


                Next


#End Region

                '----------------------------------------------------------------------------------
                'ドロップダウンコンボボックスイメージ取得
                '----------------------------------------------------------------------------------
                If Cls_DropDownComboButtonImage Is Nothing Then
                    DataInfoObj = New NSDClass.NSD_ControlInfo
                    Cls_DropDownComboButtonImage = DataInfoObj.GetDropDownComboButtonImage
                    DataInfoObj = Nothing
                End If

                '----------------------------------------------------------------------------------
                ' テキストボックスの初期設定
                '----------------------------------------------------------------------------------
                If Cls_TextBox Is Nothing Then
                    ' An upper bound of 3 gives four slots, one for each index the Select below
                    ' handles: two dates, group number and customer.
                    ReDim Cls_TextBox(3)
                End If

                NSDTable = NSDSystemTable.TableNo.Tbl_Unknown
                NSDTable_IDX = 0

                ' The loop variable is the index enum itself, so each pass picks its controls by
                ' Case. LabelSet and BlnTmp_InputDataSetLink are reset on every pass because only
                ' some cases set them, and the shared steps after the Select read them.
                For TextBoxIndex = 0 To Cls_TextBox.Length - 1
                    If Cls_TextBox(TextBoxIndex) Is Nothing Then
                        Cls_TextBox(TextBoxIndex) = New NSDTextBox
                    End If
                    LabelSet = Nothing
                    BlnTmp_InputDataSetLink = False

                    With Cls_TextBox(TextBoxIndex)

                        ' No case below sets a help key, so none of the four boxes gets one
                        ' through this property.
                        .HelpOnKey = Keys.None

                        Select Case TextBoxIndex
                            Case NSD_PG_TextBox_Index.Index_SeikyuDay1

                                .SetTextBox = Txt_SeikyuDay1

                                ' 初期値を設定。
                                .SetTextBox.Text = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", Now())

                                .SetLabel = Lbl_SeikyuDay
                                .SetButton = Btn_SeikyuDay1_Help

                                .AddLabelCtrl(GB_SeikyuDay, False)
                                .InputString = NSDTextBox.INPUT_STRING.DateNo

                                .SetTextBox.ImeMode = Windows.Forms.ImeMode.Off

                                .InputCustomMsg = "開始請求日を入力します。"

                                ' Marks this box for the calendar dialog that is attached after
                                ' the Select; the end-date box sets the same flag.
                                BlnTmp_InputDataSetLink = True

                            Case NSD_PG_TextBox_Index.Index_SeikyuDay2

                                .SetTextBox = Txt_SeikyuDay2

                                ' 初期値を設定。
                                .SetTextBox.Text = Cls_Date.GetDay_DateFormat("yyyy/MM/dd", Now())

                                .SetLabel = Lbl_SeikyuDay2
                                .SetButton = Btn_SeikyuDay2_Help

                                .AddLabelCtrl(GB_SeikyuDay, False)
                                .InputString = NSDTextBox.INPUT_STRING.DateNo

                                .SetTextBox.ImeMode = Windows.Forms.ImeMode.Off

                                .InputCustomMsg = "終了請求日を入力します。"

                                BlnTmp_InputDataSetLink = True

                            Case NSD_PG_TextBox_Index.Index_GroupNo

                                .SetTextBox = Txt_GroupNo

                                .SetLabel = Lbl_GroupNo
                                .SetButton = Btn_GroupNo_Help
                                ' Setting LabelSet makes the shared code after the Select wrap
                                ' this label in an auto-size NSDLabel and hook up the help
                                ' button's Click.
                                LabelSet = Lbl_GroupNo

                                Call .AddLabelCtrl(GB_SeikyuDay, False)
                                .InputString = NSDTextBox.INPUT_STRING.Number
                                .SetTextBox.ImeMode = Windows.Forms.ImeMode.Off
                                .InputCustomMsg = "グループ№を入力します。"

                                NSDTable = NSDSystemTable.TableNo.Tbl_CustomerGroup
                                ' The table number and its index from the system table writer make
                                ' up the link info, and auto search is turned on for this box
                                ' only.
                                NSDTable_IDX = ClsPub_SystemTableWrite.GetTableNoIndex(NSDTable, -1)
                                'ヘルプリスト用サーチ情報の設定
                                .SetLinkInfoObject = New NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo(NSDTable, NSDTable_IDX)
                                CType(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).BlnCls_AutoSearch = True

                                'グループ入力用リスト
                                If Cls_CustomerGroupList Is Nothing Then
                                    Cls_CustomerGroupList = New Dialog_GroupInfo
                                    AddHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                                End If
                                Cls_CustomerGroupList.GroupNoCodeTextBox = Cls_TextBox(TextBoxIndex)
                                Cls_CustomerGroupList.GroupNameLabel = Lbl_GroupNo_Help
                                Cls_CustomerGroupList.EditStyle = Dialog_GroupInfo.NSD_DGroupInfo_EditStyle.Style_Select
                                .SetDialogForm = Cls_CustomerGroupList
                                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList

                                Lbl_GroupNo_Help.ForeColor = Color.Black
                                ' The group-name label gets its own auto-size wrapper here,
                                ' separate from the one built for LabelSet after the Select; both
                                ' go into Cls_HelpLabelList.
                                AutoSizeLabel = New NSDLabel(Lbl_GroupNo_Help, 1, 2)
                                AutoSizeLabel.AutoSizeWHChange = True
                                AutoSizeLabel.AutoSizeRefresh()

                                Cls_HelpLabelList.Add(AutoSizeLabel)

                            Case NSD_PG_TextBox_Index.Index_Customer

                                .SetTextBox = Txt_Customer1

                                .SetLabel = Lbl_Customer1
                                .SetButton = Btn_Customer1_Help
                                LabelSet = Lbl_Customer1_Help

                                .AddLabelCtrl(GB_SeikyuDay, False)
                                ' The customer code's input mode and IME mode are taken from the
                                ' system table settings at these indices instead of fixed values,
                                ' so they follow whatever that entry holds.
                                .InputString = ClsPub_SystemTableWrite(3, 0).Items(0).Txt_InputString
                                .SetTextBox.ImeMode = ClsPub_SystemTableWrite(3, 0).Items(0).Txt_IMEMode
                                .InputCustomMsg = "取引先を入力します。"

                        End Select

                        '----------------------------------------------------------------------
                        '入力項目の設定
                        If .SetTextBox.ReadOnly Then
                            .SetTextBox.BackColor = ColorTranslator.FromOle(RGB(241, 241, 241))
                        Else
                            .SetTextBox.BackColor = Color.White
                        End If
                        .LostFocusColor = Color.White
                        If .SetLabel IsNot Nothing Then .SetLabel.ForeColor = Color.Black

                        If .LabelCtrlList IsNot Nothing Then
                            ' Labels registered through AddLabelCtrl (GB_SeikyuDay for all four
                            ' boxes) are turned black, along with the box's own label.
                            For j = 0 To .LabelCtrlList.Count - 1
                                .LabelCtrl(j).ForeColor = Color.Black
                            Next
                        End If


                        '項目の設定
                        .GotFocusSelectedText = True
                        .BackColorChange = True
                        .LabelColorChange = True
                        .SetToolStripStatusLabel = ToolStripStatusLabel1
                        .InputTextChangeWidth = True
                        .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                        .FontSizeRate = SngCls_FontRate

                        'フォントサイズの設定
                        .SetInputFont = New Font(.SetTextBox.Font.FontFamily, GetTextFontSize(CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), CType(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)))


                        '色の設定
                        .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                        .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                        .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                        .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

                        .LostFocusDataChange = True
                        .LostFocusSizeReturn = True

                        ' Each button gets its own clone. The shared image is disposed in the
                        ' Finally block, and a button holding that instance would then point at a
                        ' disposed image.
                        If Cls_DropDownComboButtonImage IsNot Nothing Then
                            If .SetButton IsNot Nothing Then
                                .SetButton.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, Image)
                            End If
                        End If

                        ' Only the two date boxes reach this step. Each gets its own calendar
                        ' dialog, and the dialog's Tag holds its Month_Calender control.
                        If BlnTmp_InputDataSetLink Then
                            .SetDialogForm = New Dialog_Calender
                            .SetDialogForm.Tag = DirectCast(CObj(.SetDialogForm), Dialog_Calender).Month_Calender
                        End If

                        ' Reached only for the group-number and customer boxes, and both of those
                        ' cases also set SetButton, so the Click handler below has a button to
                        ' attach to.
                        If LabelSet IsNot Nothing Then
                            LabelSet.ForeColor = Color.Black
                            AutoSizeLabel_Help = New NSDLabel(LabelSet, 1, 2)
                            AutoSizeLabel_Help.AutoSizeWHChange = True
                            AutoSizeLabel_Help.AutoSizeRefresh()
                            Cls_HelpLabelList.Add(AutoSizeLabel_Help)

                            'ヘルプボタンクリック
                            AddHandler .SetButton.Click, AddressOf Btn_HelpList_Click
                        End If

                        'イベント集約
                        AddHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus
                        AddHandler .Event_TextKeyDown, AddressOf TextKeyDown
                        AddHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus

                    End With


                Next

                '拠点最上位の項目Topを確定
                IntTmp_NowY = IntCls_FirstCtrlTop


                ' At k = 0, GB_SeikyuDay keeps its own Top, and IntTmp_NowY moves below it by its
                ' height plus one vertical space.
                For k = 0 To 6
                    CtrlTarget = Nothing

                    Select Case k
                        Case 0
                            CtrlTarget = GB_SeikyuDay
                            IntTmp_NowY = CtrlTarget.Top

                        Case 6
                            CtrlTarget = WA_01
                        Case Else
                            Exit For

                    End Select

                    '出力する項目の設定
                    With CtrlTarget
                        .Top = IntTmp_NowY
                        IntTmp_NowY = IntTmp_NowY + (.Height + IntCls_OneTextVerticalSpace)
                    End With

                Next

                '▼デザイン変更に伴う有無設定-------------------------------------------------------------------------
                GB_Pattern.Top = GB_SeikyuDay.Top + GB_SeikyuDay.Height + IntCls_OneTextVerticalSpace
                GB_OutStyle.Top = GB_Pattern.Top + GB_Pattern.Height + IntCls_OneTextVerticalSpace


                '==出力項目範囲==
                '出力方法
                With Cmb_OutStyle
                    .Items.Clear()
                    .Items.Add("画面")
                    .Items.Add("Excel")
                    ' Index 0 is screen output and 1 is Excel, by the order in which they were
                    ' added. A stored setting below -1 or above 1 makes SelectedIndex throw, and
                    ' the inner Catch then skips the rest of the layout.
                    .SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_UriagesyuukeiOutStyle
                End With

                'レイアウト
                Select Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_UriagesyuukeiOutExcel_Ornament
                    Case ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE.Style_Nothing
                        RB_Ornament01.Checked = True

                    Case ClsSystemMain.NSD_EXCEL_ORNAMENT_STYLE.Style_Print
                        RB_Ornament02.Checked = True

                End Select

                'ワークエリアの高さ設定
                WA_01.Top = GB_OutStyle.Top + GB_OutStyle.Height + IntCls_OneTextVerticalSpace

                'プログレスバーの調整
                PBar_Out.Top = WA_01.Top + 7

                P_KeyInfo.Top = PBar_Out.Top + PBar_Out.Height + IntCls_OneTextVerticalSpace

#Region "クライアントサイズの設定"
                '-----------------------------------------------------------------------------------------------
                'クライアントサイズの設定
                IntTmp_ClientHeight = P_KeyInfo.Top + P_KeyInfo.Height
                IntTmp_ClientHeight = IntTmp_ClientHeight + ToolStripStatusLabel1.Height
                IntTmp_ClientHeight = IntTmp_ClientHeight + (IntCls_OneTextVerticalSpace + IntCls_OneTextVerticalSpace)
                SizeClient = Me.ClientSize
                SizeClient.Height = IntTmp_ClientHeight
                Me.ClientSize = New System.Drawing.Size(SizeClient.Width, SizeClient.Height)
#End Region

                '----------------------------------------------------------------------------------
                '「取引先ラベル」の設定
                '----------------------------------------------------------------------------------
                With Lbl_Customer
                    .Left = 0
                    ' The label is centered vertically against the outer form Height (border and
                    ' title bar included), using integer division, and its text starts empty.
                    ' Example: a 400-pixel form and a 30-pixel label give Top 185.
                    .Top = (Me.Height - .Height) \ 2
                    .Width = Me.Width - 1
                    .Text = Nothing
                End With

                '----------------------------------------------------------------------------------
                'サブメニューTagの設定
                '----------------------------------------------------------------------------------
                '入力項目のサイズ
                TSMI_InputTxtSize_01.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
                TSMI_InputTxtSize_02.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
                TSMI_InputTxtSize_03.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
                TSMI_InputTxtSize_04.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
                TSMI_InputTxtSize_05.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
                TSMI_InputTxtSize_06.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05

                'コントロールのサイズ
                TSMI_Size_Normal.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
                TSMI_Size_Middle.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
                TSMI_Size_Large.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE


            Catch ex As Exception
                ' Any exception ends setup at the failing step and shows an error box owned by
                ' this form; the Finally below still runs.
                NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)

            End Try


        Finally
            ' This runs on both the normal and the failing path, so the template image lives only
            ' for the duration of this method; the buttons keep the clones made in the loop.
            If Cls_DropDownComboButtonImage IsNot Nothing Then
                Cls_DropDownComboButtonImage.Dispose()
                Cls_DropDownComboButtonImage = Nothing
            End If

        End Try


    End Sub
#End Region



#Region "ヘルプリスト"
    ''' <summary>
    ''' ヘルプリスト設定処理
    ''' </summary>
    ''' <param name="BlnVal_Set">設定区分(True = 生成　/ False = 解放)</param>
    ''' <remarks></remarks>
    Private Sub SetHelpList(ByVal BlnVal_Set As Boolean)

        Const BlnCon_True As Boolean = True

        Dim NSDTable As NSDSystemTable.TableNo
        Dim IdxNo As Integer

        ' The empty Catch swallows every error, so a failure partway through building leaves the
        ' array partly filled and gives no message.
        Try


            ' False releases the lists. For each list still held, the result handler is removed
            ' before Dispose so the disposed list stays unwired from this form; then the slot, and
            ' finally the whole array, are set to Nothing. Calling with False when nothing is held
            ' does nothing.
            If BlnVal_Set <> BlnCon_True Then
                If Cls_HelpList Is Nothing = False Then
                    For IdxNo = 0 To Cls_HelpList.Length - 1
                        If Cls_HelpList(IdxNo) Is Nothing = False Then
                            RemoveHandler Cls_HelpList(IdxNo).Event_HelpListResult, AddressOf HelpListResultEvent
                            Cls_HelpList(IdxNo).Dispose()
                            Cls_HelpList(IdxNo) = Nothing
                        End If
                    Next
                    Cls_HelpList = Nothing
                End If
            Else
                If BlnVal_Set = BlnCon_True Then
                    ' The upper bound is the highest table number, giving one slot for each table
                    ' number from 0 to MaxIndex, so a list is found by its table number.
                    ReDim Cls_HelpList(NSDSystemTable.TableNo.MaxIndex)
                    For NSDTable = NSDSystemTable.TableNo.Tbl_ServerKanri To NSDSystemTable.TableNo.MaxIndex
                        ' Only the customer common info table gets a help list. The server and
                        ' client management tables, and every other table, leave their slots
                        ' Nothing, so code that reads Cls_HelpList has to check for Nothing.
                        Select Case NSDTable
                            Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri
                            Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                ' 取引先選択用（取引先共通情報テーブル）ヘルプリストの生成
                                Cls_HelpList(NSDTable) = New SFrm_HelpList
                                With Cls_HelpList(NSDTable)
                                    ' The title is the table's name with "台帳" removed and "一覧"
                                    ' appended.
                                    .Title = ClsPub_DataFile.UseTableName(NSDTable).ToString.Replace("台帳", "") & "一覧"
                                    .FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(NSDTable).Name)
                                    .SearchInfoNo = 0
                                    .MultiSelect = False
                                    .UseKind = False

                                    'フォントサイズの設定
                                    .FontSizeRate = SngCls_FontRate

                                    Select Case NSDTable
                                        Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo

                                            ' 呼び出し元：取引先選択
                                            .CallSourceMainTableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                                    End Select


                                    'ヘルプリスト結果発生イベント関連付け
                                    AddHandler .Event_HelpListResult, AddressOf HelpListResultEvent

                                End With

                            Case Else
                        End Select
                    Next
                End If
            End If


        Catch ex As Exception


        End Try


    End Sub


    ''' <summary>
    ''' ヘルプリスト結果処理
    ''' </summary>
    ''' <remarks>取引先がヘルプリスト選択された場合</remarks>
    Private Sub HelpListResultEvent(ByVal sender As Object, ByVal e As SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE)

        Dim HelpListObject As SFrm_HelpList

        ' On OK, the record number of the first search key is passed to SetCustomerTextBox; on
        ' Cancel nothing further happens. In both cases the list's Caller is cleared afterward,
        ' unless a cast or read fails first, in which case the empty Catch skips that reset too.
        Try
            Select Case e
                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_OK
                    ' ヘルプリスト処理が行われOKの場合。

                    HelpListObject = CType(sender, SFrm_HelpList)

                    ' セルにデータ表示。
                    Call SetCustomerTextBox(HelpListObject.SearchKeyList(0).Int64_RecodeNo)

                    HelpListObject = Nothing


                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_Cancel

            End Select

            'CallerはNothingにする。
            CType(sender, SFrm_HelpList).Caller = Nothing

        Catch ex As Exception

        End Try

    End Sub

    'グループマスターから
    Private Sub Event_CustomerGroupListResult(ByVal sender As Object, ByVal e As Integer)
        Dim GroupForm As Dialog_GroupInfo

        Try
            ' The sender is the dialog created in SetControl, whose GroupNoCodeTextBox and
            ' GroupNameLabel were set there to the group-number wrapper and Lbl_GroupNo_Help.
            GroupForm = CType(sender, Dialog_GroupInfo)

            ' The selected group number is written into the box as text.
            GroupForm.GroupNoCodeTextBox.SetTextBox.Text = GroupForm.SelectGroupNo
            ' Group number 0 means no group, so the label shows "グループ指定なし"; any other number shows
            ' the group's name.
            If GroupForm.SelectGroupNo = 0 Then GroupForm.GroupNameLabel.Text = "グループ指定なし" Else GroupForm.GroupNameLabel.Text = GroupForm.SelectGroupName

            GroupForm = Nothing

        Catch ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Sets one control's text color to black; any exception, such as one from a Nothing control,
    ''' is swallowed so the caller carries on.
    ''' </summary>
    Private Sub InitCtrol_SetForeColorBlack(ByRef CtrlRef_Control As Control)

        Try
            CtrlRef_Control.ForeColor = Color.Black

        Catch ex As Exception

        End Try

    End Sub

#Region "コンボボックストラブル対応"
    '【集計区分】コンボボックス、GOTフォーカス時
    Private Sub Cmb_CustomerTotalStyle_GotFocus(sender As Object, e As System.EventArgs) Handles Cmb_CustomerTotalStyle.GotFocus
        ' While the combo has focus, the help-list key's entry in Cls_KeyInfo is set to True, and
        ' the label, group box text and border, and combo back color take the focus colors. Update
        ' repaints the group box immediately.
        Try
            'ヘルプリストの取得
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = True

            Lbl_CustomerTotalStyle.ForeColor = Cls_GotFocus_LabelColor

            GB_SeikyuDay.ForeColor = Cls_GotFocus_LabelColor
            GB_SeikyuDay.BorderColor = Cls_GotFocus_LabelColor
            GB_SeikyuDay.Update()

            'コンボボックスの色
            DirectCast(sender, ComboBox).BackColor = Cls_ComboboxGotFocusColor

            'ステータスバーのヘルプを書き換え
            ToolStripStatusLabel1.Text = "集計区分を選択してください。"

        Catch ex As Exception

        End Try
    End Sub
    '【集計区分】コンボボックス、Keyダウン時
    Private Sub Cmb_CustomerTotalStyle_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Cmb_CustomerTotalStyle.KeyDown
        Try
            ' Enter moves to Cmb_Pattern and Shift+Enter goes back to the customer box. Select
            ' Case takes the first matching Case, so a help-list key configured as Enter would be
            ' handled as Enter, and one configured as F4 would open the dropdown instead of being
            ' suppressed.
            Select Case e.KeyCode
                Case Keys.Enter
                    If e.Shift = True Then

                        Cls_TextBox(NSD_PG_TextBox_Index.Index_Customer).SetTextBox.Focus()

                    Else

                        Cmb_Pattern.Focus()

                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                    DirectCast(sender, ComboBox).DroppedDown = True

                Case Keys.F4
                    e.SuppressKeyPress = True

            End Select

        Catch ex As Exception

        End Try
    End Sub
    '【集計区分】コンボボックス、LostFocus時
    Private Sub Cmb_CustomerTotalStyle_LostFocus(sender As Object, e As System.EventArgs) Handles Cmb_CustomerTotalStyle.LostFocus
        Try
            ' Undoes the GotFocus coloring: the label and group box text get the lost-focus color,
            ' the border turns white and the combo gets its lost-focus back color.
            Lbl_CustomerTotalStyle.ForeColor = Cls_LostFocus_LabelColor

            GB_SeikyuDay.ForeColor = Cls_LostFocus_LabelColor
            GB_SeikyuDay.BorderColor = Color.White
            GB_SeikyuDay.Update()

            'コンボボックスの色
            DirectCast(sender, ComboBox).BackColor = Cls_ComboboxLostFocusColor

        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
