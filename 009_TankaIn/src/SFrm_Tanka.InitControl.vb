' Builds and wires the input controls of a form that is split across partial class files. Text
' boxes and check boxes get their display behaviour, their position in the input-movement order
' and their maintenance info here. Text boxes can also get help-list dialogs and overwrite links.
' Other helpers count a table's fields, prepare the read/write layout from the current search data
' style, and hand out control references. InitControl_SetMaintenanceCtrlInfo advances counters
' held in the caller's settings object, so it must be called once per item, in item order. Every
' routine ends in an empty Catch, so a failure simply stops that routine.
Imports NSDClass
Imports NSDDialog
Imports NSDControl
Imports NSDGlobal
Imports NSDatabase
Imports NSDDenpyoDataClass
Imports NSDSystemTable
Imports NSDSystemTableWrite
Imports NSDControlMove
Imports NSDImage
Imports NSD_CustomerSystemTable
Imports NSD_GoodsSystemTable
Imports NSDVightClass
Imports NSDDelayData

Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

    '******************************************************************************
    '   機能： メンテナンスコントロール情報設定
    '   返送： 
    '   引数： ClsRef_DCSI As NSD_PG_MaintenanceCtrlSettingInfo   - （I/O）コントロール設定情報
    '   備考：
    '******************************************************************************
    Private Sub InitControl_SetMaintenanceCtrlInfo(ByRef ClsRef_DCSI As NSD_PG_MaintenanceCtrlSettingInfo)
        ' The text and check locals are kept apart; each call uses only one pair, chosen by the
        ' control style.
        Dim Cls_TextItemInfo As NSDControlMove.NSD_CM_ItemInfo
        Dim Cls_TextMaintenanceInfo As NSD_PG_Text_MaintenanceInfo
        Dim Ctrl_TextBox As System.Windows.Forms.Control
        Dim Cls_CheckItemInfo As NSDControlMove.NSD_CM_ItemInfo
        Dim Cls_CheckMaintenanceInfo As NSD_PG_Text_MaintenanceInfo
        Dim Ctrl_CheckBox As System.Windows.Forms.Control

        Try
            With ClsRef_DCSI
                ' Each call uses up one item index, and for text or check boxes one slot in that
                ' control array. Starting from 0/0/0, the styles TextBox, other, CheckBox give:
                ' item 0 to text box 0, list[0] = Nothing for item 1, item 2 to check box 0. That
                ' leaves MIndex=3, TxtBoxIndex=1, CheckBoxIndex=1, and the control list stays
                ' aligned with item numbers.
                Select Case .Int_CStyle
                    Case NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
                        'テキストボックスを入力移動情報に登録する
                        Ctrl_TextBox = .Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetTextBox
                        ' The movement entry carries the control, its style, the item index and
                        ' the tab page; the skip group and S index are copied from the settings
                        ' object just after.
                        Cls_TextItemInfo = New NSDControlMove.NSD_CM_ItemInfo(Ctrl_TextBox, .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage)
                        Cls_TextItemInfo.SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                        Cls_TextItemInfo.SIndexNo = ClsRef_DCSI.Int_SIndex
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(Cls_TextItemInfo)

                        'メンテナンス情報を設定する
                        Cls_TextMaintenanceInfo = New NSD_PG_Text_MaintenanceInfo
                        ' The maintenance info records both the text-box slot and the item number,
                        ' so a handler holding the control can find its place in either numbering.
                        Cls_TextMaintenanceInfo.Int_TextIndex = .Int_TxtBoxIndex
                        Cls_TextMaintenanceInfo.Int_ItemIndex = .Int_MIndex
                        Cls_TextMaintenanceInfo.Int_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
                        ' The whole text-box list is shared by reference, not copied per control.
                        Cls_TextMaintenanceInfo.Cls_TextList = .Cls_DKind.Cls_TextBoxList
                        ' Storing the info in SetObject is what links the control to its item and
                        ' slot.
                        .Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex).SetObject = Cls_TextMaintenanceInfo
                        ' The control is appended before the list reference is stored. Every
                        ' maintenance info points at the same list object, so once all items are
                        ' registered each one sees the full list.
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_TextBox(.Int_TxtBoxIndex))
                        Cls_TextMaintenanceInfo.Cls_CtrlList = .Cls_DKind.Cls_CtrlList

                        ' Only the text-box counter moves here; the check-box counter is
                        ' untouched.
                        .Int_TxtBoxIndex += 1

                    Case NSDControlMove.NSD_CM_Ctrl_Style.Style_CheckBox
                        'チェックボックスを入力移動情報に登録する
                        Ctrl_CheckBox = .Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetCheckBox
                        Cls_CheckItemInfo = New NSDControlMove.NSD_CM_ItemInfo(Ctrl_CheckBox, .Int_CStyle, .Int_MIndex, True, False, .Ctrl_TabPage)
                        Cls_CheckItemInfo.SkipGroupNo = ClsRef_DCSI.Int_SkipGroupNo
                        Cls_CheckItemInfo.SIndexNo = ClsRef_DCSI.Int_SIndex
                        .Cls_DKind.Cls_CtrlMoveInfo.AddControl(Cls_CheckItemInfo)

                        'メンテナンス情報を設定する
                        Cls_CheckMaintenanceInfo = New NSD_PG_Text_MaintenanceInfo
                        ' -1 marks that a check box has no text-box slot, and it gets no text
                        ' list.
                        Cls_CheckMaintenanceInfo.Int_TextIndex = -1
                        Cls_CheckMaintenanceInfo.Int_ItemIndex = .Int_MIndex
                        Cls_CheckMaintenanceInfo.Int_CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_CheckBox
                        Cls_CheckMaintenanceInfo.Cls_TextList = Nothing
                        .Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex).SetObject = Cls_CheckMaintenanceInfo
                        .Cls_DKind.Cls_CtrlList.Add(.Cls_DKind.Cls_CheckBox(.Int_CheckBoxIndex))
                        Cls_CheckMaintenanceInfo.Cls_CtrlList = .Cls_DKind.Cls_CtrlList

                        .Int_CheckBoxIndex += 1

                    Case Else
                        ' Other styles register no control but still take a list position, so list
                        ' index keeps equal to item index.
                        .Cls_DKind.Cls_CtrlList.Add(Nothing)

                End Select

                ' This runs for every style, including the Else branch, so Int_MIndex counts all
                ' items.
                .Int_MIndex += 1
            End With

        Catch ex As Exception
        End Try
    End Sub

    '******************************************************************************
    '   機能： コントロール情報設定（ボタン専用）
    '   返送： 
    '   引数： ClsRef_TextBox As NSDControl.NSDTextBox             - （O）NSDTextBoxコントロール
    '   備考：
    '******************************************************************************
    Private Sub InitControl_Button_SetStdInfo(ByRef ClsRef_TextBox As NSDTextBox)
        ' Handlers are attached only when SetButton is already set. Set_HelpList is what sets it,
        ' so for a text box that should get button focus events it must run first. A second call
        ' attaches the handlers twice.
        Try

            With ClsRef_TextBox
                If (.SetButton IsNot Nothing) Then
                    '********************      登録処理      ************************
                    'NSD_TextBox:フォーカス取得イベント発生
                    AddHandler .Event_ButtonGotFocus, AddressOf Button_GotFocus
                    'NSD_TextBox:フォーカス喪失イベント発生
                    AddHandler .Event_ButtonLostFocus, AddressOf Button_LostFocus
                    '********************************************************************
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub

    '******************************************************************************
    '   機能： コントロール情報設定
    '   返送： 
    '   引数： NSD_OneTableCtrlInfo             - （O）1テーブルのコントロール情報
    '          IntVal_SetIndex As Integer       - （I）ボタンセットインデックス
    '          IntVal_Index As Integer          - （I）コントロールインデックス
    '          IntVal_TableNo As Integer        - （I）連結するテーブル情報
    '   備考：
    '******************************************************************************
    Private Sub InitControl_OneTextBox(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer, ByVal IntVal_TableNo As NSDSystemTable.TableNo)
        Try
            ' IntVal_SetIndex picks the text box inside this table's array. IntVal_Index is a
            ' separate control index stored in IndexNo.
            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)
                '********************      設定処理      ************************
                'NSD_TextBox:フォーカス取得後文字列を選択する
                .GotFocusSelectedText = True
                'NSD_TextBox:フォーカス取得・喪失時に背景色を換える
                .BackColorChange = True
                'NSD_TextBox:フォーカス取得・喪失時にラベルを換える
                .LabelColorChange = True
                'NSD_TextBox:ステータスバーコントロールをセット
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                'NSD_TextBox:ステータスバーコントロール2をセット
                .SetToolStripStatusLabel2 = ToolStripStatusLabel2
                'NSD_TextBox:入力文字列にあわせ移動する
                .InputTextChangeWidth = True
                'NSD_TextBox:連結する文字列長を設定
                .InputTextSize = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                'NSD_TextBox:コントロールインデックスをセット
                .IndexNo = IntVal_Index
                'NSD_TextBox:LEFT-DOWN可能なヘルプリストキー
                .HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                'NSD_TextBox:IMEかな漢字ファイルパス
                .IME_KanaFilePath = StrCls_IME_KanaFilePath
                'NSD_TextBox:連結情報作成
                If (.TableInfo Is Nothing) Then
                    .TableInfo = New NSD_PG_CtrlInfo.NSD_PG_TableInfo
                End If
                ' The cast assumes TableInfo holds an NSD_PG_TableInfo, which is what the line
                ' above creates.
                With CType(.TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo)
                    .TableNo = IntVal_TableNo
                End With
                'NSD_TextBox:コントロール情報設定
                .ParentInfo = ClsRef_CtrlInfo
                '********************************************************************
            End With
        Catch ex As Exception
        End Try
    End Sub

    '******************************************************************************
    '   機能： コントロール情報設定
    '   返送： 
    '   引数： NSD_OneTableCtrlInfo             - （O）1テーブルのコントロール情報
    '          IntVal_SetIndex As Integer       - （I）ボタンセットインデックス
    '          IntVal_Index As Integer          - （I）コントロールインデックス
    '   備考：
    '******************************************************************************
    Private Sub InitControl_OneCheckBox(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer)
        Try
            ' Check boxes get the same colour and status-bar behaviour as text boxes. They get no
            ' index, table info or parent info here.
            With ClsRef_CtrlInfo.Cls_CheckBox(IntVal_SetIndex)
                '********************     コントロール設定     ************************
                'NSD_CheckBox:カーソルキーイベント使用
                .GetCursorKeyEvents = True

                '********************      設定処理      ************************   
                'NSD_CheckBox:下記LostFocus1,2.フォーカス取得・喪失時に背景色を換える
                .BackColorChange = True
                'NSD_CheckBox:フォーカス取得・喪失時にラベルを換える
                .LabelColorChange = True
                'NSD_CheckBox:境界線描画指令
                .PaintBorder = True
                'NSD_CheckBox:ステータスバーコントロールをセット
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                'NSD_TextBox:ステータスバーコントロール2をセット
                .SetToolStripStatusLabel2 = ToolStripStatusLabel2
                '********************************************************************
            End With
        Catch ex As Exception
        End Try
    End Sub

    '******************************************************************************
    '   機能： コントロールの色表示変更
    '   返送： 
    '   引数： CtrlRef_Control()As Control  - （I）コントロール情報
    '   備考：
    '******************************************************************************
    Private Sub InitControl_SetForeColorBlack(ByRef CtrlRef_Control As System.Windows.Forms.Control)
        ' Passing Nothing throws, the empty Catch absorbs it, and the call changes nothing.
        Try
            'コントロールの色表示変更
            CtrlRef_Control.ForeColor = Color.Black
        Catch ex As Exception
        End Try
    End Sub

    '******************************************************************************
    '   機能： テーブル項目の最大インデックスの取得
    '   返送： なし
    '   引数： IntVal_TableNo As Integer           - （I）テーブルアイテムのインデックス
    '          IntVal_DataStyle As Integer         - （I）DataTableのデータスタイル
    '          IntRef_MaxIndex As Integer          - （O）項目最大インデックス
    '          IntRef_TextBoxMaxIndex As Integer   - （O）テキストボックス最大インデックス
    '          IntRef_CheckBoxMaxIndex As Integer  - （O）チェックボックス最大インデックス
    '   備考：
    '******************************************************************************
    Private Sub InitControl_GetMaxCount(ByVal IntVal_TableNo As Integer, _
                                        ByVal IntVal_DataStyle As Integer, _
                                        ByRef IntRef_MaxIndex As Integer, _
                                        ByRef IntRef_TextBoxMaxIndex As Integer, _
                                        ByRef IntRef_CheckBoxMaxIndex As Integer)
        ' All three calls ask for the same table and data style and differ only in what is
        ' counted: all fields, text-box fields, check-box fields. If one call throws, the later
        ' ByRef outputs keep whatever the caller passed in.
        Try
            'テーブルの項目最大インデックスを取得
            IntRef_MaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CType(IntVal_TableNo, TableNo), IntVal_DataStyle, _
                                                                        NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            'テーブルの項目最大インデックスを取得（テキストボックス）
            IntRef_TextBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CType(IntVal_TableNo, TableNo), IntVal_DataStyle, _
                                                                        NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            'テーブルの項目最大インデックスを取得（チェックボックス）
            IntRef_CheckBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(CType(IntVal_TableNo, TableNo), IntVal_DataStyle, _
                                                                        NSD_MAX_INDEX_STYLE.Style_CheckBoxCount, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
        Catch ex As Exception
        End Try
    End Sub

    '******************************************************************************
    '   機能： データ読込み・書込み情報の初期化
    '   返送： なし
    '   引数： ClsVal_DataReadWriteInfo As NSD_PG_DataReadWriteInfo  - （I）データ読込み書込み情報
    '          BlnVal_InputOk() As Boolean                           - （I）入力チェックOKリスト
    '   備考：
    '******************************************************************************
    Private Sub Init_DataReadWriteInfo(ByRef ClsRef_DataReadWriteInfo As NSD_PG_DataReadWriteInfo, ByVal BlnVal_InputOk() As Boolean)
        ' BlnVal_InputOk is not read in this routine.
        Dim TableNo As TableNo

        Try
            ' A new object replaces whatever the caller passed, because the parameter is ByRef.
            ClsRef_DataReadWriteInfo = New NSD_PG_DataReadWriteInfo

            'テーブルのデータレイアウトを読込みする
            With ClsRef_DataReadWriteInfo
                'データアクセスに使用するテーブルＩＤを設定する
                Select Case (IntCls_SearchDataStyle)
                    Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                        'データアクセスに使用するテーブルＩＤを設定する
                        TableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo

                        'テーブルのデータレイアウトを読込みする
                        Call SetReadDataInfo(.Obj_ClsData, .Int_TableFileNoList, TableNo, .Int_LinkDataInfo)

                    Case NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                        'データアクセスに使用するテーブルＩＤを設定する
                        TableNo = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo

                        'テーブルのデータレイアウトを読込みする
                        Call SetReadDataInfo(.Obj_ClsData, .Int_TableFileNoList, TableNo, .Int_LinkDataInfo)

                End Select

            End With

        Catch ex As Exception

        End Try
    End Sub

    '******************************************************************************
    '   機能： データの取得前の処理（「1テーブルのコントロール情報の登録と再描画」を行った後、コントロール情報を求めてくる）
    '   関連： 入力移動系（コントロール情報の上書、入力移動制御設定）
    '   返送： なし
    '   引数： ClsVal_TableCtrlIndexInfo As NSDTableItemIndexInfo 
    '          - （I）テーブル項目のインデックス情報
    '          ClsRef_TextBox As NSD_OneTableCtrlInfo
    '          - （O）コントロール情報
    '   備考： 
    '******************************************************************************
    Private Sub Set_AddChangeGetTextBox(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, _
                                        ByVal ClsVal_TableCtrlIndexInfo As NSDTableItemIndexInfo)
        ' Outer positions and the numbers stored in each list are both table item indices. Both
        ' are mapped to text-box slots through ClsVal_TableCtrlIndexInfo.Items.
        Dim Int_I As Integer
        Dim Int_J As Integer
        Dim ItemIndex As Integer
        Try

            '上書きコントロール
            For Int_I = 0 To ClsRef_AddChangeGetTextBoxList.Length - 1
                If (ClsRef_AddChangeGetTextBoxList(Int_I) IsNot Nothing) Then

                    ' An empty list skips the loop but is still cleared and released below.
                    If (ClsRef_AddChangeGetTextBoxList(Int_I).Count <> 0) Then
                        For Int_J = 0 To ClsRef_AddChangeGetTextBoxList(Int_I).Count - 1

                            'テーブル項目インデックスからコントロールインデックスを求める
                            ItemIndex = ClsVal_TableCtrlIndexInfo.Items(Int_I)

                            ' This slot is the same for every inner iteration, so one text box
                            ' collects all the sources in its list.
                            With ClsRef_CtrlInfo.Cls_TextBox(ItemIndex)
                                'NSD_TextBox:テキストボックスにコントロールの上書きをする
                                .AddChangeGetTextBox(ClsRef_CtrlInfo.Cls_TextBox(ClsVal_TableCtrlIndexInfo.Items(CInt(ClsRef_AddChangeGetTextBoxList(Int_I)(Int_J)))))
                            End With
                        Next
                    End If

                    ' Each list is used once. After clearing and releasing, a repeat call skips
                    ' that position because the entry is Nothing.
                    ClsRef_AddChangeGetTextBoxList(Int_I).Clear()
                    ClsRef_AddChangeGetTextBoxList(Int_I) = Nothing
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

    '******************************************************************************
    '   機能： オブジェクトとコントロールを関連付ける
    '   返送： 
    '   引数： ObjRef_Object()               - （O）取得するオブジェクト
    '          ObjRef_Ctrl()                 - （I）設定するコントロール
    '   備考：
    '******************************************************************************
    Private Sub SetObjCtrol(ByRef ObjRef_Object As Object, ByRef ObjRef_Ctrl As Object)
        ' Clearing first does not change the result. The caller's ByRef variable ends up
        ' referencing the same object as ObjRef_Ctrl.
        Try

            ObjRef_Object = Nothing
            ObjRef_Object = ObjRef_Ctrl

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Makes a text box into a help-list field. It sets the dialog taken from Cls_HelpList by table
    ''' number, the list button, link info with table index and auto-search flag, and other-form
    ''' info carrying the write button.
    ''' </summary>
    Private Sub Set_HelpList(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, ByVal IntVal_SetIndex As Integer, _
                             ByVal IntVal_TableNo As NSDSystemTable.TableNo, ByVal ClsVal_ListButton As System.Windows.Forms.Button, ByVal ClsVal_WritePgButton As System.Windows.Forms.Button, _
                             ByVal BlnVal_LostFocusDataChange As Boolean, ByVal BlnVal_AutoSearch As Boolean, _
                             Optional ByVal IntVal_LinkSourceTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown)
        Dim TableIndex As Integer
        Try
            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)
                'NSD_TextBox:他のフォロームで編集時値が変わったのをキーボードの場合読み込みイベントでもチェックする
                .LostFocusDataChange = BlnVal_LostFocusDataChange
                'NSD_TextBox:データリストフォーム（ダイアログ）をセットする
                If (Cls_HelpList.Length - 1 >= IntVal_TableNo) Then
                    .SetDialogForm = Cls_HelpList(IntVal_TableNo)

                    ' LinkSourceTableNo is written only when the caller supplies it. The default
                    ' Tbl_Unknown leaves the dialog as it was. The cast requires the dialog to be
                    ' an SFrm_HelpList.
                    If (IntVal_LinkSourceTableNo <> TableNo.Tbl_Unknown) Then
                        CType(.SetDialogForm, SFrm_HelpList).LinkSourceTableNo = IntVal_LinkSourceTableNo
                    End If
                End If

                'NSD_TextBox:リスト作成ボタンコントロールをセットする
                .SetButton = ClsVal_ListButton

                'テーブル情報よりテーブルインデックスの検索
                TableIndex = ClsPub_SystemTableWrite.GetTableNoIndex(IntVal_TableNo, -1)

                ' A button that already has an image keeps it. Otherwise it takes image 0 from the
                ' shared list, but only if that list exists and is not empty.
                If (ClsVal_WritePgButton IsNot Nothing) Then
                    If (ClsVal_WritePgButton.Image Is Nothing) Then
                        'イメージリストが存在すれば
                        If (ClsPub_PgImage IsNot Nothing AndAlso ClsPub_PgImage.IMGList IsNot Nothing AndAlso ClsPub_PgImage.IMGList.Images.Count > 0) Then
                            'ヘルプボタンイメージカスタマイズ
                            ClsVal_WritePgButton.ImageList = ClsPub_PgImage.IMGList
                            ClsVal_WritePgButton.ImageIndex = 0
                        End If
                    End If
                End If

                'NSD_TextBox:Liskボタンがクリックされた時に3.処理を行うオブジェクト情報を設定する
                .SetLinkInfoObject = New NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo(IntVal_TableNo, TableIndex)
                ' The flag goes onto the link info just created, so each call replaces the earlier
                ' link settings along with the flag.
                CType(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).BlnCls_AutoSearch = BlnVal_AutoSearch
                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList

                'NSD_TextBox:他フォーム起動時に3.処理を行うオブジェクト情報を設定する
                .SetOtherFormObject = New NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo(IntVal_TableNo, ClsVal_WritePgButton)
            End With

        Catch ex As Exception

        End Try
    End Sub

    '******************************************************************************
    '   機能： コントロールデータ、データバッファテーブル情報書き込み（相手がどんなコントロールの場合でも可）
    '   返送： テーブル情報（この情報は１レコード単位で使用する）
    '   引数： NSD_PG_CtrlTableInfo       - （I) コントロールとテーブルの関連付け情報
    '          ClsVal_DataReadWriteInfo    - （I) 読込み・書込みテーブル情報
    '          Int64Val_DataRecodeNo       - （I) 書込み対象のレコード番号
    '          NSD_PG_TextBoxHelpInfo      - （O) 次に処理を行うヘルプ情報
    '   備考： 
    '******************************************************************************
    Private Sub SetAnyCtrlToDataBuffer(ByVal IntVal_Style As NSDClass.NSD_PG_SetCtrlBuffStyle, ByVal IntVal_TableInfo As NSD_PG_CtrlTableInfo, _
                                       ByVal Int64Val_DataRecodeNo As Int64, ByRef ClsRef_TableInfo As Object)
        Try

        Catch ex As Exception

        End Try
    End Sub
End Class
