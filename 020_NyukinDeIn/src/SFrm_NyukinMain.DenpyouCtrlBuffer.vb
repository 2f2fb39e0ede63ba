' Configures the entry controls of a voucher-kind control set and copies values between those
' controls and receipt header and detail structures. The setup methods attach calendar and
' help-list buttons, dialogs, link info, colours and input rules to text boxes and check boxes;
' InitControl_OneTextBoxItem reads the buttons and other-form info that Set_HelpList and
' Set_DateButton attach, so it has to run after them. Set_AddressToZipCode only records table item
' indices in per-index ArrayLists, and Set_AddChangeGetTextBox later turns those indices into text
' box links and empties the lists. SetControlToBuff_Denpyou walks the receipt table's fields by
' index and reads or writes each structure field by name through reflection, with the thread
' culture set to invariant for the whole walk. Every setup method silently swallows exceptions, so
' a bad index leaves a control partly configured with no error, while both conversion methods
' rethrow.
Option Explicit On

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

#Region "クラス内変数"
    '*******************************************
    '***** 伝票コントロール生成関連(ボタン画像)
    '*******************************************

    '*******************************************
    '***** 伝票コントロール生成関連(ヘルプリスト)
    '*******************************************

    '*******************************************
    '***** 伝票コントロール生成関連(かなIME)
    '*******************************************

#End Region

#Region "伝票コントロール生成関連メソッド"
#Region "住所から郵便番号共通メソッド"
    ''' <summary>
    ''' 住所から郵便番号共通メソッド
    ''' </summary>
    ''' <param name="ClsRef_DKind">(INOUT)SetIndexコントロールを保持する伝票種類情報</param>
    ''' <param name="IntVal_SetIndex">(IN)設定するコントロールインデックス</param>
    ''' <param name="IntVal_Index">(IN)基本設定コントロールインデックス</param>
    ''' <param name="ClsRef_AddChangeGetTextBoxList">(INOUT)追加変更テキストリストボックス</param>
    ''' <param name="ClsVal_SetOtherTextBox">設定する住所テキストボックス</param>
    ''' <param name="IntVal_AddressTextBoxCount">(IN)連続する住所のテキストボックス数</param>
    ''' <remarks></remarks>
    Private Sub Set_AddressToZipCode(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                     ByVal IntVal_SetIndex As Integer, _
                                     ByVal IntVal_Index As Integer, _
                                     ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, _
                                     ByVal ClsVal_SetOtherTextBox As TextBox, _
                                     ByVal IntVal_AddressTextBoxCount As Integer)
        ' Makes the text box at IntVal_SetIndex push address-to-zip changes into
        ' ClsVal_SetOtherTextBox. It also queues the table item indices of the whole address run
        ' for Set_AddChangeGetTextBox, which must be called later to turn them into real links.
        ' ClsRef_AddChangeGetTextBoxList(IntVal_Index) must already hold an ArrayList. If it is
        ' Nothing, the exception is swallowed and LostFocusDataChange is never set.
        Try
            With ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
                .SetOtherTextBox = ClsVal_SetOtherTextBox
                .ChangeOtherTextString = True
                .ChangeOtherTextNotInputString = True
                .OtherTextChangeStyle = NSDTextBox.NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_AddressToZipCode

                '連続する住所のコントロールを追加する
                For intcnt As Integer = IntVal_Index - (IntVal_AddressTextBoxCount - 1) To IntVal_Index
                    ' Adds the IntVal_AddressTextBoxCount consecutive indices that end at
                    ' IntVal_Index. For example, index 7 with count 3 adds 5, 6 and 7. A count of
                    ' 1 adds only 7, and a count of 0 or less adds nothing because the start is
                    ' above the end. The control's own index is always part of a non-empty run.
                    ClsRef_AddChangeGetTextBoxList(IntVal_Index).Add(intcnt)
                Next

                ' Set last, so it stays unset if any step above throws.
                .LostFocusDataChange = True
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "カレンダーボタン設定共通メソッド"
    ''' <summary>
    ''' カレンダーボタン設定共通メソッド
    ''' </summary>
    ''' <param name="ClsRef_DKind">(INOUT)SetIndexコントロールを保持する伝票種類情報</param>
    ''' <param name="IntVal_SetIndex">(IN)設定するコントロールインデックス</param>
    ''' <param name="ClsVal_DateButton">(IN)カレンダーボタン</param>
    ''' <remarks></remarks>
    Private Sub Set_DateButton(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                               ByVal IntVal_SetIndex As Integer, _
                               ByVal ClsVal_DateButton As Button)
        ' Attaches a calendar button and a new Dialog_Calender to the text box. Each call creates
        ' its own dialog instance, so text boxes set up this way never share one.
        Try
            With ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
                .SetButton = ClsVal_DateButton
                .SetDialogForm = New Dialog_Calender()
                ' The dialog's Tag holds its month calendar control, so it can be reached through
                ' the generic SetDialogForm reference without casting to Dialog_Calender.
                .SetDialogForm.Tag = CType(.SetDialogForm, Dialog_Calender).Month_Calender
                .LostFocusDataChange = True
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "ヘルプリスト設定共通メソッド"
    ''' <summary>
    ''' ヘルプリスト設定共通メソッド
    ''' </summary>
    ''' <param name="ClsRef_DKind">(INOUT)SetIndexコントロールを保持する伝票種類情報</param>
    ''' <param name="IntVal_SetIndex">(IN)設定するコントロールインデックス</param>
    ''' <param name="IntVal_TableNo">(IN)設定するテーブル番号</param>
    ''' <param name="ClsVal_ListButton">(IN)一覧ボタン</param>
    ''' <param name="ClsVal_WritePgButton">(IN)登録ボタン</param>
    ''' <param name="BlnVal_LostFocusDataChange">(IN)フォーカスを失った時データを変更するかどうかフラグ</param>
    ''' <param name="BlnVal_AutoSearch">(IN)自動検索するかどうかフラグ</param>
    ''' <param name="IntVal_LinkSourceTableNo">(IN)連動元テーブル番号(OPTION)</param>
    ''' <remarks></remarks>
    Private Sub Set_HelpList(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                             ByVal IntVal_SetIndex As Integer, _
                             ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                             ByVal ClsVal_ListButton As Button, _
                             ByVal ClsVal_WritePgButton As Button, _
                             ByVal BlnVal_LostFocusDataChange As Boolean, _
                             ByVal BlnVal_AutoSearch As Boolean, _
                             Optional ByVal IntVal_LinkSourceTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown)
        ' Turns the text box into a help-list field for IntVal_TableNo. It wires the list button,
        ' link info for table lookup, and an other-form object that carries the register button.
        ' SetLinkSettingStyle and InitControl_OneTextBoxItem both depend on the objects created
        ' here, so this must run before them.
        Try
            With ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
                .LostFocusDataChange = BlnVal_LostFocusDataChange
                ' The dialog comes from the Cls_HelpList array by table number. Every text box set
                ' up with the same table therefore holds the same form object, and the
                ' LinkSourceTableNo written below applies to all of them.
                .SetDialogForm = Cls_HelpList(IntVal_TableNo)
                ' Tbl_Unknown is the default of the optional parameter and means no link source.
                ' In that case the shared form's existing LinkSourceTableNo is left unchanged.
                If IntVal_LinkSourceTableNo <> NSDSystemTable.TableNo.Tbl_Unknown Then
                    CType(.SetDialogForm, SFrm_HelpList).LinkSourceTableNo = CInt(IntVal_LinkSourceTableNo)
                End If
                .SetButton = ClsVal_ListButton
                ' The table's index is looked up once here and passed into the link info below.
                Dim intcnt As Integer = ClsPub_SystemTableWrite.GetTableNoIndex(IntVal_TableNo, -1)
                ' A default image is applied only when the register button has none and the shared
                ' image list has at least one image. Index 0 of that list is used, and a button
                ' that already has an image keeps it.
                If ClsVal_WritePgButton.Image Is Nothing AndAlso ClsPub_PgImage IsNot Nothing AndAlso ClsPub_PgImage.IMGList IsNot Nothing AndAlso ClsPub_PgImage.IMGList.Images.Count > 0 Then
                    ' 画像が設定されていない
                    ClsVal_WritePgButton.ImageList = ClsPub_PgImage.IMGList
                    ClsVal_WritePgButton.ImageIndex = 0
                End If
                ' The link info is created before its AutoSearch flag is set on the next line,
                ' because the cast there needs a non-null object.
                .SetLinkInfoObject = New NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo(IntVal_TableNo, intcnt)
                CType(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).BlnCls_AutoSearch = BlnVal_AutoSearch
                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList
                .SetOtherFormObject = New NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo(IntVal_TableNo, ClsVal_WritePgButton)
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "NSD_PG_Text_LinkInfoセット共通メソッド"
    ''' <summary>
    ''' NSD_PG_Text_LinkInfoの連動設定スタイルセット
    ''' </summary>
    ''' <param name="ClsRef_Text">(INOUT)NSD_PG_Text_LinkInfo設定元</param>
    ''' <param name="IntVal_Style">(IN)設定値</param>
    ''' <remarks></remarks>
    Private Sub SetLinkSettingStyle(ByRef ClsRef_Text As NSDTextBox, _
                                    ByVal IntVal_Style As NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo.NSD_PG_TEXT_LINK_SETTING_STYLE)
        ' Sets the link setting style on the text box's link info object. When Set_HelpList has
        ' not run for this box, SetLinkInfoObject is Nothing and the call does nothing, so it must
        ' follow Set_HelpList.
        Try
            If ClsRef_Text.SetLinkInfoObject IsNot Nothing Then
                CType(ClsRef_Text.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).IntCls_SettingStyle = IntVal_Style
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "テキストボックスコントロール(単一)生成共通メソッド"
    ''' <summary>
    ''' テキストボックスコントロール生成共通メソッド(単一)
    ''' </summary>
    ''' <param name="ClsRef_DKind">(INOUT)SetIndexコントロールを保持する伝票種類情報</param>
    ''' <param name="IntVal_SetIndex">(IN)設定するコントロールインデックス</param>
    ''' <param name="IntVal_Index">(IN)基本設定コントロールインデックス</param>
    ''' <param name="IntVal_DataStyle">(IN)データの形式</param>
    ''' <remarks></remarks>
    Private Sub InitControl_OneTextBox(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                       ByVal IntVal_SetIndex As Integer, _
                                       ByVal IntVal_Index As Integer, _
                                       ByVal IntVal_DataStyle As Integer)
        ' Applies the baseline behaviour shared by every text box: selection on focus, colour
        ' changes, a status-bar label, the input width and size, the help key and the IME kana
        ' file path. The setup methods only read IndexNo and StyleNo, and ParentInfo points back
        ' to the owning voucher-kind object.
        Try
            With ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
                ' Accepts all input by default. InitControl_OneTextBoxItem overwrites this with
                ' the table item's own input rule when it runs afterwards.
                .InputString = NSDTextBox.INPUT_STRING.All

                .GotFocusSelectedText = True
                .BackColorChange = True
                .LabelColorChange = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .InputTextChangeWidth = True
                .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                .IndexNo = IntVal_Index
                .StyleNo = IntVal_DataStyle
                .HelpOnKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList
                .IME_KanaFilePath = StrCls_IME_KanaFilePath
                ' 親情報設定
                .ParentInfo = ClsRef_DKind
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "テキストボックスコントロール(単一)ボタン設定以外初期設定共通メソッド(システムテーブル設定付き)"
    ''' <summary>
    ''' テキストボックスコントロール(単一)ボタン設定以外初期設定共通メソッド(システムテーブル設定付き)
    ''' </summary>
    ''' <param name="ClsRef_DKind">(INOUT)SetIndexコントロールを保持する伝票種類情報</param>
    ''' <param name="IntVal_SetIndex">(IN)設定するコントロールインデックス</param>
    ''' <param name="IntVal_Index">(IN)基本設定コントロールインデックス</param>
    ''' <param name="ClsVal_TableItemInputInfo">(IN)入力可能コントロール情報</param>
    ''' <param name="BlnVal_ButtonImageSkip">(IN)ボタン画像設定不要フラグ</param>
    ''' <remarks></remarks>
    Private Sub InitControl_OneTextBoxItem(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                           ByVal IntVal_SetIndex As Integer, _
                                           ByVal IntVal_Index As Integer, _
                                           ByVal ClsVal_TableItemInputInfo As NSDSystemTableWrite.NSDTableItemInputInfo, _
                                           ByVal BlnVal_ButtonImageSkip As Boolean)
        ' Applies the per-item settings from the system table to the text box at IntVal_SetIndex:
        ' message, input rule, IME mode, read-only state, colours and button image. IntVal_Index
        ' selects the table item, so it must be within ClsVal_TableItemInputInfo.Items. Because it
        ' reads SetButton and SetOtherFormObject, it has to run after Set_HelpList or
        ' Set_DateButton for those buttons to be disabled or given an image.
        Try
            With ClsRef_DKind.Cls_TextBox(IntVal_SetIndex)
                ' The item name becomes the status message. Text is appended to it further down
                ' only when the name is not empty.
                .InputCustomMsg = ClsVal_TableItemInputInfo.Items(IntVal_Index).Str_Name

                .InputString = ClsVal_TableItemInputInfo.Items(IntVal_Index).Txt_InputString
                .SetTextBox.ImeMode = ClsVal_TableItemInputInfo.Items(IntVal_Index).Txt_IMEMode
                .SetTextBox.ReadOnly = ClsVal_TableItemInputInfo.Items(IntVal_Index).Txt_ReadOnly
                ' A read-only item disables both the list or calendar button and the register
                ' button, if either is attached. This way the value cannot be changed through a
                ' dialog either.
                If ClsVal_TableItemInputInfo.Items(IntVal_Index).Txt_ReadOnly Then
                    ' 入力を拒否する場合
                    If .SetButton IsNot Nothing Then
                        ' ボタンあり
                        .SetButton.Enabled = False
                    End If
                    If .SetOtherFormObject IsNot Nothing AndAlso _
                       CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button IsNot Nothing Then
                        ' その他のボタン設定済み
                        CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button.Enabled = False
                    End If
                End If
                ' The colour depends on the ReadOnly value just assigned. RGB returns an OLE
                ' colour integer, so FromOle converts it into a light grey Color for read-only
                ' boxes, and editable boxes get white.
                If .SetTextBox.ReadOnly Then
                    ' 変更できないテキストボックス
                    .SetTextBox.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(241, 241, 241))
                Else
                    ' 変更できるテキストボックス
                    .SetTextBox.BackColor = Color.White
                End If
                .LostFocusColor = Color.White

                If NSDIsNullOrEmpty(.InputCustomMsg) = False Then
                    .InputCustomMsg = .InputCustomMsg & "を入力します。"
                End If

                ' The image is applied only when a button is attached, a shared image exists and
                ' the caller did not ask to skip it. Each button gets its own Clone of the shared
                ' image rather than the shared instance.
                If Not .SetButton Is Nothing AndAlso Not Cls_DropDownComboButtonImage Is Nothing AndAlso BlnVal_ButtonImageSkip = False Then
                    ' ボタン画像設定
                    .SetButton.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, System.Drawing.Image)
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "チェックボックスコントロール共通(単一)メソッド"
    ''' <summary>
    ''' チェックボックスコントロール共通(単一)メソッド
    ''' </summary>
    ''' <param name="ClsRef_DKind">(INOUT)SetIndexコントロールを保持する伝票種類情報</param>
    ''' <param name="IntVal_SetIndex">(IN)設定するコントロールインデックス</param>
    ''' <param name="IntVal_Index">(IN)基本設定コントロールインデックス</param>
    ''' <param name="IntVal_DataStyle">(IN)データの形式</param>
    ''' <remarks></remarks>
    Private Sub InitControl_OneCheckBox(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                        ByVal IntVal_SetIndex As Integer, _
                                        ByVal IntVal_Index As Integer, _
                                        ByVal IntVal_DataStyle As Integer)
        ' Gives the check box at IntVal_SetIndex the shared check box behaviour: cursor key
        ' handling, background and label colour changes, a painted border and the status-bar
        ' label. Only the set index affects the result.
        Try
            With ClsRef_DKind.Cls_CheckBox(IntVal_SetIndex)
                .GetCursorKeyEvents = True
                .BackColorChange = True
                .LabelColorChange = True
                .PaintBorder = True
                .SetToolStripStatusLabel = ToolStripStatusLabel1
            End With
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "追加変更テキストボックスリスト共通メソッド"
    ''' <summary>
    ''' 追加変更テキストボックスリスト共通メソッド
    ''' </summary>
    ''' <param name="ClsRef_DKind">(INOUT)SetIndexコントロールを保持する伝票種類情報</param>
    ''' <param name="ClsRef_AddChangeGetTextBoxList">(INOUT)追加変更テキストリストボックス</param>
    ''' <param name="ClsVal_TableCtrlIndexInfo">(IN)Cls_TextBoxコントロールインデックス格納クラス</param>
    ''' <remarks></remarks>
    Private Sub Set_AddChangeGetTextBox(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                        ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, _
                                        ByVal ClsVal_TableCtrlIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo)
        ' Resolves the queued index lists into real links. Position i of the list array is a table
        ' item index, and each stored value is another table item index. Both are mapped through
        ' ClsVal_TableCtrlIndexInfo.Items to control indices, and the target box is added to the
        ' source box. For example, if list(7) is {5, 6, 7} and Items maps 5→12, 6→13 and 7→14,
        ' then text box 14 receives boxes 12, 13 and 14, including itself.
        Try
            Dim intMainLoopCnt As Integer
            Dim intSubLoopCnt As Integer
            Dim intGetIndex As Integer

            ' 追加取得
            For intMainLoopCnt = 0 To ClsRef_AddChangeGetTextBoxList.Length - 1
                ' Positions that never received a list are skipped. This also makes a second call
                ' a no-op, because processed positions are set to Nothing below.
                If ClsRef_AddChangeGetTextBoxList(intMainLoopCnt) IsNot Nothing Then
                    If ClsRef_AddChangeGetTextBoxList(intMainLoopCnt).Count <> 0 Then
                        For intSubLoopCnt = 0 To ClsRef_AddChangeGetTextBoxList(intMainLoopCnt).Count - 1
                            ' The control index of the source box depends only on the outer
                            ' position. It is recomputed on each inner pass with the same result.
                            intGetIndex = ClsVal_TableCtrlIndexInfo.Items(intMainLoopCnt)
                            With ClsRef_DKind.Cls_TextBox(intGetIndex)
                                .AddChangeGetTextBox(ClsRef_DKind.Cls_TextBox(ClsVal_TableCtrlIndexInfo.Items(ClsRef_AddChangeGetTextBoxList(intMainLoopCnt)(intSubLoopCnt))))
                            End With
                        Next
                    End If
                    ' The lists are used up here. Each processed entry is emptied and released, so
                    ' later calls do not add the same links twice.
                    ClsRef_AddChangeGetTextBoxList(intMainLoopCnt).Clear()
                    ClsRef_AddChangeGetTextBoxList(intMainLoopCnt) = Nothing

                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "フォーム一覧の黒色設定"
    ''' <summary>
    ''' フォーム一覧の黒色設定
    ''' </summary>
    ''' <param name="CtrlRef_Control"></param>
    ''' <remarks></remarks>
    Private Sub InitCtrol_SetForeColorBlack(ByRef CtrlRef_Control As Control)
        ' Sets the control's text colour to black. Any exception, such as from a Nothing control,
        ' is swallowed.
        Try
            CtrlRef_Control.ForeColor = Color.Black
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "画面→構造体領域変換(入金伝票)"
    ''' <summary>
    ''' 画面→構造体領域変換(入金伝票)
    ''' </summary>
    ''' <param name="ClsRef_NyukinHeader">(INOUT)入金ヘッダーデータ</param>
    ''' <param name="ClsRef_NyukinMeisai">(INOUT)入金明細データ配列</param>
    ''' <remarks></remarks>
    Private Sub SetControlToBuff_NyukinDenpyou(ByRef ClsRef_NyukinHeader As NSDSystemTable.NSDTbl_NyuukinDenpyou, _
                                               ByRef ClsRef_NyukinMeisai() As NSDSystemTable.NSDTbl_NyuukinMeisai)

        ' Prepares the receipt header and a detail array sized for the first voucher kind, then
        ' fills both from the screen in CtrlToBuffer mode. Exceptions are rethrown, so a failure
        ' reaches the caller instead of leaving half-filled buffers without notice.
        Try
            Dim denpydat As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo '伝票種類情報
            Dim intMeisaiCnt As Integer
            Dim intMeisaiLoopCount As Integer

            ' Always uses the first entry of Cmb_DenpyouKind. If the combo box is empty, this
            ' throws and the exception is rethrown.
            denpydat = Cmb_DenpyouKind.Items(0)

            ' 明細最大数取得
            intMeisaiCnt = ClsPub_SystemTableWrite.GetMaxMeisaiCount(CType(denpydat.Int_SaikenStyle, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND), 0)

            ' ヘッダー
            If ClsRef_NyukinHeader Is Nothing Then ClsRef_NyukinHeader = New NSDSystemTable.NSDTbl_NyuukinDenpyou

            ' ReDim Preserve keeps existing detail objects up to the new size, drops any beyond
            ' it, and also works when the array starts as Nothing. For example, a maximum of 5
            ' gives indices 0 to 4, and a maximum of 0 gives an empty array.
            ReDim Preserve ClsRef_NyukinMeisai(intMeisaiCnt - 1)
            ' Only empty slots get new objects, so details passed in by the caller are reused and
            ' overwritten instead of replaced.
            For intMeisaiLoopCount = 0 To ClsRef_NyukinMeisai.Length - 1
                If ClsRef_NyukinMeisai(intMeisaiLoopCount) Is Nothing Then
                    ClsRef_NyukinMeisai(intMeisaiLoopCount) = New NSDSystemTable.NSDTbl_NyuukinMeisai
                End If
            Next

            Call SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, _
                                                     ClsRef_NyukinHeader, _
                                                     ClsRef_NyukinMeisai, _
                                                     denpydat, _
                                                     0)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "画面→構造体領域変換(入金伝票)"
    ''' <summary>
    ''' 画面→構造体領域変換(入金伝票)
    ''' </summary>
    ''' <param name="IntVal_Style">(IN)実行内容種類(BufferToCtrl:構造体→画面 CtrlToBuffer:画面→構造体)</param>
    ''' <param name="ClsRef_Obj">(INOUT)戻り値を取得する構造体配列</param>
    ''' <param name="ClsVal_DKind">(IN)コントロール情報を保持する伝票種類情報</param>
    ''' <param name="IntVal_DataNo">(IN)データ領域に置き換える場合のデータ番号(1から)</param>
    ''' <remarks></remarks>
    Private Sub SetControlToBuff_Denpyou(ByVal IntVal_Style As NSDClass.NSD_PG_SetCtrlBuffStyle, _
                                         ByRef ClsRef_Obj As Object, _
                                         ByVal ClsVal_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                         ByVal IntVal_DataNo As Integer)
        ' The caller's culture is saved before the Try so that the Finally block can always
        ' restore it.
        Dim BaseCultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Try
            ' Invariant culture keeps IsDate, CDate, Convert.ToInt32 and the "/" in yyyy/MM/dd
            ' independent of the user's locale. Under a culture whose date separator is ".",
            ' Format would otherwise write "." instead of "/".
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            Dim ClsLoc_CalcInfo As New NSDClass.NSD_CalcInfo '計算データ保持クラス

            Dim enmLoc_TableNo As NSDSystemTable.TableNo 'テーブル番号
            Dim intLoc_TableItemMaxIndexCnt As Integer 'テーブル項目数

            enmLoc_TableNo = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
            ' Both loops run from 0 through this value inclusive, so it is treated as the highest
            ' field index rather than as a count.
            intLoc_TableItemMaxIndexCnt = ClsPub_SystemTableWrite.GetTableFieldMaxCount(enmLoc_TableNo, IntVal_DataNo, _
                                                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, _
                                                                                        NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Maps each table field index to the index of its control in Cls_TextBox or
            ' Cls_CheckBox.
            Dim ClsLoc_TableCtrlIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo = _
                                                                ClsPub_SystemTableWrite.TableCtrlIndex(enmLoc_TableNo, _
                                                                                                       IntVal_DataNo)

            Dim intLoc_LoopCnt As Integer = 0 'ループカウンタ
            Dim ClsLoc_StrcInfo As New NSDStrcInfo '構造体情報
            Select Case IntVal_Style
                Case NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl
                    ' バッファ→コントロール
                    Dim ClsLoc_Date As New NSDDate '日付クラス
                    For intLoc_LoopCnt = 0 To intLoc_TableItemMaxIndexCnt
                        Dim ClsLoc_TableInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                        ' The third argument starts as Nothing and is used below only when a name
                        ' comes back, so the loop relies on this call filling it for every field
                        ' that has a name.
                        Dim strLoc_FieldName As String = ClsPub_SystemTableWrite.GetTableFieldName(enmLoc_TableNo, intLoc_LoopCnt, ClsLoc_TableInfo, IntVal_DataNo)
                        Dim intLoc_CtrlArrayIndex As Integer = ClsLoc_TableCtrlIndexInfo.Items(intLoc_LoopCnt)
                        ' Fields without a name are skipped, and their controls keep whatever they
                        ' already show.
                        If String.IsNullOrEmpty(strLoc_FieldName) = False Then
                            ' フィールド名が存在する
                            Dim intLoc_Loop As Integer = 0
                            Select Case ClsLoc_TableInfo.Int_ControlKind
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                    ' A bit test, so the combo box rule wins even when other
                                    ' special-style bits are set too.
                                    If (ClsLoc_TableInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                        ' 項目コンボボックス指定値設定
                                        With ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetComboBox
                                            For intLoc_Loop = 0 To .Items.Count - 1
                                                Dim x As NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo = .Items(intLoc_Loop)
                                                ' Selects the first combo box item whose use kind
                                                ' equals the structure field's value, compared with
                                                ' late binding. If no item matches, SelectedIndex is
                                                ' left as it was.
                                                If x.Int_UseKind = ClsRef_Obj.GetType.GetField(strLoc_FieldName).GetValue(ClsRef_Obj) Then
                                                    .SelectedIndex = intLoc_Loop
                                                    Exit For
                                                End If
                                            Next
                                        End With
                                    ElseIf (ClsLoc_TableInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue) <> 0 Then
                                        ' IDから読込
                                        Dim ClsLoc_DataObj As Object = Nothing ' 読込テーブルデータ用退避バッファ
                                        ' Zero doubles as no ID. A field that is Nothing or not
                                        ' numeric also ends up as 0 and clears the box.
                                        Dim lngLoc_ReadID As Long = 0

                                        Dim objReadValue As Object = ClsRef_Obj.GetType.GetField(strLoc_FieldName).GetValue(ClsRef_Obj)
                                        If objReadValue IsNot Nothing AndAlso IsNumeric(objReadValue) Then
                                            lngLoc_ReadID = CLng(objReadValue)
                                        End If

                                        If lngLoc_ReadID = 0 Then
                                            ' Clearing the Tag matters because CtrlToBuffer writes
                                            ' the Tag back as the ID, so a stale Tag would save
                                            ' the previous record's ID.
                                            ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Tag = Nothing
                                            ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Text = Nothing
                                        Else
                                            Dim intLoc_GetRecCnt As Integer = 0 '取得レコード数
                                            ' The linked table number selects the data file to
                                            ' read the record from.
                                            Dim enmLoc_FileNo As NSDDataFile.NSD_FILE_NO = DirectCast(ClsPub_DataFile.UseTableName(ClsLoc_TableInfo.Int_LinkTableNo), NSDDataFile.NSD_DataFileInfoName).FileNo
                                            ' If the read fails, Tag and Text keep their previous
                                            ' values.
                                            If ClsPub_DataFile.Read_DataFile(ClsLoc_DataObj, intLoc_GetRecCnt, _
                                                                             enmLoc_FileNo, _
                                                                             lngLoc_ReadID, _
                                                                             Nothing) = True Then
                                                ' データファイル読込み成功
                                                ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Tag = lngLoc_ReadID
                                                ' Str_LinkFieldNo is converted to an integer field
                                                ' number in the linked table. The name of that field
                                                ' picks which value of the read record is shown as
                                                ' the box's text.
                                                Dim strLoc_LinkDispFieldNameName As String = ClsPub_SystemTableWrite.GetTableFieldName(CType(ClsLoc_TableInfo.Int_LinkTableNo, NSDSystemTable.TableNo), CInt(ClsLoc_TableInfo.Str_LinkFieldNo), -1)
                                                ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Text = ClsLoc_DataObj.GetType.GetField(strLoc_LinkDispFieldNameName).GetValue(ClsLoc_DataObj)
                                            End If
                                        End If
                                    Else
                                        ' Date fields are shown as yyyy/MM/dd. An empty string,
                                        ' and for non-string values a Date equal to
                                        ' CDate(Nothing), the default Date, both leave the box
                                        ' blank instead of showing a formatted default date.
                                        If ClsLoc_TableInfo.Txt_InputString = NSDTextBox.INPUT_STRING.DateNo Then
                                            Dim objValue As Object = ClsRef_Obj.GetType.GetField(strLoc_FieldName).GetValue(ClsRef_Obj)
                                            If TypeOf (objValue) Is String Then
                                                If String.IsNullOrEmpty(CStr(objValue)) Then
                                                    ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Text = Nothing
                                                Else
                                                    ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Text = ClsLoc_Date.DateFormat(objValue, "yyyy/MM/dd")
                                                End If
                                            Else
                                                If objValue = CDate(Nothing) Then
                                                    ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Text = Nothing
                                                Else
                                                    ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Text = ClsLoc_Date.DateFormat(objValue, "yyyy/MM/dd")
                                                End If
                                            End If
                                        Else
                                            ' Other text fields are assigned directly, and late
                                            ' binding converts the field value to the box's text.
                                            ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Text = ClsRef_Obj.GetType.GetField(strLoc_FieldName).GetValue(ClsRef_Obj)
                                        End If
                                    End If
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                    Dim ClsLoc_CheckField As System.Reflection.FieldInfo = ClsRef_Obj.GetType.GetField(strLoc_FieldName)
                                    Dim objLoc_CheckValue As Object = ClsLoc_CheckField.GetValue(ClsRef_Obj)
                                    ' The field value passes through ChangeValueType with the
                                    ' field info before CBool, so the check box state comes from
                                    ' the converted value rather than the raw field.
                                    ClsVal_DKind.Cls_CheckBox(intLoc_CtrlArrayIndex).SetCheckBox.Checked = CBool(ChangeValueType(ClsLoc_CheckField, objLoc_CheckValue, False))
                            End Select
                        Else
                            ' 項目が特殊で設定しないフィールド
                        End If
                    Next
                    ClsLoc_Date = Nothing
                ' Mirrors the BufferToCtrl walk with the same field names and control index
                ' mapping, but writes each control's value into the structure field.
                Case NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer
                    ' コントロール→バッファ
                    For intLoc_LoopCnt = 0 To intLoc_TableItemMaxIndexCnt
                        Dim ClsLoc_TableInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                        Dim strLoc_FieldName As String = ClsPub_SystemTableWrite.GetTableFieldName(enmLoc_TableNo, intLoc_LoopCnt, ClsLoc_TableInfo, IntVal_DataNo)
                        Dim intLoc_CtrlArrayIndex As Integer = ClsLoc_TableCtrlIndexInfo.Items(intLoc_LoopCnt)

                        If String.IsNullOrEmpty(strLoc_FieldName) = False Then
                            ' フィールド名が存在する
                            Select Case ClsLoc_TableInfo.Int_ControlKind
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                    If (ClsLoc_TableInfo.Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                                        ' 項目コンボボックス指定値設定
                                        Dim x As NSD_PG_CtrlInfo.NSD_PG_HelpList_UseKindInfo = ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetComboBox.SelectedItem
                                        ' With no combo box selection the field receives -1.
                                        ' Otherwise it receives the selected item's use kind.
                                        ClsRef_Obj.GetType.GetField(strLoc_FieldName).SetValue(ClsRef_Obj, If(x Is Nothing, -1, x.Int_UseKind))
                                    Else
                                        Dim objLoc_SetValue As Object = ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Text
                                        Select Case ClsLoc_TableInfo.Txt_InputString
                                            Case NSDTextBox.INPUT_STRING.DateNo
                                                ' For date fields, text that IsDate rejects becomes
                                                ' Nothing, and a valid date is rewritten as
                                                ' yyyy/MM/dd before conversion.
                                                If objLoc_SetValue Is Nothing = False Then
                                                    If IsDate(objLoc_SetValue) Then
                                                        objLoc_SetValue = Format(CDate(objLoc_SetValue), "yyyy/MM/dd")
                                                    Else
                                                        objLoc_SetValue = Nothing
                                                    End If
                                                End If
                                        End Select
                                        ' Unlike the bit test above, this Select matches the whole
                                        ' special-style value, so a case is taken only when the
                                        ' style equals that flag exactly.
                                        Select Case ClsLoc_TableInfo.Int_Specially_InputStyle
                                            Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue
                                                Dim objLoc_Value As Object = ClsLoc_TableInfo.Str_ComboBoxContents
                                                If objLoc_SetValue Is Nothing Then
                                                    objLoc_SetValue = CInt(0)
                                                Else
                                                    If IsNumeric(objLoc_SetValue) Then
                                                        objLoc_SetValue = Convert.ToInt32(objLoc_SetValue)
                                                    End If
                                                End If
                                            ' For ID fields the text is ignored and the Tag set
                                            ' during BufferToCtrl is saved instead. That Tag holds
                                            ' the ID that was read, or Nothing when the box was
                                            ' cleared.
                                            Case NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetIDValue
                                                objLoc_SetValue = ClsVal_DKind.Cls_TextBox(intLoc_CtrlArrayIndex).SetTextBox.Tag
                                        End Select
                                        ' Text, dates and IDs all pass through ChangeValueType
                                        ' with the target field's info before being stored by
                                        ' reflection.
                                        Dim ClsLoc_SetField As System.Reflection.FieldInfo = ClsRef_Obj.GetType.GetField(strLoc_FieldName)
                                        objLoc_SetValue = ChangeValueType(ClsLoc_SetField, objLoc_SetValue, False)
                                        ClsLoc_SetField.SetValue(ClsRef_Obj, objLoc_SetValue)
                                    End If
                                Case NSDSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                    ' The check box's Boolean goes through the same conversion as
                                    ' text values, so the field can be of a type other than
                                    ' Boolean.
                                    Dim objLoc_SetValue As Object = ClsVal_DKind.Cls_CheckBox(intLoc_CtrlArrayIndex).SetCheckBox.Checked
                                    Dim ClsLoc_SetField As System.Reflection.FieldInfo = ClsRef_Obj.GetType.GetField(strLoc_FieldName)
                                    objLoc_SetValue = ChangeValueType(ClsLoc_SetField, objLoc_SetValue, False)
                                    ClsLoc_SetField.SetValue(ClsRef_Obj, objLoc_SetValue)
                            End Select
                        Else
                            ' 項目が特殊で設定しないフィールド
                        End If
                    Next
            End Select
            ClsLoc_StrcInfo = Nothing
        Catch ex As Exception
            Throw
        Finally
            ' Restores the saved culture on both success and exception, so the invariant setting
            ' never outlives this call.
            System.Threading.Thread.CurrentThread.CurrentCulture = BaseCultureInfo
        End Try

    End Sub
#End Region
#End Region

End Class
