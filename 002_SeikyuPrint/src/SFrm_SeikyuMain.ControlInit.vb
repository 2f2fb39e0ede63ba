' Sets up the invoice print form's input controls and the list dialogs behind them, and handles
' their results and focus events. SetControl wraps the radio buttons and text boxes in
' NSDRadioButton and NSDTextBox helpers held in the Cls_RadioButton and Cls_TextBox arrays. It
' gives each wrapper its status-bar message, colors and dialog, attaches focus and key handlers,
' then stacks the group boxes and sizes the form to fit. SetHelpList builds or releases the
' Cls_HelpList array of help-list forms indexed by table number. The OK result of those forms,
' like the customer-group dialog's result, comes back through handlers that fill the related text
' box or label.
Option Explicit On

Imports SyneLin

Partial Public Class SFrm_SeikyuMain
    Inherits System.Windows.Forms.Form

#Region "初期画面表示"
    ''' <summary>
    ''' 画面コントロールの編集（Ｇｏｔ／Ｌｏｓｔフォーカス、データセット指定）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControl()
        ' The outer Try has only a Finally, so the shared dropdown button image is released
        ' whether setup finishes or the inner Catch reports an error.
        Try
            Dim SizeWork As Size
            Dim IntWork_CtrlTop As Integer          '画面編集開始位置を取得
            Dim IntWork_Index As Integer            '配列用ワーク
            Dim IntWork_Height As Integer           '画面の高さを取得
            Dim IntWork_IfIndex As Integer          'IF用インデックス
            Dim enmWork_TableNo As NSDSystemTable.TableNo        'マスターテーブル№用
            Dim IntWork_Index_Table As Integer = 0  '初期テーブルインデックス
            Dim enmWork_TableStyle As NSDDataFile.NSD_DATA_TABLE_STYLE

            ' An exception anywhere below skips the rest of the setup and layout and is shown in a
            ' message. The Finally block still releases the dropdown button image.
            Try

                '*********************************************************
                '新規編集処理
                '*********************************************************

                'テーブルスタイルの未設定化
                enmWork_TableStyle = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_UNKNOWN

                'コントロールの文字色を黒にする
                InitCtrol_SetForeColorBlack(GB_SeikyuDay)
                ' Each group box's fore color is reset one by one; GB_PrintCheck is not in this
                ' list.
                InitCtrol_SetForeColorBlack(GB_Customer)
                InitCtrol_SetForeColorBlack(GB_PrintDay)
                InitCtrol_SetForeColorBlack(GB_PrintStyle)
                InitCtrol_SetForeColorBlack(GB_SeikyuZero)

                'コントロールの色付け処理
                If (Cls_HelpLabelList Is Nothing) Then
                    ' The list is created only once and is not cleared here, so later calls append
                    ' further help-label wrappers to the same list.
                    Cls_HelpLabelList = New ArrayList
                End If

                'コントロール配列の設定（インスタンス生成）
                If Cls_RadioButton Is Nothing Then
                    ' ReDim with upper bound 6 gives seven slots, indexes 0 to 6, one for each
                    ' Case below; an existing array keeps its size and its wrappers.
                    ReDim Cls_RadioButton(6)
                End If

                For IntWork_Index = 0 To Cls_RadioButton.Length - 1
                    If Cls_RadioButton(IntWork_Index) Is Nothing Then
                        ' An existing wrapper is reused and only has its properties set again.
                        Cls_RadioButton(IntWork_Index) = New NSDRadioButton
                    End If
                    ' Indexes 0 to 2 are the three issue-type options, 3 and 4 the reissue
                    ' condition options, and 5 and 6 the zero-amount invoice options; each names
                    ' its group box as the label that changes color on focus.
                    Select Case IntWork_Index
                        Case 0
                            With Cls_RadioButton(IntWork_Index)
                                .SetRadioButton = RB_PrintStyle01
                                .CustomMsg = "発行区分は「新規発行」を指定しています。"
                                .AddLabelCtrl(GB_PrintStyle)
                            End With
                        Case 1
                            With Cls_RadioButton(IntWork_Index)
                                .SetRadioButton = RB_PrintStyle02
                                .CustomMsg = "発行区分は「再発行」を指定しています。"
                                .AddLabelCtrl(GB_PrintStyle)
                            End With
                        Case 2
                            With Cls_RadioButton(IntWork_Index)
                                .SetRadioButton = RB_PrintStyle03
                                .CustomMsg = "発行区分は「全て発行」を指定しています。"
                                .AddLabelCtrl(GB_PrintStyle)
                            End With
                        Case 3
                            With Cls_RadioButton(IntWork_Index)
                                .SetRadioButton = RB_Check1
                                .CustomMsg = "再発行の場合は「債権内容に変更がある場合のみ発行する」を指定しています。"
                                .AddLabelCtrl(GB_PrintCheck)
                            End With
                        Case 4
                            With Cls_RadioButton(IntWork_Index)
                                .SetRadioButton = RB_Check2
                                .CustomMsg = "再発行の場合は「全て発行する」を指定しています。"
                                .AddLabelCtrl(GB_PrintCheck)
                            End With
                        Case 5
                            With Cls_RadioButton(IntWork_Index)
                                .SetRadioButton = RB_SeikyuZero01
                                .CustomMsg = "「請求額0円の請求書は印刷しない」を指定しています。"
                                .AddLabelCtrl(GB_SeikyuZero)
                            End With
                        Case 6
                            With Cls_RadioButton(IntWork_Index)
                                .SetRadioButton = RB_SeikyuZero02
                                .CustomMsg = "「請求額0円の請求書も印刷する」を指定しています。"
                                .AddLabelCtrl(GB_SeikyuZero)
                            End With
                    End Select
                    ' Settings shared by all seven wrappers: focus colors come from the client
                    ' color settings in ClsPub_PgInfo, and the status strip label receives the
                    ' custom message.
                    With Cls_RadioButton(IntWork_Index)
                        .PaintBorder = True
                        .BackColorChange = True
                        .LabelColorChange = True
                        .SetToolStripStatusLabel = ToolStripStatusLabel1
                        .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                        .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                        .RadioButtonForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
                        .BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                    End With
                Next

                ' The button image is loaded only when it is not already held; the Finally block
                ' disposes it and sets it to Nothing, so each call of SetControl loads it anew.
                If (Cls_DropDownComboButtonImage Is Nothing) Then
                    With New NSDClass.NSD_ControlInfo

                        Cls_DropDownComboButtonImage = .GetDropDownComboButtonImage()

                    End With
                End If

                'コントロール配列の設定（インスタンス生成）
                If Cls_TextBox Is Nothing Then
                    ' Seven text-box slots, one for each Case of the Select below.
                    ReDim Cls_TextBox(6)
                End If

                'マスターテーブル№の記憶用ワークを初期化
                enmWork_TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                'マスターテーブルインデックスワークを初期化
                IntWork_Index_Table = 0

                'テキストボックスコントロールの編集
                For IntWork_IfIndex = 0 To Cls_TextBox.Length - 1
                    ' As with the radio buttons, an existing wrapper is kept and reconfigured.
                    If Cls_TextBox(IntWork_IfIndex) Is Nothing Then
                        Cls_TextBox(IntWork_IfIndex) = New NSDTextBox
                    End If
                    ' Both are reset for each text box: GotFoucsCursor is set only for the boxes
                    ' with a help-list name label, and IfDateGroup only for the date boxes.
                    Dim GotFoucsCursor As Label = Nothing
                    Dim IfDateGroup As Boolean = False
                    With Cls_TextBox(IntWork_IfIndex)
                        'ヘルプキーの設定（ヘルプ不必要）
                        .HelpOnKey = Keys.None
                        ' Each Case binds one text box with its caption label and, if it has one,
                        ' its help button, and sets its allowed input kind, IME mode and
                        ' status-bar message. The closing-day box takes digits with the IME off.
                        Select Case IntWork_IfIndex
                            Case NSD_PG_TextBox_Index.Index_SeikyuSime
                                .SetTextBox = Txt_SeikyuDay_Sime
                                .SetLabel = Lbl_SeikyuDay_Sime
                                .AddLabelCtrl(GB_SeikyuDay, False)
                                .InputString = NSDTextBox.INPUT_STRING.Number
                                .SetTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
                                .InputCustomMsg = "請求〆日(1～31)を入力します。"
                            Case NSD_PG_TextBox_Index.Index_SeikyuDay
                                .SetTextBox = Txt_SeikyuDay
                                .SetLabel = Lbl_SeikyuDay
                                .SetButton = Btn_SeikyuDay_Help
                                .AddLabelCtrl(GB_SeikyuDay, False)
                                .InputString = NSDTextBox.INPUT_STRING.DateNo
                                .SetTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
                                .InputCustomMsg = "請求日を入力します。"
                                IfDateGroup = True
                            ' The two customer-range boxes take their input kind and IME mode from
                            ' the first item of ClsPub_SystemTableWrite(3, 0), so they follow that
                            ' table's settings instead of a fixed value.
                            Case NSD_PG_TextBox_Index.Index_Customer1
                                .SetTextBox = Txt_Customer1
                                .SetLabel = Lbl_Customer1
                                .SetButton = Btn_Customer1_Help
                                GotFoucsCursor = Lbl_Customer1_Help
                                .AddLabelCtrl(GB_Customer, False)
                                .InputString = ClsPub_SystemTableWrite(3, 0).Items(0).Txt_InputString
                                .SetTextBox.ImeMode = ClsPub_SystemTableWrite(3, 0).Items(0).Txt_IMEMode
                                .InputCustomMsg = "開始取引先を入力します。"
                            Case NSD_PG_TextBox_Index.Index_Customer2
                                .SetTextBox = Txt_Customer2
                                .SetLabel = Lbl_Customer2
                                .SetButton = Btn_Customer2_Help
                                GotFoucsCursor = Lbl_Customer2_Help
                                .AddLabelCtrl(GB_Customer, False)
                                .InputString = ClsPub_SystemTableWrite(3, 0).Items(0).Txt_InputString
                                .SetTextBox.ImeMode = ClsPub_SystemTableWrite(3, 0).Items(0).Txt_IMEMode
                                .InputCustomMsg = "終了取引先を入力します。"
                            Case NSD_PG_TextBox_Index.Index_CustomerGroup
                                .SetTextBox = Txt_GroupNo
                                .SetLabel = Lbl_GroupNo
                                .SetButton = Btn_GroupNo_Help
                                GotFoucsCursor = Lbl_GroupNo_Help
                                .AddLabelCtrl(GB_Customer, False)
                                .InputString = NSDTextBox.INPUT_STRING.Number
                                .SetTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
                                .InputCustomMsg = "取引先グループを入力します。"

                                ' The group box links to the customer-group master table. The
                                ' index returned for that table goes into the link-info object
                                ' with the table number.
                                enmWork_TableNo = NSDSystemTable.TableNo.Tbl_CustomerGroup
                                IntWork_Index_Table = Mdl_Common.ClsPub_SystemTableWrite.GetTableNoIndex(enmWork_TableNo, -1)
                                .SetLinkInfoObject = New NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo(enmWork_TableNo, IntWork_Index_Table)
                                '自動検索（予約項目）にTrueを入れることで、IFを回す際に確実に検索を行う（印刷中の場合を除く）
                                CType(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).BlnCls_AutoSearch = True

                                ' The group dialog is created and its result handler attached only
                                ' once. Its text box, name label and edit style below are set
                                ' again on each call.
                                If Cls_CustomerGroupList Is Nothing Then
                                    Cls_CustomerGroupList = New Dialog_GroupInfo()
                                    AddHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                                End If

                                Cls_CustomerGroupList.GroupNoCodeTextBox = Cls_TextBox(IntWork_IfIndex)
                                Cls_CustomerGroupList.GroupNameLabel = Lbl_GroupNo_Help
                                '開始
                                Cls_CustomerGroupList.EditStyle = Dialog_GroupInfo.NSD_DGroupInfo_EditStyle.Style_Select

                                '******************
                                .SetDialogForm = Cls_CustomerGroupList
                                '******************
                                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList

                            ' The print closing date and issue date boxes are date inputs like the
                            ' billing date. Setting IfDateGroup gives them a calendar dialog
                            ' further down.
                            Case NSD_PG_TextBox_Index.Index_PrintSimeDay
                                .SetTextBox = Txt_PrintSimeDay
                                .SetLabel = Lbl_PrintSimeDay
                                .SetButton = Btn_PrintSimeDay_Help
                                .AddLabelCtrl(GB_PrintDay, False)
                                .InputString = NSDTextBox.INPUT_STRING.DateNo
                                .SetTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
                                .InputCustomMsg = "印刷時の締日を入力します。"
                                IfDateGroup = True
                            Case NSD_PG_TextBox_Index.Index_PrintOutDay
                                .SetTextBox = Txt_PrintOutDay
                                .SetLabel = Lbl_PrintOutDay
                                .SetButton = Btn_PrintOutDay_Help
                                .AddLabelCtrl(GB_PrintDay, False)
                                .InputString = NSDTextBox.INPUT_STRING.DateNo
                                .SetTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
                                .InputCustomMsg = "印刷時の発行日を入力します。"
                                IfDateGroup = True
                        End Select

                        '------------------------------------------------------
                        'コントロールのリードオンリー属性に即背景色を変更する必要あり
                        '------------------------------------------------------
                        If .SetTextBox.ReadOnly Then
                            ' RGB packs the three components into an OLE color value, which
                            ' FromOle turns into a very light gray for read-only boxes; editable
                            ' boxes get white.
                            .SetTextBox.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(241, 241, 241)) '(極薄い)グレーに設定（指示色）
                        Else
                            .SetTextBox.BackColor = System.Drawing.Color.White
                        End If
                        .LostFocusColor = System.Drawing.Color.White
                        'ラベルコントロールの色付け
                        If Not (.SetLabel Is Nothing) Then
                            ' The label and group-box captions are forced to black here, apart
                            ' from the focus colors set below.
                            .SetLabel.ForeColor = Color.Black
                        End If
                        If Not (.LabelCtrlList Is Nothing) Then
                            For IntWork_Index = 0 To .LabelCtrlList.Count - 1
                                .LabelCtrl(IntWork_Index).ForeColor = Color.Black
                            Next
                        End If

                        ' Common behaviour for every box: select text on focus, color change for
                        ' box and labels, the status strip target, input size and font scaling
                        ' from the client display settings and SngCls_FontRate.
                        .GotFocusSelectedText = True
                        .BackColorChange = True
                        .LabelColorChange = True
                        .SetToolStripStatusLabel = ToolStripStatusLabel1
                        .InputTextChangeWidth = True
                        .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                        .FontSizeRate = SngCls_FontRate
                        '入力Textboxのフォント自動設定
                        .SetInputFont = New System.Drawing.Font(.SetTextBox.Font.FontFamily, GetTextFontSize(-1, -1))
                        ' Focus colors are taken from the same client color settings as the radio
                        ' buttons, so both kinds of control highlight alike.
                        .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                        .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                        .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                        .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

                        ' Lost-focus data change and size return are switched on for every box.
                        .LostFocusDataChange = True
                        .LostFocusSizeReturn = True

                        '３．１．９　Iオリジナルイメージ設定
                        If Not (Cls_DropDownComboButtonImage Is Nothing) Then
                            If Not (.SetButton Is Nothing) Then
                                ' Each button gets its own clone of the image, so the clones are
                                ' still valid after the Finally block disposes the shared
                                ' original.
                                .SetButton.BackgroundImage = DirectCast(Cls_DropDownComboButtonImage.Clone, System.Drawing.Image)
                            End If
                        End If

                        '請求日、請求〆日対応 ～ 伝票日付、印刷日付にダイアログを使用可能とした
                        If IfDateGroup Then
                            '取引先日付グループの場合
                            .SetDialogForm = New Dialog_Calender
                            ' A new calendar dialog is created for each date box, and its Tag
                            ' holds that dialog's Month_Calender control.
                            .SetDialogForm.Tag = DirectCast(.SetDialogForm, Dialog_Calender).Month_Calender
                        End If

                        ' Only the customer and group boxes reach this branch. Their help-name
                        ' label is wrapped in an NSDLabel that sizes itself, is kept in
                        ' Cls_HelpLabelList, and their help button is wired to Btn_HelpList_Click.
                        If Not (GotFoucsCursor Is Nothing) Then
                            '色付け
                            GotFoucsCursor.ForeColor = Color.Black
                            Dim W_HelpLabel As New NSDLabel(GotFoucsCursor, 1, 2)
                            W_HelpLabel.AutoSizeWHChange = True
                            W_HelpLabel.AutoSizeRefresh()
                            Cls_HelpLabelList.Add(W_HelpLabel)
                            AddHandler .SetButton.Click, AddressOf Btn_HelpList_Click
                        End If
                        ' Every text box, whatever its kind, reports focus, key and lost-focus
                        ' events to the handlers of this form.
                        AddHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus
                        AddHandler .Event_TextKeyDown, AddressOf TextKeyDown
                        AddHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus


                    End With
                Next

                '--------------------
                'フォント比による桁設定
                '--------------------
                Using DayWork_Image As New Bitmap(100, 100)
                    ' Measures the sample date text in a clone of the first text box's font, with
                    ' SngCls_DayWidth and SngCls_DayHeight as the size arguments. The 100×100
                    ' bitmap serves only as a drawing surface and is disposed by Using.
                    Mdl_SystemMain.ClsPub_NSDPBPS.SetFont(DirectCast(Cls_TextBox(0).SetTextBox.Font.Clone, System.Drawing.Font))
                    Mdl_SystemMain.ClsPub_NSDPBPS.GetPrintDrawTextSize("9999/99/99", SngCls_DayWidth, SngCls_DayHeight, System.Drawing.Text.TextRenderingHint.ClearTypeGridFit, DayWork_Image)
                End Using

                '------------------
                'グループボックスの座標設定（コントロールの上端から）
                '------------------
                IntWork_CtrlTop = IntCls_FirstCtrlTop
                ' Stacks the seven controls top to bottom with IntCls_OneTextVerticalSpace between
                ' them. Case 0 restarts from GB_SeikyuDay's own Top, replacing
                ' IntCls_FirstCtrlTop. For example, with Top 10, Height 50 and spacing 5, the
                ' second box is placed at 65.
                For IntWork_Index = 0 To 7 - 1
                    ' Case Else cannot be reached because the loop ends at 6, so W_GroupBox is
                    ' always set before the With block.
                    Dim W_GroupBox As Control = Nothing
                    Select Case IntWork_Index
                        Case 0
                            W_GroupBox = GB_SeikyuDay
                            IntWork_CtrlTop = W_GroupBox.Top
                        Case 1
                            W_GroupBox = GB_Customer
                        Case 2
                            W_GroupBox = GB_PrintDay
                        Case 3
                            W_GroupBox = GB_PrintStyle
                        Case 4
                            W_GroupBox = GB_PrintCheck
                        Case 5
                            W_GroupBox = GB_SeikyuZero
                        Case 6
                            W_GroupBox = WA_01
                        Case Else
                            Exit For
                    End Select
                    With W_GroupBox
                        .Top = IntWork_CtrlTop
                        IntWork_CtrlTop = IntWork_CtrlTop + (.Height + IntCls_OneTextVerticalSpace)
                    End With
                Next

                'PBar_Outの座標設定
                PBar_Out.Top = WA_01.Top + 7

                'ツールバーの座標設定
                P_KeyInfo.Top = PBar_Out.Top + PBar_Out.Height + IntCls_OneTextVerticalSpace
                ' The form height is summed from the bottom of P_KeyInfo, plus the status label
                ' height and twice the vertical spacing. For example, 400 + 22 + 5 + 5 gives a
                ' client height of 432.
                IntWork_Height = P_KeyInfo.Top + P_KeyInfo.Height

                'ステータスの高さを設定
                IntWork_Height = IntWork_Height + ToolStripStatusLabel1.Height

                'クライアントサイズの高さを設定（ボタンの大きさを足す）
                IntWork_Height = IntWork_Height + (IntCls_OneTextVerticalSpace + IntCls_OneTextVerticalSpace)

                'クライアントサイズの設定
                SizeWork = Me.ClientSize
                ' Only the height changes; the client width stays as designed.
                SizeWork.Height = IntWork_Height
                Me.ClientSize = New Size(SizeWork.Width, SizeWork.Height)

                'ファンクション領域の移動
                With Lbl_Customer
                    .Left = 0
                    ' Integer division centers the label vertically in the outer form height: with
                    ' Me.Height 300 and a label 20 high, Top is (300 - 20) \ 2 = 140.
                    .Top = (Me.Height - .Height) \ 2
                    .Width = Me.Width - 1
                    .Text = Nothing
                End With

                'キーファンクション用タグの編集
                'テキストボックス入力文字サイズ
                TSMI_InputTxtSize_01.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
                ' Each input-size menu item carries its NSDTextBox size value in Tag, from
                ' SIZE_NORMAL to SIZE_05.
                TSMI_InputTxtSize_02.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
                TSMI_InputTxtSize_03.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
                TSMI_InputTxtSize_04.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
                TSMI_InputTxtSize_05.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
                TSMI_InputTxtSize_06.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05

                ' The three display-size menu items likewise carry their control state value in
                ' Tag.
                TSMI_Size_Normal.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
                TSMI_Size_Middle.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
                TSMI_Size_Large.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE

            Catch ex As Exception
                ' Any failure in the setup above ends the remaining steps and is shown as an error
                ' box owned by this form.
                Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            End Try
        Finally
            ' Releases the shared image that was only needed for cloning into the buttons.
            If Not (Cls_DropDownComboButtonImage Is Nothing) Then
                Cls_DropDownComboButtonImage.Dispose()
                Cls_DropDownComboButtonImage = Nothing
            End If
        End Try

    End Sub

#End Region

#Region "ヘルプ一覧クラスの処理（宣言 → イベント）"

    ''' <summary>
    ''' ヘルプ格納配列をインスタンス化＆解放
    ''' </summary>
    ''' <param name="BlnVal_Set">IN:真：配列生成、偽：配列解放</param>
    ''' <remarks></remarks>
    Private Sub SetHelpList(ByVal BlnVal_Set As Boolean)
        Dim ConBoolYes As Boolean = True

        ' Errors in either path are caught and ignored, so a failure part way leaves the array
        ' only partly built or released.
        Try

            '*********************************************************
            'Local数値定義
            '*********************************************************
            Dim IntWork_Index As Integer
            '===================================
            '一覧定義
            '===================================
            Dim enmWork_TableNo As NSDSystemTable.TableNo

            ' Release path: each created help list has its result handler removed before it is
            ' disposed, then the array itself is cleared.
            If (BlnVal_Set = False) Then
                '配列のクリア
                If Not (Cls_HelpList Is Nothing) Then
                    For IntWork_Index = 0 To Cls_HelpList.Length - 1
                        If Not (Cls_HelpList(IntWork_Index) Is Nothing) Then
                            RemoveHandler Cls_HelpList(IntWork_Index).Event_HelpListResult, AddressOf HelpListResultEvent
                            Cls_HelpList(IntWork_Index).Dispose()
                            Cls_HelpList(IntWork_Index) = Nothing
                        End If
                    Next
                    Cls_HelpList = Nothing
                End If
                ' Returns early so the release path never reaches the build code.
                Exit Sub
            End If

            If BlnVal_Set = ConBoolYes Then

                ' The array is sized so every table number from 0 to MaxIndex can be used directly
                ' as an index; slots for tables without a help list stay Nothing.
                ReDim Cls_HelpList(NSDSystemTable.TableNo.MaxIndex)

                'マスターテーブル№の記憶用ワークを初期化
                enmWork_TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri
                ' Walks every table number from Tbl_ServerKanri upward. The Select leaves the
                ' server and client tables without a list and creates one only for
                ' Tbl_CustomerCommonInfo.
                Do
                    Select Case enmWork_TableNo
                        Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri
                            'サーバー管理、クライアント管理台帳はヘルプ不必要
                        Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo

                            Cls_HelpList(enmWork_TableNo) = New SFrm_HelpList

                            With Cls_HelpList(enmWork_TableNo)

                                ' The title is the table's name with "台帳" removed and "一覧"
                                ' appended.
                                .Title = Mdl_Common.ClsPub_DataFile.UseTableName(enmWork_TableNo).ToString().Replace("台帳", "") & "一覧"

                                .FileInfo = Mdl_Common.ClsPub_DataFile.GetFileInfo(Mdl_Common.ClsPub_DataFile.UseTableName(enmWork_TableNo).Name)
                                ' Single selection from the first search setting, with kinds
                                ' hidden and fonts scaled by the form's font rate.
                                .SearchInfoNo = 0
                                .MultiSelect = False
                                .UseKind = False
                                '------------------------------------------
                                'フォント比設定
                                '------------------------------------------
                                .FontSizeRate = SngCls_FontRate

                                Select Case enmWork_TableNo
                                    Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                        ' The customer common-info list is told that it is called
                                        ' from the sales slip table.
                                        .CallSourceMainTableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
                                End Select

                                ' The result handler attached here is the one the release path
                                ' removes.
                                AddHandler .Event_HelpListResult, AddressOf HelpListResultEvent
                            End With
                    End Select
                    ' Steps the enum by converting to Integer and back; the loop ends once the
                    ' value passes MaxIndex.
                    enmWork_TableNo = CType(CInt(enmWork_TableNo) + 1, NSDSystemTable.TableNo)
                Loop Until (CInt(enmWork_TableNo) > NSDSystemTable.TableNo.MaxIndex)

            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ヘルプ一覧からの戻り値受信
    ''' </summary>
    ''' <param name="sender">呼び出し元クラス</param>
    ''' <param name="e">ＯＫ，キャンセルフラグ</param>
    ''' <remarks></remarks>
    Private Sub HelpListResultEvent(ByVal sender As Object, ByVal e As SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE)
        ' Only OK uses the result: the record number of the first selected key is passed to
        ' SetCustomerTextBox. Cancel changes nothing.
        Try
            Select Case e
                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_OK
                    With DirectCast(sender, SFrm_HelpList)
                        Me.SetCustomerTextBox(.SearchKeyList(0).Int64_RecodeNo)
                    End With
                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_Cancel
            End Select
            '--------------------------------------------------------------
            'ダイアログクラスの場合は、呼びだしもとへの参照を切る
            '--------------------------------------------------------------
            DirectCast(sender, SFrm_HelpList).Caller = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Receives the group dialog's selection. It writes the group number into the group text box
    ''' and the group name, or "グループ指定なし" for group 0, into the label bound to the dialog in
    ''' SetControl.
    ''' </summary>
    Private Sub Event_CustomerGroupListResult(sender As Object, e As Integer)
        Try
            With DirectCast(sender, Dialog_GroupInfo)
                '------------------------------------
                '取引先グループ選択イベントへのカスタマイズ
                '------------------------------------
                .GroupNoCodeTextBox.SetTextBox.Text = CStr(.SelectGroupNo)
                If .SelectGroupNo = 0 Then
                    .GroupNameLabel.Text = "グループ指定なし"
                Else
                    .GroupNameLabel.Text = .SelectGroupName()
                End If

            End With
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "コントロールの初期化処理"

    ''' <summary>
    ''' コントロールの文字色を黒にする
    ''' </summary>
    ''' <remarks>グループボックス単位の駄花初期文字色が赤いのでその処理</remarks>
    Private Sub InitCtrol_SetForeColorBlack(ByRef CtrlRef_Control As Control)
        ' ByRef has no effect on the result here, since only a property of the control is set; any
        ' error is ignored.
        Try
            CtrlRef_Control.ForeColor = Color.Black
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "テキストボックスのイベント処理"
    ''' <summary>
    ''' TextBoxゴットフォーカス時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元 テキストボックスコントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Turns the help-list function key on only when the focused box has a help button that is
        ' enabled. Boxes without a button, or with a disabled one, switch it off.
        Try
            Dim W_HelpKeyOn As Boolean = False

            With DirectCast(sender, NSDTextBox)
                If Not (.SetButton Is Nothing) Then
                    If .SetButton.Enabled Then
                        W_HelpKeyOn = True
                    End If
                End If
            End With

            ' The flag is stored at the help-list key index taken from the system key settings.
            Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = W_HelpKeyOn

            '枠色策定
            TextBox_BorderColor(DirectCast(sender, NSDTextBox), True)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' TextBoxロストフォーカス時の処理
    ''' </summary>
    ''' <param name="sender">イベント発生元 テキストボックスコントロール</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' All lost-focus work is done in TextBox_LostFocus_Sub, and any exception it raises is
        ' ignored here.
        Try
            TextBox_LostFocus_Sub(sender)
        Catch ex As Exception
        End Try
    End Sub

#End Region


End Class
