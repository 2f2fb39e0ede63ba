' Sets up the form's controls at startup and provides the per-control setup steps used while a
' slip kind is being built. Init_Control runs the fixed sequence: prepare the shared combo-button
' image and menu tags, call SetControl, initialise the first entry of the slip-kind combo box,
' capture and rescale the form layout, restore standard fonts, and finally dispose of the shared
' image. The text-box and check-box helpers reset colours and attach the form's event handlers.
' InitControl_SetDenpyouCtrlInfo registers each control in the slip kind's move list and control
' list and advances the move index kept in the settings object.
Imports Microsoft.VisualBasic.Strings
Imports System.Windows.Forms
Imports System.Windows.Forms.Control
Imports Nyukin_DeIn.CYRIBEX_DenpyoDataInfo
Imports Nyukin_DeIn.CYRIBEX_DenpyoDataInfo.CYRIBEX_D_PrintInfo
Imports Nyukin_DeIn.CYRIBEX_DenpyoDataInfo.CYRIBEX_D_TableInfo
Imports Nyukin_DeIn.CYRIBEXClass
Imports Nyukin_DeIn.CYRIBEXClass.NSD_ControlFKeyInfo
Imports Nyukin_DeIn.CYRIBEXClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo
Imports Nyukin_DeIn.CYRIBEXControlMove
Imports Nyukin_DeIn.CYRIBEXSystemTableWrite

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

#Region "Init_Control"

    '******************************************************************************
    '* @Parm           なし
    '* @return         なし
    '* @詳細           画面の入力部分,ボタン初期化 
    '*                                           
    '******************************************************************************
    Private Sub Init_Control()

        ' Runs the startup steps in a fixed order. Any exception is caught and discarded, so the
        ' steps after the failing one, including the image disposal in Init_End_StdControl, do not
        ' run.
        Try
            '素材コントロールの初期化
            Init_StdControl()

            '画面のコントロールを全てDisabled
            SetControl(True)

            ' Item 0 of Cmb_DenpyouKind is used both for the slip initialisation and for the font
            ' reset below, so the first combo entry is the kind that gets set up at startup.
            Dim TmpClassRef_DKISyuItem As NSD_DenpyouKindCtrlInfo = Nothing

            '振込入金伝票 の初期化
            TmpClassRef_DKISyuItem = Cmb_DenpyouKind.Items(0)
            ' Runs before the layout state is captured below. The controls this prepares are
            ' therefore part of the state that GetInitState records and SetStateStyle resizes.
            InitControl_NyukinDenpyou(TmpClassRef_DKISyuItem)


            'CYRIBEX_ControlStateInfo
            Using WorkInfo As New CYRIBEXClass.NSD_ControlStateInfo

                ' WorkInfo is only needed for this one resize pass. The Using block disposes it as
                ' soon as SetStateStyle has finished.
                With WorkInfo

                    '画面のコントロール情報取得
                    .GetInitState(Me)

                    'サイズ変更等しないオブジェクト追加
                    .AddNotSizeChangeCtrl(Me.NUD_DispData)

                    '画面のサイズ変更
                    .SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

                End With
            End Using

            '入力部分の標準フォントのセット
            TmpClassRef_DKISyuItem = Cmb_DenpyouKind.Items(0)
            ' Comes after SetStateStyle, so the fonts are reset once the resize to the configured
            ' display size has been applied.
            RestTextStdFont(TmpClassRef_DKISyuItem)

            Dim IntCount As Integer

            ' Each element of Cls_SearchTextBox gets its standard font back, from index 0 up to
            ' Length - 1.
            For IntCount = 0 To Cls_SearchTextBox.Length - 1

                Call Cls_SearchTextBox(IntCount).ResetStdFont()

            Next

            '素材コントロールの初期化（後処理）
            Init_End_StdControl()


        Catch ex As Exception

        End Try
    End Sub

    '******************************************************************************
    '* @Parm           ClsRef_DKind :CYRIBEX_DenpyouKindCtrlInfoオブジェクトのインスタンス
    '* @return         なし
    '* @詳細           CYRIBEX_DenpyouKindCtrlInfoクラス　のテキストボックス3個のサイズ初期化 
    '******************************************************************************
    Private Sub RestTextStdFont(ByRef ClsRef_DKind As NSD_DenpyouKindCtrlInfo)

        ' Resets the font of every non-empty slot in the slip kind's Cls_TextBox array. ByRef is
        ' not needed for this, because only members of the object are touched.
        Dim IntCount As Integer

        Try

            With ClsRef_DKind

                ' Walks the array from 0 to Length - 1. Empty slots are allowed, so the array can
                ' be larger than the number of boxes actually created.
                For IntCount = 0 To .Cls_TextBox.Length - 1

                    If .Cls_TextBox(IntCount) IsNot Nothing Then

                        .Cls_TextBox(IntCount).ResetStdFont()
                    End If

                Next

            End With

        Catch ex As Exception

        End Try

    End Sub


#Region "  素材コントロール　初期化"

    '******************************************************************************
    '* @Parm           なし
    '* @return         なし
    '* @詳細           素材コントロール　イニシャライズ処理
    '******************************************************************************
    Private Sub Init_StdControl()

        ' Prepares resources shared during startup: it clears the status bar, loads the drop-down
        ' button image, aliases the slip-number box and stores the size values in the menu items'
        ' Tag properties.
        Try

            'ステータスバーの文字列クリア
            Me.ToolStripStatusLabel1.Text = Nothing

            'コンボ・ボタン　え
            If Cls_DropDownComboButtonImage Is Nothing Then

                ' The image is fetched only while the field is Nothing, so a second call keeps the
                ' image that is already loaded.
                Dim TmpClass As New CYRIBEXClass.NSD_ControlInfo

                Cls_DropDownComboButtonImage = TmpClass.GetDropDownComboButtonImage()

                TmpClass = Nothing

                ' The button gets a Clone, not the shared image itself. Init_End_StdControl can
                ' then dispose of the original without taking the button's background away.
                If Cls_DropDownComboButtonImage IsNot Nothing Then

                    '番号検索ボタンにコンボボタン画像の表示
                    Me.Btn_HelpList.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, System.Drawing.Image)

                End If

            End If

            ' Cls_TextBox_JDenpyouNo is bound to Txt_JisyaDenpyouNo only the first time. A value
            ' that is already set is kept.
            If Me.Cls_TextBox_JDenpyouNo Is Nothing Then

                Me.Cls_TextBox_JDenpyouNo = Me.Txt_JisyaDenpyouNo

            End If
            '履歴ファイル 画面ﾌｫﾝﾄメニュー
            Me.TSMI_InputTxtSize_01.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
            ' Each text-size menu item stores its own size value in Tag: _01 holds SIZE_NORMAL,
            ' _02 to _06 hold SIZE_01 to SIZE_05.
            Me.TSMI_InputTxtSize_02.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_01
            Me.TSMI_InputTxtSize_03.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_02
            Me.TSMI_InputTxtSize_04.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_03
            Me.TSMI_InputTxtSize_05.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_04
            Me.TSMI_InputTxtSize_06.Tag = CYRIBEXTextBox.CYRIBEX_TEXT_INPUT_TEXT_SIZE.SIZE_05

            'サイズ初期化
            Me.TSMI_Size_Normal.Tag = CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
            ' The three layout-size menu items likewise hold the NSD_CONTROL_STATE_STYLE value for
            ' normal, middle and large.
            Me.TSMI_Size_Middle.Tag = CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
            Me.TSMI_Size_Large.Tag = CYRIBEXClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE


        Catch ex As Exception

        End Try

    End Sub

    '******************************************************************************
    '* @Parm           なし
    '* @return         なし
    '* @詳細           素材コントロール　イニシャライズ後処理
    '******************************************************************************
    Private Sub Init_End_StdControl()

        ' Releases the combo-button image loaded in Init_StdControl. It must run after every use
        ' of that image, because the button keeps only its own clone.
        Try

            If Cls_DropDownComboButtonImage IsNot Nothing Then

                Cls_DropDownComboButtonImage.Dispose()
                ' Setting the field back to Nothing lets a later Init_StdControl load a fresh
                ' image instead of using a disposed one.
                Cls_DropDownComboButtonImage = Nothing

            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "コントロール移動情報セット"

    '******************************************************************************
    '* @Parm         ClsRef_TextBox 
    '* @return       何もなし
    '* @詳細         伝票テキストコントロールの初期化
    '******************************************************************************
    Private Sub InitControl_TextBox_SetStdInfo(ByRef ClsRef_TextBox As CYRIBEXTextBox)

        ' Clears the box, applies the system colour scheme, sets the font rate and wires up the
        ' form's handlers. AddHandler adds handlers and never replaces them, so calling this twice
        ' for the same box makes each handler run twice per event.
        Try

            With ClsRef_TextBox

                .SetTextBox.Text = Nothing
                ' The focus colours and the text colour all come from the client colour settings
                ' in ClsPub_PgInfo, so a text box follows the configured scheme and not its
                ' designer colours.
                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

                If .SetLabel IsNot Nothing Then

                    .SetLabel.ForeColor = Color.Black

                End If

                ' Every related label, from 0 to LabelCtrlList.Count - 1, is reset to black
                ' through LabelCtrl. The loop is skipped when there is no list.
                If .LabelCtrlList IsNot Nothing Then

                    Dim IntCount As Integer

                    '関連するラベルがある場合の処理
                    For IntCount = 0 To .LabelCtrlList.Count - 1

                        .LabelCtrl(IntCount).ForeColor = Color.Black

                    Next

                End If

                ' Copies the form-wide SngCls_FontRate into the box, so every box set up here uses
                ' the same rate.
                .FontSizeRate = SngCls_FontRate

                'フォーカス所得時テキストボックスを全選択有
                .LostFocusSizeReturn = True

                'テキストボックスのフォーカス取得時
                AddHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus

                'テキストボックスの内容が変化した途端
                AddHandler .Event_TextChanged, AddressOf TextBox_TextChanged

                'テキストボックスのフォーカス喪失時
                AddHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus

                ' KeyDown is hooked twice: once on the inner TextBox, to TextBox_KeyDown, and once
                ' on the wrapper's Event_TextKeyDown, to TextKeyDown. Both handlers receive key
                ' presses.
                AddHandler ClsRef_TextBox.SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                AddHandler ClsRef_TextBox.Event_TextKeyDown, AddressOf TextKeyDown

                AddHandler .Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                AddHandler .Event_SubFormClose, AddressOf SubFormClose

                '画面起動の記載がある場合のイベント追加
                If .SetOtherFormObject IsNot Nothing Then

                    Dim TmpClassRef_FormInfo As CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo = Nothing
                    ' CType requires SetOtherFormObject to be an NSD_PG_OtherFormRunInfo. Any
                    ' other type throws, and the Catch then ends setup for this box, so the button
                    ' below is not wired.
                    TmpClassRef_FormInfo = CType(.SetOtherFormObject, CYRIBEX_PG_CtrlInfo.NSD_PG_OtherFormRunInfo)

                    ' The write-button info pairs the target table number with this text box and
                    ' is stored in the button's Tag. FromShow_Button_Click can therefore tell
                    ' which box and table a click belongs to.
                    Dim ClsTmp_Info As New CYRIBEX_PG_CtrlInfo.NSD_PG_WriteButtonInfo

                    ClsTmp_Info.Int_TableNo = TmpClassRef_FormInfo.Int_Form_TableNo
                    ClsTmp_Info.Cls_TextBox = ClsRef_TextBox

                    'ボタンのタグに追加情報セット
                    TmpClassRef_FormInfo.Cls_Button.Tag = ClsTmp_Info

                    'ボタンのクリックイベント追加
                    AddHandler TmpClassRef_FormInfo.Cls_Button.Click, AddressOf FromShow_Button_Click

                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

    '******************************************************************************
    '* @Parm         ClsRef_CheckBox 
    '* @return       何もなし
    '* @詳細         伝票チェックボックスコントロールの初期化
    '******************************************************************************
    Private Sub InitControl_CheckBox_SetStdInfo(ByRef ClsRef_CheckBox As CYRIBEXCheckBox)

        ' Same pattern as the text-box helper: it unchecks the box, resets the related label
        ' colours to black and attaches the three check-box handlers. Repeated calls stack
        ' handlers in the same way.
        Try

            With ClsRef_CheckBox

                .SetCheckBox.Checked = False

                If .SetCheckBox IsNot Nothing Then

                    .SetCheckBox.ForeColor = Color.Black

                End If

                If .SetLabel IsNot Nothing Then

                    .SetLabel.ForeColor = Color.Black

                End If

                ' Here the loop indexes Label rather than LabelCtrl, but the bound is still
                ' LabelCtrlList.Count - 1.
                If .LabelCtrlList IsNot Nothing Then

                    Dim IntCount As Integer

                    '関連するラベルがある場合の処理
                    For IntCount = 0 To .LabelCtrlList.Count - 1

                        .Label(IntCount).ForeColor = Color.Black

                    Next

                End If

                'チェックボックスのフォーカス取得時
                AddHandler .Event_CheckBoxGotFocus, AddressOf CheckBox_GotFocus

                'チェックボックスの内容が変化した途端
                AddHandler .Event_CheckBoxCheckedChanged, AddressOf CheckBox_CheckedChanged

                'チェックボックスが検証された後
                AddHandler .Event_CheckBoxValidated, AddressOf CheckBox_Validated

            End With

        Catch ex As Exception

        End Try

    End Sub
    '******************************************************************************
    '* @Parm         ClsRef_DCSI    : 設定する内容
    '*              ClsVal_Info    : セットするオブジェクト
    '*              IntVal_GyouNo  : 行数
    '* @return       何もなし
    '* @詳細         伝票の各部分のコントロールが移動するタブの初期化
    '******************************************************************************
    Private Sub InitControl_SetDenpyouCtrlInfo(ByRef ClsRef_DCSI As CYRIBEX_PG_DenpyouCtrlSettingInfo, _
                                                                                    ByVal ClsVal_Info As CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo, _
                                                                                    ByVal IntVal_GyouNo As Integer)

        ' Registers one slip control, chosen by Int_CStyle, in the slip kind's move list
        ' (Cls_CtrlMoveInfo) and control list (Cls_CtrlList), then advances Int_MIndex. Because
        ' ClsRef_DCSI is shared between calls, each call hands the next control the following move
        ' index.
        Dim ClsTmp_Info As CYRIBEX_PG_Text_DenpyoInfo

        Try

            With ClsRef_DCSI

                Select Case .Int_CStyle

                    Case Is = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox

                        ' Int_TxtBoxIndex selects the box within Cls_DKind.Cls_TextBox. The same
                        ' number becomes both TextIndex and ItemIndex below, while the move entry
                        ' uses Int_MIndex.
                        Dim IntTmp_Tag As Integer = .Int_TxtBoxIndex
                        ' The move entry wraps the inner TextBox with its position Int_MIndex, the
                        ' Bln_NothingMove flag of the field and the tab page, plus the before and
                        ' after move counts that are used for key navigation.
                        Dim MoveInfo As New CYRIBEXControlMove.NSD_CM_ItemInfo(.Cls_DKind.Cls_TextBox(IntTmp_Tag).SetTextBox, .Int_CStyle, .Int_MIndex, True, _
                                                                                ClsVal_Info.Bln_NothingMove, .Ctrl_TabPage, .Int_BeforeMoveCount, _
                                                                                .Int_BeforeMoveSkipCount, .Int_AfterMoveCount1, .Int_AfterMoveCount2)

                        With MoveInfo
                            .SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo          'スキップグループ番号
                            .SIndexNo = ClsRef_DCSI.Int_SIndex                  'スキップインデックス
                            .AfterDownCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_AfterDownCount
                            .BeforeUpCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_BeforeUpCount
                            .BeforeMoveSkipCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_BeforeMoveSkipCount
                            .HeaderMeiasiStyle = ClsRef_DCSI.Cls_CM_MInfo.IntCls_HeaderMeisaiStyle
                            'Ver1.4 行数追加
                            .GyouNo = IntVal_GyouNo
                        End With
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(MoveInfo)

                        'テキストボックス情報設定
                        ClsTmp_Info = New CYRIBEX_PG_Text_DenpyoInfo

                        ClsTmp_Info.Int_TextIndex = IntTmp_Tag
                        ClsTmp_Info.Int_ItemIndex = IntTmp_Tag
                        ClsTmp_Info.Int_CtrlStyle = NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
                        ClsTmp_Info.Cls_TextList = .Cls_DKind.Cls_TextBoxList

                        ClsTmp_Info.Cls_FieldInfo = New CYRIBEXSystemTableWrite.NSD_PG_TableFieldInfo
                        ' The field info is cloned, so later changes to ClsVal_Info do not reach
                        ' the info attached to this box.
                        ClsTmp_Info.Cls_FieldInfo = ClsVal_Info.Clone

                        ClsTmp_Info.Int_GyouNo = IntVal_GyouNo

                        .Cls_DKind.Cls_TextBox(IntTmp_Tag).SetObject = ClsTmp_Info

                        ' Cls_CtrlList grows by one, and the info keeps a reference to the shared
                        ' list. Example: with Int_MIndex 5 and box index 2, the move entry has
                        ' index 5, ItemIndex is 2, the box is appended to the list, and Int_MIndex
                        ' becomes 6.
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_TextBox(IntTmp_Tag))

                        ClsTmp_Info.Cls_CtrlList = .Cls_DKind.Cls_CtrlList

                        'Ver2.0 検索項目追加 循環参照用処理系追加
                        'テキストボックス使用可能フラグ判定
                        With .Cls_DKind

                            ' Looks for the first common-box entry whose Int_TextIndex matches
                            ' this box and records where this box sits in the move list.
                            If .Cls_Common_TextBoxIndexs IsNot Nothing Then

                                If .Cls_Common_TextBoxIndexs.Count > 0 Then

                                    Dim IntCount As Integer
                                    Dim TmpCls_TBox As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.CYRIBEX_TextBoxCommonInfo

                                    For IntCount = 0 To .Cls_Common_TextBoxIndexs.Count - 1

                                        TmpCls_TBox = .Cls_Common_TextBoxIndexs(IntCount)

                                        If TmpCls_TBox.Int_TextIndex = IntTmp_Tag Then

                                            ' EntryCount is read right after AddControl above. If
                                            ' AddControl appends exactly one entry, EntryCount - 1
                                            ' is the index of this box's move entry; for example,
                                            ' three earlier entries give index 3.
                                            TmpCls_TBox.Int_MoveInfoIndex = .Cls_CtrlMoveInfo.EntryCount - 1

                                            Exit For

                                        End If

                                    Next

                                End If

                            End If

                        End With

                    ' A check box is registered only when the slip kind has a Cls_CheckBox array.
                    ' If it has none, nothing is added to either list, but Int_MIndex still
                    ' advances.
                    Case Is = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_CheckBox

                        '相手のコントロールの登録
                        If .Cls_DKind.Cls_CheckBox IsNot Nothing Then

                            Dim MoveInfo_Chk As New CYRIBEXControlMove.NSD_CM_ItemInfo(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetCheckBox, .Int_CStyle, .Int_MIndex, _
                                                                                    True, ClsVal_Info.Bln_NothingMove, .Ctrl_TabPage, .Int_BeforeMoveCount, _
                                                                                    .Int_BeforeMoveSkipCount, .Int_AfterMoveCount1, .Int_AfterMoveCount2)

                            With MoveInfo_Chk

                                .SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo          'スキップグループ番号
                                .SIndexNo = ClsRef_DCSI.Int_SIndex                  'スキップインデックス
                                .AfterDownCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_AfterDownCount
                                .BeforeUpCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_BeforeUpCount
                                .BeforeMoveSkipCount = ClsRef_DCSI.Cls_CM_MInfo.IntCls_BeforeMoveSkipCount

                            End With

                            .Cls_DKind.Cls_CtrlMoveInfo.AddControl(MoveInfo_Chk)

                            Dim ClsTmp_Info_Chk As New CYRIBEX_PG_Text_DenpyoInfo

                            ' A TextIndex of -1 marks the info as belonging to something other
                            ' than a text box. ItemIndex takes the move index, and with no text
                            ' list attached, text-list lookups do not apply.
                            ClsTmp_Info_Chk.Int_TextIndex = -1
                            ClsTmp_Info_Chk.Int_ItemIndex = .Int_MIndex
                            ClsTmp_Info_Chk.Int_CtrlStyle = NSD_D_DDI_ITEM_CTRL_STYLE.Style_CheckBox
                            ClsTmp_Info_Chk.Cls_TextList = Nothing

                            .Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetObject = ClsTmp_Info_Chk

                            .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex))

                            'Ver2.0 検索項目追加 循環参照用処理系追加
                            ClsTmp_Info_Chk.Cls_CtrlList = .Cls_DKind.Cls_CtrlList

                        End If


                    ' Any other style adds a Nothing placeholder, so that later positions in
                    ' Cls_CtrlList stay in step with the move indexes.
                    Case Else

                        'テキストボックス・　チェックボックス以外の場合
                        .Cls_DKind.Cls_CtrlList.Add(Nothing)

                End Select

                ' Runs after every branch, so each control position uses up one index. If an
                ' exception is thrown earlier in the method, this increment is skipped.
                .Int_MIndex += 1

            End With


        Catch ex As Exception

        End Try

    End Sub


#End Region

#Region "テキストボックス　値の初期化のため"

    '******************************************************************************
    '* @Parm         CtrlRef_TextBox
    '* @return       何もなし
    '* @詳細         テキストボックスの中身一切をクリアする
    '******************************************************************************
    Private Sub InitCtrol_TextBoxValue(ByRef CtrlRef_TextBox As CYRIBEXTextBox)


        ' Clears only Text and Tag of the inner TextBox. Colours and handlers are left as they
        ' are, so unlike InitControl_TextBox_SetStdInfo it can be called repeatedly without
        ' stacking handlers.
        Try

            With CtrlRef_TextBox.SetTextBox

                .Text = Nothing
                .Tag = Nothing

            End With

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "FKey設定"

    '*******************************************************************************
    '    機能       : ファンクションキー設定するコントロールの押下キーと可能不可のセット
    '    返り値     : なし
    '*******************************************************************************
    Private Sub SetFKey(ByRef ClsRef_TextBox As CYRIBEXTextBox, _
                        ByVal IntVal_Keys As System.Windows.Forms.Keys)

        ' Adds one key to the list of function keys enabled for the box, creating the info object
        ' and its list only when they are missing.
        Dim TmpClass_FKeyInfo As CYRIBEX_ControlFKeyInfo_EnabledInfo = Nothing

        Try

            If ClsRef_TextBox.FKeyInfo Is Nothing Then

                TmpClass_FKeyInfo = New CYRIBEX_ControlFKeyInfo_EnabledInfo

            Else

                ' When the box already has FKeyInfo, the key is added to the object read from it,
                ' and the write-back further down is skipped.
                TmpClass_FKeyInfo = ClsRef_TextBox.FKeyInfo

            End If

            With TmpClass_FKeyInfo

                If .Cls_Enabled_True_List Is Nothing Then

                    .Cls_Enabled_True_List = New ArrayList

                End If

                ' Duplicates are not checked. Calling with F5 and then F8 gives [F5, F8], and
                ' calling with F5 again adds a second F5.
                .Cls_Enabled_True_List.Add(IntVal_Keys)

            End With

            If ClsRef_TextBox.FKeyInfo Is Nothing Then

                ' Only a newly created info object is attached to the box here, which covers the
                ' first call for that box.
                ClsRef_TextBox.FKeyInfo = TmpClass_FKeyInfo

            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#End Region

End Class
