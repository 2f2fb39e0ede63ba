' Sets up the sales-entry form's controls once at startup and provides helpers that fill each
' voucher kind's NSD_DenpyouKindCtrlInfo. Init_Control runs the sequence: shared setup in
' Init_StdControl, then combo box registration, then one initializer per voucher kind found in
' Cmb_DenpyouKind. After that it captures and applies the display-size state, resets text box
' fonts, and releases the shared drop-down image in Init_End_StdControl. The lower helpers build a
' kind's move entries, per-control data objects, detail-row index arrays and correction-quantity
' pairs. Every method wraps its work in Try with an empty Catch, so an exception silently skips
' the rest of that method only.
Imports SyneLin
Imports CYRIBEXClass
Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEX_PG_CtrlInfo

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "コントロール関連処理"
    '********************************************************
    'Module Name    : コントロール関連処理
    'Process Name   : Init_Control
    'Function       : 画面のコントロール設定処理
    '                 (起動時のみ使用)
    'Bikou         　: 
    '********************************************************
    Private Sub Init_Control()
        ' Order matters here. Init_StdControl fills Cmb_PrintPattern before InitControl_ComboBox
        ' attaches the common SelectedIndexChanged handler, so the initial selection does not
        ' reach Cmb_SelectedIndexChanged. The drop-down image fetched in Init_StdControl stays
        ' available until Init_End_StdControl disposes it near the end. An exception at any step
        ' skips every later step, including the image release.
        Try
            '★コントロール初期化処理実行
            Init_StdControl()

            '★コントロールの初期化処理及び
            '　コントロールの共通設定内容を設定
            SetControl(True)

            '請求連番のラベルは黒色にする
            InitCtrol_SetForeColorBlack(Lbl_Pattern)

            '◆印刷パターンコンボボックス
            InitControl_ComboBox(Cmb_PrintPattern, GB_Denpyou)
            '◆伝票種別コンボボックス
            InitControl_ComboBox(Cmb_DenpyouKind, GB_Denpyou)

            '伝票種別
            With Cmb_DenpyouKind
                Dim DI As Integer
                Dim DKCTag As NSD_DenpyouKindCtrlInfo

                '単項目コントロールセット（自社情報は除く）
                For DI = 0 To .Items.Count - 1
                    DKCTag = Nothing
                    DKCTag = CType(.Items(DI), NSD_DenpyouKindCtrlInfo)

                    '伝票種別毎にコントロールをセット
                    With DKCTag
                        ' Each item in the kind combo is expected to be an
                        ' NSD_DenpyouKindCtrlInfo; a different item type makes CType throw, which
                        ' ends Init_Control. Kinds not listed in this Select get no per-kind
                        ' control setup, but their fonts are still reset in the loop further down.
                        Select Case .Int_Kind
                            Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                                Call InitControl_Hyakaten01(DKCTag)

                            Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                                Call InitControl_Hyakaten02(DKCTag)

                            Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                                Call InitControl_Kagu(DKCTag)

                            Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                                Call InitControl_Kashi(DKCTag)

                            Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                                Call InitControl_Gyousai(DKCTag)

                            Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                                Call InitControl_TypeC(DKCTag)

                            Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                                Call InitControl_TypeE(DKCTag)

                            Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                                Call InitControl_Sports(DKCTag)

                            Case CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                                Call InitControl_Turnaround(DKCTag)
                        End Select
                    End With
                Next

                '伝票がないときは使用不可にする
                Select Case .Items.Count
                    ' A single kind also disables the combo, because there is nothing to switch
                    ' to. For example, with 1 item Enabled is False, and with 2 items it is True.
                    Case 0, 1
                        .Enabled = False
                    Case Else
                        .Enabled = True
                End Select
            End With

            ' This runs after every per-kind initializer, so the state it captures from the form
            ' includes the controls those initializers configured. NUD_DispData is registered
            ' before SetStateStyle so that the size level chosen in the client display settings
            ' leaves its size unchanged.
            Using Cls_State As New CYRIBEX_ControlStateInfo
                '通常時の状態を保存する
                With Cls_State
                    .GetInitState(Me)

                    '倍率変化をさせないTextBoxにセット
                    .AddNotSizeChangeCtrl(NUD_DispData)

                    '現在のサイズだけサイズ変更を行う
                    .SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                End With
            End Using

            ' Fonts are reset only after the size state has been applied, so the text boxes end at
            ' the standard font rather than one scaled by SetStateStyle.
            With Cmb_DenpyouKind
                Dim DI As Integer
                Dim DKCTag As NSD_DenpyouKindCtrlInfo

                'TextBoxのフォントを標準にする
                For DI = 0 To .Items.Count - 1
                    DKCTag = Nothing
                    DKCTag = CType(.Items(DI), NSD_DenpyouKindCtrlInfo)

                    Call RestTextStdFont(DKCTag)
                Next
            End With

            'SearchTextBoxのフォントを標準にする
            For DI As Integer = 0 To Cls_SearchTextBox.Length - 1
                ' Unlike the per-kind text box lists, this array is not checked for Nothing
                ' entries, so a Nothing element throws and skips Init_End_StdControl.
                ' RestTextStdFont already reset these boxes once per kind, so this pass repeats
                ' that work one more time.
                Cls_SearchTextBox(DI).ResetStdFont()
            Next

            '★コントロール初期化終了処理実行
            Init_End_StdControl()

            'メッセージグループは黒色にする
            InitCtrol_SetForeColorBlack(GB_Msg)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Resets the font of every non-Nothing text box in the given kind's Cls_TextBox array, then
    ''' resets all of the form's search text boxes. A Nothing entry in Cls_TextBox is skipped, but a
    ''' Nothing search box throws and stops the method.
    ''' </summary>
    Private Sub RestTextStdFont(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Try
            With ClsRef_DKind
                Dim MI As Integer

                'TextBoxのフォントを標準にする
                For MI = 0 To .Cls_TextBox.Length - 1
                    If .Cls_TextBox(MI) Is Nothing = True Then
                        Continue For
                    End If

                    .Cls_TextBox(MI).ResetStdFont()
                Next
            End With

            'SearchTextBoxのフォントを標準にする
            For MI As Integer = 0 To Cls_SearchTextBox.Length - 1
                Cls_SearchTextBox(MI).ResetStdFont()
            Next
        Catch ex As Exception

        End Try

    End Sub

    '********************************************************
    'Module Name    : コントロール関連処理
    'Process Name   : Init_StdControls*()
    'Function       : コントロールに対して初期化処理を行う
    '                 ※共通処理
    'Bikou         　: 
    '********************************************************
    Private Sub Init_StdControl()
        ' Clears the status texts, loads the print pattern list, prepares the shared help-button
        ' image and lazily creates form-wide objects. Each "Is Nothing" guard means a repeated
        ' call keeps the first object instead of replacing it.
        Try
            'エラーメッセージを空にする
            ToolStripStatusLabel1.Text = Nothing
            ToolStripStatusLabel2.Text = Nothing
            Lbl_SaikenMsg.Text = Nothing

            '印刷パターンの設定
            Using ClsP_Info As New CYRIBEX_PrinterInfo.NSD_PrinterLayoutStdInfo
                With Cmb_PrintPattern
                    .Items.Clear()

                    Dim c As Integer
                    ' Adds eleven pattern names, for indices 0 through 10, then selects the first
                    ' one. Clearing the list first keeps a repeated call from duplicating the
                    ' entries.
                    For c = 0 To 10
                        .Items.Add(ClsP_Info.GetStdPattenName(c))
                    Next

                    .SelectedIndex = 0
                End With
            End Using

            'コンボボックス横にあるヘルプボタンのイメージオブジェクトを取得する
            If Cls_DropDownComboButtonImage Is Nothing = True Then
                With New CYRIBEXClass.NSD_ControlInfo
                    Cls_DropDownComboButtonImage = .GetDropDownComboButtonImage
                End With

                If Cls_DropDownComboButtonImage Is Nothing = False Then
                    '共通部設定を行う
                    'コンボタンのイメージを設定
                    Me.Btn_HelpList.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, Image)
                End If
            End If

            '自伝票No用テキストボックスを共通にする
            If Cls_TextBox_JDenpyouNo Is Nothing = True Then
                ' The first assignment wins; later calls leave an already set
                ' Cls_TextBox_JDenpyouNo pointing at its earlier text box.
                Cls_TextBox_JDenpyouNo = Txt_JisyaDenpyouNo
            End If

            'ヘルプラベルリストを初期化する
            If Cls_HelpLabelList Is Nothing = True Then
                Cls_HelpLabelList = New ArrayList
            End If

            '入力テキストサイズ変更用ToolStripMenuItemにデータをセット
            Me.TSMI_InputTxtSize_01.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
            Me.TSMI_InputTxtSize_02.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_01
            Me.TSMI_InputTxtSize_03.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_02
            Me.TSMI_InputTxtSize_04.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_03
            Me.TSMI_InputTxtSize_05.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_04
            Me.TSMI_InputTxtSize_06.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_05

            ' Same pattern for the screen-size menu: the Normal, Middle and Large items carry the
            ' matching NSD_CONTROL_STATE_STYLE value in Tag.
            Me.TSMI_Size_Normal.Tag = CYRIBEX_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
            Me.TSMI_Size_Middle.Tag = CYRIBEX_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
            Me.TSMI_Size_Large.Tag = CYRIBEX_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE

        Catch ex As Exception

        End Try

    End Sub

    '********************************************************
    'Module Name    : コントロール関連処理
    'Process Name   : Init_End_StdControls*()
    'Function       : 初期化終了時の処理を行う
    '                 ※共通処理
    'Bikou         　: 
    '********************************************************
    Private Sub Init_End_StdControl()
        'コンボボックス横にあるヘルプボタンのイメージオブジェクトを解放
        Try

            '2015/09/12 修正範囲----------------------------------------
            If Cls_DropDownComboButtonImage Is Nothing = False Then
                ' Setting the field back to Nothing after Dispose prevents any use of the disposed
                ' image. It also lets the Is Nothing check in Init_StdControl fetch a fresh one.
                Cls_DropDownComboButtonImage.Dispose()
                Cls_DropDownComboButtonImage = Nothing
            End If
            '2015/09/12 修正範囲----------------------------------------
        Catch ex As Exception

        End Try
    End Sub

    '********************************************************
    '　コントロール共通処理
    '********************************************************
#Region "TextBox関連"

    '********************************************************
    'Module Name    : TextBox関連
    'Process Name   : InitControl_TextBox_SetStdInfo
    'Function       : テキストボックスに共通な設定を行う
    '                 
    'Bikou         　: 
    '********************************************************
    Private Sub InitControl_TextBox_SetStdInfo( _
    ByRef ClsRef_TextBox As CYRIBEXTextBox)
        ' Applies the common look and event wiring to one text box: it clears the value, sets the
        ' focus colours from the client colour settings and blackens the attached labels. It also
        ' chooses the background by ReadOnly, sets the font rate and attaches handlers. AddHandler
        ' does not check for existing subscriptions, so calling this twice for the same box makes
        ' every handler run twice.
        Try
            With ClsRef_TextBox
                Dim LI As Integer

                'テキストボックスの内容を空にする
                InitCtrol_TextBoxValue(ClsRef_TextBox)

                'フォーカスを取得して時の色を設定
                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

                'ラベル関連の色を黒色にする
                If .SetLabel Is Nothing = False Then
                    .SetLabel.ForeColor = Color.Black
                End If
                If .LabelCtrlList Is Nothing = False Then
                    For LI = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(LI).ForeColor = Color.Black
                    Next
                End If

                'ReadOnly系の場合下地の色をグレーにする
                If .SetTextBox.ReadOnly = True Then
                    ' RGB returns an OLE colour value, which ColorTranslator.FromOle turns into a
                    ' light grey Color for read-only boxes. Editable boxes get white instead.
                    .SetTextBox.BackColor = ColorTranslator.FromOle(RGB(241, 241, 241))
                Else
                    .SetTextBox.BackColor = Color.White
                End If
                .LostFocusColor = Color.White

                'フォントサイズを設定する
                .FontSizeRate = Me.SngCls_FontRate

                'フォーカスが外された場合、フォントサイズを元に戻すこと及びリサイズ処理を
                'しない場合を設定する
                .LostFocusSizeReturn = True

                '共通イベント追加処理を行う
                '（テキストが変更時の処理を実行させる)
                AddHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus
                AddHandler .Event_TextChanged, AddressOf TextBox_TextChanged
                AddHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus

                '2010/07/15 変更範囲↓
                AddHandler ClsRef_TextBox.SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                AddHandler ClsRef_TextBox.Event_TextKeyDown, AddressOf TextKeyDown
                '2010/07/15 変更範囲↑

                '共通イベント追加処理を行う
                '（ヘルプキー押下時の処理を実行)
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                AddHandler .Event_SubFormClose, AddressOf SubFormClose

                'サブフォーム起動設定されているかを見る
                If .SetOtherFormObject Is Nothing = False Then
                    Dim ClsTag As NSD_PG_OtherFormRunInfo
                    Dim ClsTag_DataInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_WriteButtonInfo

                    ClsTag = CType(.SetOtherFormObject, NSD_PG_OtherFormRunInfo)
                    ClsTag_DataInfo = New CYRIBEX_PG_CtrlInfo.NSD_PG_WriteButtonInfo
                    ClsTag_DataInfo.Int_TableNo = ClsTag.Int_Form_TableNo
                    ClsTag_DataInfo.Int_CtrlTableNo = ClsTag.Int_Form_CtrlTableNo
                    ClsTag_DataInfo.Cls_TextBox = ClsRef_TextBox

                    If ClsTag.Cls_Button Is Nothing Then
                        Exit Sub
                    End If
                    ClsTag.Cls_Button.Tag = ClsTag_DataInfo

                    AddHandler ClsTag.Cls_Button.Click, AddressOf FromShow_Button_Click
                End If

            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records a text box index as "common" for the kind, but only when BlnVal_Common is True and
    ''' the index is not -1. InitControl_SetDenpyouCtrlInfo later fills Int_MoveInfoIndex for a
    ''' matching entry, so this must run before that call for the same text box. The same index
    ''' registered twice gives two entries, and only the first one gets the move index.
    ''' </summary>
    Private Sub InitControl_SetCommonTextBoxInfo( _
    ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
    ByVal BlnVal_Common As Boolean, _
    ByVal IntVal_Index As Integer)
        Try
            If BlnVal_Common = True Then
                If IntVal_Index = -1 Then
                    Exit Sub
                End If

                With ClsRef_DKind
                    If .Cls_Common_TextBoxIndexs Is Nothing Then
                        .Cls_Common_TextBoxIndexs = New ArrayList
                    End If

                    Dim ClsTextBoxInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo
                    ClsTextBoxInfo = New CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo
                    ClsTextBoxInfo.Int_TextIndex = IntVal_Index

                    .Cls_Common_TextBoxIndexs.Add(ClsTextBoxInfo)
                End With
            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

    '********************************************************
    'Module Name    : CheckBox関連
    'Process Name   : InitControl_CheckBox_SetStdInfo
    'Function       : チェックボックスに共通な設定を行う
    '                 
    'Bikou         　: 
    '********************************************************
    Private Sub InitControl_CheckBox_SetStdInfo( _
    ByRef ClsRef_CheckBox As CYRIBEXCheckBox)
        ' Resets the check box to unchecked, blackens the box and its labels, and attaches the
        ' common focus, change and validation handlers. As with text boxes, calling it twice for
        ' the same check box attaches each handler twice.
        Try
            With ClsRef_CheckBox
                Dim LI As Integer

                'ラベル関連とチェックボックスの色を黒色にする
                .SetCheckBox.Checked = False
                If .SetCheckBox Is Nothing = False Then
                    .SetCheckBox.ForeColor = Color.Black
                End If
                If .SetLabel Is Nothing = False Then
                    .SetLabel.ForeColor = Color.Black
                End If
                If .LabelCtrlList Is Nothing = False Then
                    For LI = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(LI).ForeColor = Color.Black
                    Next
                End If

                '共通イベント追加処理を行う
                '（テキストが変更時の処理を実行させる)
                AddHandler .Event_CheckBoxGotFocus, AddressOf CheckBox_GotFocus
                AddHandler .Event_CheckBoxCheckedChanged, AddressOf CheckBox_CheckedChanged
                AddHandler .Event_CheckBoxValidated, AddressOf CheckBox_Validated
            End With
        Catch ex As Exception

        End Try
    End Sub

    '********************************************************
    'Module Name    : ComboBox関連
    'Process Name   : InitControl_ComboBox
    'Function       : コンボボックスコントロールに
    '                 共通な設定を行う
    ' ClsRef_Cmb ・・・コンボボックスのコントロールオブジェクト
    ' ClsRef_ParentBColorChange・・・親パネル等の背景色を変化させないことを設定。
    '                                場合により設定してください。
    '                                種類により受け取る型が異なります。
    '　　　　　　　　　　　　　　　詳しくは renSyneLin.vb を見てください。
    ' TabControl・・・親のタブコントロール
    '                 (ユーザーコントロールを使用している場合)
    'Bikou         　: 
    '********************************************************
    Private Sub InitControl_ComboBox( _
    ByRef ClsRef_Cmb As ComboBox, _
    Optional ByRef ClsRef_ParentBColorChange As Object = Nothing, _
    Optional ByRef ClsRef_TabControl As Object = Nothing)

        ' Each call appends one CYRIBEX_Combobox_Info holding the combo and its optional parent
        ' and tab-control objects to the form-wide list, and wires four common handlers. The list
        ' is created on first use.
        Try
            'コンボボックス情報を作成管理クラスを初期化
            If Cls_CmbBoxList Is Nothing = True Then
                Cls_CmbBoxList = New ArrayList
            End If

            Cls_CmbBoxList.Add( _
                New CYRIBEX_Combobox_Info(ClsRef_Cmb, ClsRef_ParentBColorChange, ClsRef_TabControl))

            '共通イベント追加処理を行う(GotFocus,ComboBoxの色設定)
            AddHandler ClsRef_Cmb.GotFocus, AddressOf Cmb_GotFocus

            '共通イベント追加処理を行う(LostFocus,ComboBoxの色設定)
            AddHandler ClsRef_Cmb.LostFocus, AddressOf Cmb_LostFocus

            '共通イベント追加処理を行う(SelectedIndexChanged:背景色設定用)
            AddHandler ClsRef_Cmb.SelectedIndexChanged, AddressOf Cmb_SelectedIndexChanged

            '共通イベント追加処理を行う(KeyDown:ヘルプキー処理用)
            AddHandler ClsRef_Cmb.KeyDown, AddressOf Cmb_KeyDown
        Catch ex As Exception

        End Try
    End Sub

    '********************************************************
    '　コントロール共通処理終了
    '********************************************************

#End Region

#Region "帳票用処理"

    '********************************************************
    'Module Name    : 帳票作成用処理
    'Process Name   : InitControl_SetDenpyouCtrlInfo
    'Function       : コントロールの設定情報をセットする
    '********************************************************
    Private Sub InitControl_SetDenpyouCtrlInfo( _
    ByRef ClsRef_DCSI As NSD_PG_DenpyouCtrlSettingInfo, _
    ByVal ClsVal_Info As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo, _
    ByVal IntVal_GyouNo As Integer)
        ' Registers one screen item of a voucher kind, choosing by Int_CStyle. A text box or check
        ' box gets a control-move entry, a data object stored in its SetObject, and a place in the
        ' kind's Cls_CtrlList. Any other style adds a Nothing placeholder to Cls_CtrlList.
        ' Int_MIndex is the running item position and advances by one per call, but an exception
        ' skips that increment.
        Try
            Dim ClsTextDeninfo As NSD_PG_Text_DenpyoInfo
            Dim ClsTag_CM As CYRIBEXControlMove.NSD_CM_ItemInfo

            With ClsRef_DCSI
                Select Case .Int_CStyle
                    Case CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        Dim IntTextIndex As Integer
                        Dim MI As Integer
                        Dim Ctrl_MainCtrl As Control

                        IntTextIndex = .Int_TxtBoxIndex

                        'コントロール移動処理設定内容を作成
                        Ctrl_MainCtrl = .Cls_DKind.Cls_TextBox(IntTextIndex).SetTextBox

                        ' The move entry receives the current Int_MIndex before it is incremented.
                        ' For example, if Int_MIndex is 3 on entry, this item is registered at
                        ' position 3 and the next call starts at 4.
                        ClsTag_CM = New CYRIBEXControlMove.NSD_CM_ItemInfo( _
                                                    Ctrl_MainCtrl, .Int_CStyle, .Int_MIndex, True, _
                                                    ClsVal_Info.Bln_NothingMove, .Ctrl_TabPage, _
                                                    .Int_BeforeMoveCount, .Int_BeforeMoveSkipCount, _
                                                    .Int_AfterMoveCount1, .Int_AfterMoveCount2)
                        With ClsTag_CM
                            .SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                            .SIndexNo = ClsRef_DCSI.Int_SIndex

                            .AfterDownCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_AfterDownCount
                            .BeforeUpCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_BeforeUpCount
                            .BeforeMoveSkipCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_BeforeMoveSkipCount
                            .HeaderMeiasiStyle = ClsRef_DCSI.Cls_CM_MInfo.IntCls_HeaderMeisaiStyle

                            .GyouNo = IntVal_GyouNo
                        End With

                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(ClsTag_CM)

                        'データをコントロールに設定

                        '数量欄の情報をセットする
                        ClsTextDeninfo = New NSD_PG_Text_DenpyoInfo
                        ' For text boxes, the item index equals the text box index, so the text
                        ' box order must match the order of the CSV item list.
                        ClsTextDeninfo.Int_TextIndex = IntTextIndex
                        ClsTextDeninfo.Int_ItemIndex = IntTextIndex
                        ClsTextDeninfo.Int_CtrlStyle = NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
                        ClsTextDeninfo.Cls_TextList = .Cls_DKind.Cls_TextBoxList

                        '品目情報をもっている場合
                        If .Cls_DKind.Cls_Read_FileInfo Is Nothing = False AndAlso _
                        .Cls_DKind.Cls_Read_FileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList.Length - 1 >= ClsTextDeninfo.Int_ItemIndex Then
                            ClsTextDeninfo.Cls_Item = .Cls_DKind.Cls_Read_FileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ClsTextDeninfo.Int_ItemIndex)
                        End If

                        ' The field's initial value becomes the item's fixed value.
                        ClsTextDeninfo.Cls_Item.Str_FixValue = ClsVal_Info.Str_InitValue

                        ClsTextDeninfo.Cls_FieldInfo = New CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo
                        ClsTextDeninfo.Cls_FieldInfo = ClsVal_Info.Clone
                        ClsTextDeninfo.Int_GyouNo = IntVal_GyouNo
                        .Cls_DKind.Cls_TextBox(IntTextIndex).SetObject = ClsTextDeninfo
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_TextBox(IntTextIndex))

                        ' ArrayList is a reference type, so this shares the kind's list rather
                        ' than copying it. Controls added by later calls are therefore visible
                        ' through every data object that already holds the list.
                        ClsTextDeninfo.Cls_CtrlList = .Cls_DKind.Cls_CtrlList

                        'Common_TextBox関連
                        With .Cls_DKind
                            ' Links a common text box entry to this box's move entry. EntryCount -
                            ' 1 is read right after this box's AddControl call, so it is the last
                            ' move-info position at that moment. For example, with 8 entries the
                            ' stored index is 7.
                            If .Cls_Common_TextBoxIndexs Is Nothing = False Then
                                Dim ClsTextBoxInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo

                                If .Cls_Common_TextBoxIndexs.Count > 0 Then
                                    For MI = 0 To .Cls_Common_TextBoxIndexs.Count - 1
                                        ClsTextBoxInfo = CType(.Cls_Common_TextBoxIndexs(MI), CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo)

                                        If ClsTextBoxInfo.Int_TextIndex = IntTextIndex Then
                                            ClsTextBoxInfo.Int_MoveInfoIndex = .Cls_CtrlMoveInfo.EntryCount - 1
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End With
                    ' The check box branch does nothing when the kind has no Cls_CheckBox array.
                    ' In that case Cls_CtrlList gains no entry for this call, but Int_MIndex still
                    ' advances.
                    Case CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        Dim Ctrl_MainCtrl As Control

                        If .Cls_DKind.Cls_CheckBox Is Nothing = False Then
                            'コントロール移動処理設定内容を作成
                            Ctrl_MainCtrl = .Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetCheckBox

                            ClsTag_CM = New CYRIBEXControlMove.NSD_CM_ItemInfo( _
                                            Ctrl_MainCtrl, .Int_CStyle, .Int_MIndex, True, ClsVal_Info.Bln_NothingMove, _
                                            .Ctrl_TabPage, _
                                            .Int_BeforeMoveCount, .Int_BeforeMoveSkipCount, _
                                            .Int_AfterMoveCount1, .Int_AfterMoveCount2)
                            With ClsTag_CM
                                .SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                                .SIndexNo = ClsRef_DCSI.Int_SIndex

                                .AfterDownCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_AfterDownCount
                                .BeforeUpCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_BeforeUpCount
                                .BeforeMoveSkipCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_BeforeMoveSkipCount
                            End With

                            .Cls_DKind.Cls_CtrlMoveInfo.AddControl(ClsTag_CM)

                            'データをコントロールに設定

                            '数量欄の情報をセットする
                            ClsTextDeninfo = New NSD_PG_Text_DenpyoInfo
                            ' A text index of -1 marks a data object that belongs to no text box.
                            ' The item index is taken from Int_MIndex rather than from a text box
                            ' index.
                            ClsTextDeninfo.Int_TextIndex = -1
                            ClsTextDeninfo.Int_ItemIndex = .Int_MIndex
                            ClsTextDeninfo.Int_CtrlStyle = NSD_D_DDI_ITEM_CTRL_STYLE.Style_CheckBox
                            ClsTextDeninfo.Cls_TextList = Nothing
                            ClsTextDeninfo.Cls_Item = .Cls_DKind.Cls_Read_FileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(.Int_MIndex)
                            ClsTextDeninfo.Cls_Item.Str_FixValue = ClsVal_Info.Str_InitValue
                            .Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetObject = ClsTextDeninfo
                            .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex))

                            ClsTextDeninfo.Cls_CtrlList = .Cls_DKind.Cls_CtrlList
                        End If
                    Case Else
                        ' The Nothing placeholder still takes up one position in Cls_CtrlList for
                        ' items that are neither text boxes nor check boxes.
                        .Cls_DKind.Cls_CtrlList.Add(Nothing)
                End Select

                .Int_MIndex += 1
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sizes a kind's detail-row arrays for rows 0 through IntVal_MaxGyouCount, so a maximum of 5
    ''' gives six rows. ReDim without Preserve discards any earlier contents.
    ''' Int_MeisaiTextIndexList becomes (MaxGyouCount + 1) by (Meisai_MaxIndex + 1) entries, all
    ''' zero.
    ''' </summary>
    Private Sub InitControl_MeisaiReDim(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
    ByVal IntVal_MaxGyouCount As Integer, _
    ByVal IntVal_Meisai_MaxIndex As Integer)
        Try
            With ClsRef_DKind
                Dim GI As Integer

                'テキストデータが存在するIndex配列を再Dimする
                ReDim .Int_MeisaiTextIndexList(IntVal_MaxGyouCount, IntVal_Meisai_MaxIndex)
                ' IntCls_TaxRituNo is left at 0 for every row, unlike the tax money index arrays
                ' below.
                ReDim .IntCls_TaxRituNo(IntVal_MaxGyouCount)

                ReDim .IntCls_MeisaiTaxMoneyIndex1_1(IntVal_MaxGyouCount)
                ReDim .IntCls_MeisaiTaxMoneyIndex1_2(IntVal_MaxGyouCount)
                ReDim .IntCls_MeisaiTaxMoneyIndex2_1(IntVal_MaxGyouCount)
                ReDim .IntCls_MeisaiTaxMoneyIndex2_2(IntVal_MaxGyouCount)

                ' Every tax money index starts at -1, so rows without an assigned text box are
                ' distinguishable from index 0.
                For GI = 0 To IntVal_MaxGyouCount
                    .IntCls_MeisaiTaxMoneyIndex1_1(GI) = -1
                    .IntCls_MeisaiTaxMoneyIndex1_2(GI) = -1
                    .IntCls_MeisaiTaxMoneyIndex2_1(GI) = -1
                    .IntCls_MeisaiTaxMoneyIndex2_2(GI) = -1
                Next
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Pairs a quantity text box with its correction-quantity text box and appends the pair to the
    ''' kind's Cls_Ctrl_TeiseiList, creating that list on first use. Nothing happens unless both
    ''' indices are set, that is, not -1.
    ''' </summary>
    Private Sub InitControl_SetTeiseiSuu(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
    ByRef IntRef_TeiseiSuuIndex As Integer, _
    ByRef IntRef_SuuIndex As Integer)
        Try
            If IntRef_TeiseiSuuIndex = -1 Then
                Exit Sub
            ElseIf IntRef_SuuIndex = -1 Then
                Exit Sub
            End If

            '訂正数・数量の設定を行う
            Dim Cls_TeiseiInfo As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_TeiseiInfo
            Cls_TeiseiInfo = New CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_TeiseiInfo

            With Cls_TeiseiInfo
                .Cls_Text_Suu = ClsRef_DKind.Cls_TextBox(IntRef_SuuIndex)
                .Cls_Text_Teisei_Suu = ClsRef_DKind.Cls_TextBox(IntRef_TeiseiSuuIndex)
            End With

            With ClsRef_DKind
                If .Cls_Ctrl_TeiseiList Is Nothing Then
                    .Cls_Ctrl_TeiseiList = New ArrayList
                End If

                .Cls_Ctrl_TeiseiList.Add(Cls_TeiseiInfo)
            End With

            ' Both caller variables are reset through ByRef. For example, after pairing correction
            ' box 12 with quantity box 11, both become -1, so the caller can collect the next pair
            ' and an immediate repeat call adds nothing.
            IntRef_TeiseiSuuIndex = -1
            IntRef_SuuIndex = -1
        Catch ex As Exception

        End Try
    End Sub

#End Region
End Class
