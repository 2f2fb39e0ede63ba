' Sets up the deposit entry form when it loads and tears it down when it closes. Load runs a fixed
' sequence: system and program initialisation, then a data-folder check, a licence check on the
' run priority, and a data-version check. It then builds shared helpers, the function-key panel,
' help lists, other forms, font-width ratios, search keys and text boxes, and finally sizing and
' position. Every failure path sets BlnCls_Restart and BlnCls_WriteProgramIni_NotSave and closes
' the form; FormClosing reads BlnCls_Restart to skip the exit confirmation. FormClosed disposes
' the helpers that Load created.
Imports ClsSystemMain
Imports SystemCommonTable.NSD_SystemCommonTable
Imports NSDClass.NSD_ImageList
Imports NSDClass.NSD_WindowsStartPosition
Imports NSDClass.NSD_ControlFKeyInfo
Imports NSDClass.NSD_ControlStateInfo
Imports NSDDataFile.NSD_DataFileInfo
Imports NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
Imports NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
Imports NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
Imports NSDPGName.NSD_ANY_CLIENT
Imports NSD_NyukinDenpyou
Imports NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

#Region " ローカル変数宣言 "

#End Region

    ''' <summary>
    ''' Each early exit below leaves the form through Exit Try, so the remaining setup is skipped
    ''' but the Finally block still resumes layout.
    ''' </summary>
    Private Sub SFrm_NyukinMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception here is shown in a message box and the form closes. For example, an
        ' out-of-range stored combo index stops setup at that point.
        Try
            ' Layout stays suspended for the whole setup and is resumed in Finally, whichever path
            ' is taken.
            Me.SuspendLayout()

            Call SetStartResetFlag()

            Call SetSystemLProgramName(CstClsStr_SystemName)
            Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)

            Call Init_PGControl(Me)

            ' The current icon reference is cleared before the image-list icon is assigned;
            ' FormClosed clears it again.
            Call Dispose_MyIcon()
            Me.Icon = New Icon(ClsPub_PgImage(NSD_ImageNo.IMG_Input))

            ' GetCommandLineArgs puts the executable path in element 0, so the count is upper
            ' bound plus one; with no arguments the count is 1.
            StrPub_PgCommandLineValue = Environment.GetCommandLineArgs
            IntPub_PgCommandLineValueCount = StrPub_PgCommandLineValue.GetUpperBound(0) + 1

            IntPub_PgLoaderCheckValue_Minus1 = -1
            IntPub_PgLoaderSetNoValue_01 = 1
            IntPub_PgLoaderSetNoValue_02 = 2
            IntPub_PgLoaderSetNoValue_03 = 3
            IntPub_PgLoaderSetNoValue_04 = 5

            ' End stops the program at once instead of closing the form, so none of the restart
            ' flags or closing steps below run.
            If Fnc_IsRunDebug() Then
                End
            End If

            SplashScreen1.SetInitMessage("IMAGE OFF")

            SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")

            ' 伝票入力用セットアップ処理
            Call Fnc_RegInputShow(Now, IntPub_ProgramSerialNo, IntPub_ProgramSerialNoDummy, False, False)

            SplashScreen1.SetInitMessage("IMAGE ON")

            ' Program initialisation in data-write style comes before SetDefaultPgInfo, because
            ' the checks below read folders and settings from ClsPub_PgInfo.
            Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
            Call SetDefaultPgInfo(ClsPub_PgInfo)


            ' システム共通テーブルの読込がエラーになれば処理を終了

            If IsSetOkMainDataFolder(ClsPub_PgInfo, False, NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) = False Then
                ' The splash screen is hidden before the management program starts so it does not
                ' cover it; the flags then make FormClosing skip its confirmation.
                SplashScreen1.SetVisible(False)
                Call RunKanriPg(NSD_SystemCommonTable.NSD_PG_NO.KanriSettei_PG_NO)
                BlnCls_Restart = True
                BlnCls_WriteProgramIni_NotSave = True
                Me.Close()
                Exit Try

            End If


            ' Priorities PG_NO_01 and PG_NO_02 show the licence message and close the form;
            ' PG_NO_03, PG_NO_04 and any other value continue setup.
            Select Case ClsPub_PG_RUN_INFO.Int32_Priority01
                Case NSDLoaderSystem.NSD_Program_No.PG_NO_01, _
                     NSDLoaderSystem.NSD_Program_No.PG_NO_02

                    Dim StrVal_Msg As String
                    StrVal_Msg = "現在の使用ライセンスでは使えません。"
                    StrVal_Msg &= vbCrLf
                    StrVal_Msg &= "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"

                    ' These two flags are set on every abnormal exit path in this method,
                    ' including the Catch block.
                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True

                    SplashScreen1.SetVisible(False)
                    Call NSDMsgBox(StrVal_Msg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)

                    Me.Close()
                    Exit Try

                ' These cases are empty on purpose, so setup simply continues for them.
                Case NSDLoaderSystem.NSD_Program_No.PG_NO_03, _
                     NSDLoaderSystem.NSD_Program_No.PG_NO_04

                Case Else

            End Select

            SplashScreen1.SetInitMessage("IMAGE ON")
            ' StrCls_MyTableListName is the table name with the "台帳" substring removed, the same
            ' rule SetHelpList uses for its titles.
            ClsPub_Table = New NSDSystemTable
            StrCls_MyTableName = ClsPub_Table.TableName.Tbl_NyukinDenpyou
            StrCls_MyTableListName = StrCls_MyTableName.Replace("台帳", "")

            ' Using disposes InitInfo even when the version check leaves through Exit Try.
            Using InitInfo As New Cls_Main_Init

                Call InitInfo.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)

                ' A data version that cannot be used closes the form and starts the management
                ' program for the other registration step.
                If InitInfo.IsUsedDataVersion = False Then
                    SplashScreen1.SetVisible(False)
                    Call NSDMsgBox("使用できないデータのバージョンです。" & vbCrLf & _
                                   "先に管理台帳登録でデータを登録してください。", _
                                   MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)

                    Call RunKanriPg(NSD_SystemCommonTable.NSD_PG_NO.KanriTouroku_PG_NO)
                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True
                    Me.Close()

                    Exit Try

                End If

            End Using

            ' Cls_FileInfo must be set here, because SetSearchKeyName reads its SearchInfo later
            ' in this method.
            IntCls_MainTableNo = NSDSystemTable.TableNo.Tbl_NyukinDenpyou
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_NyukinDenpyou)


            ' The shared writer is created and initialised only when it is Nothing, so a later
            ' load reuses the existing instance.
            If ClsPub_SystemTableWrite Is Nothing Then
                ClsPub_SystemTableWrite = New NSDSystemTableWrite
                ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
                ClsPub_SystemTableWrite.Init_DM_MoveInfo(CStr(IntCls_MaxMeisaiCount), NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN, -1)
            End If



            Call ReadDenpyouNoInfo(Cls_DenpyouNoInfo, NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin)

            ' The input helper is created once, but its main table and writer are reassigned on
            ' every load.
            If Cls_InpuCommon Is Nothing Then
                Cls_InpuCommon = New NSDInputCommon
            End If

            Cls_InpuCommon.MainTableNo = IntCls_MainTableNo
            Cls_InpuCommon.SystemTableWrite = ClsPub_SystemTableWrite


            Cls_InpuCommon.CtrlTableStyle = NSDInputCommon.CYRIBEX_CtrlTableStyle.Style_Denpyou

            ' ファンクションキーの作成

            If Cls_Saiken Is Nothing Then
                Cls_Saiken = New NSD_SaikenTable
            End If

            If Cls_KeyInfo Is Nothing Then
                ' Passing Me.Handle forces the window handle to be created before the key helper
                ' uses it.
                Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
            End If

            Cls_FKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo

            ' The labels are registered first and SetKeyPanel builds the panel from them; the five
            ' keys set to False afterwards start switched off, leaving New and End as the
            ' registered keys that stay on.
            With Cls_KeyInfo
                .ParentForm = Me
                .StdHeight = 35
                .KeyPanel = P_KeyInfo

                .SeyKeyInfo(Cls_FKey.Int_Key_HELPList, "一覧")
                .SeyKeyInfo(Cls_FKey.Int_Key_NEWData, "新規")
                .SeyKeyInfo(Cls_FKey.Int_Key_Write, "登録")
                .SeyKeyInfo(Cls_FKey.Int_Key_Delete, "削除")
                .SeyKeyInfo(Cls_FKey.Int_Key_INSERT, "行挿入")
                .SeyKeyInfo(Cls_FKey.Int_Key_ShowWritePg, "台帳登録")

                Dim StrVal_Msg As String
                StrVal_Msg = Nothing

                StrVal_Msg = "終了"

                .SeyKeyInfo(Cls_FKey.Int_Key_END, StrVal_Msg)

                .SetKeyPanel()

                .Item(Cls_FKey.Int_Key_Delete) = False
                .Item(Cls_FKey.Int_Key_HELPList) = False
                .Item(Cls_FKey.Int_Key_Write) = False
                .Item(Cls_FKey.Int_Key_INSERT) = False
                .Item(Cls_FKey.Int_Key_ShowWritePg) = False

            End With

            Cls_FKey = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo


            ' The order matters: help lists and other forms are allocated first, then font ratios,
            ' then search keys, which need Cls_FileInfo.
            Call SetHelpList(True)

            Call SetOtherFormInfo(True)

            Call SetTextBoxInitInfo()

            Call SetSearchKeyName()

            Call Init_DenpyouComboBox()

            Dim DtVal_DenpyouInfo As New NSD_DenpyoDataInfo

            Dim StrVal_DenpyouImageFileName() As String = DtVal_DenpyouInfo.ReadDenpyouImageFileName()
            ' Items(0) must exist after Init_DenpyouComboBox; an empty combo throws here and the
            ' Catch block closes the form.
            Call Init_NyukinDenpyou(CType(Cmb_DenpyouKind.Items(0), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo))

            ' 各コントロールの初期設定状態
            Call Init_Control()

            ' 伝票区分コンボボックスのデフォルト選択項目設定
            Cmb_DenpyouKind.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_StartDenpyouKind

            ' 検索キーコンボボックスのデフォルト選択項目設定
            Cmb_SearchKeyName.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntCls_MainTableNo)

            ' 各テーブルから持ってくる内容の設定
            Call ReadMyInfoData()

            ' 再読込後 更新モードにするため
            BlnCls_NewClick = True
            ' Both flags are set before the New routine runs, so that routine sees a new-click
            ' that also clears the search key list.
            BlnCls_SearchKeyListClear = True
            Call Btn_New_Click_Sub(False, True)

            ' プログラム開始時の状態保存

            Using SttInfo As New NSDClass.NSD_ControlStateInfo

                ' The control state is captured after all setup, so later display-size changes
                ' scale from this layout.
                SttInfo.GetInitState(Me)

                ' 状態変更時の方向の設定
                SttInfo.SetStateStyle(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)
                ' 状態変更時の拡大率の取得
                SngPub_DispSizeRate = SttInfo.GetStateRate(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize)

            End Using

            ' The window is centred only after sizes are known.
            Using WinStartPosition As New NSDClass.NSD_WindowsStartPosition

                ' 開始位置
                WinStartPosition.SetPosition(Me, NSD_FORM_START_POSITION.POSITION_CENTER)

            End Using

            ' Font sizes change before the key panel is rebuilt, so ReSetKeyPanel lays out the
            ' keys for the new size.
            Call SetChecked_TSMI_Visible_Info()

            Call ChangeDispFontSize()

            Call Cls_KeyInfo.ReSetKeyPanel(P_KeyInfo)

            ' BlnCls_Start becomes True only when every step above has completed without an early
            ' exit.
            BlnCls_Start = True

        Catch ex As Exception
            ' Any exception sets the same flags as the other failure paths and closes the form.
            BlnCls_Restart = True
            BlnCls_WriteProgramIni_NotSave = True
            SplashScreen1.SetVisible(False)
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Me.Close()
        Finally
            ' Runs on every path, pairing the SuspendLayout at the top.
            Me.ResumeLayout()
        End Try

    End Sub

    ''' <summary>
    ''' False disposes every form held in Cls_OtherForm and clears the array; True allocates one
    ''' slot per table number up to MaxIndex. Any exception is swallowed.
    ''' </summary>
    Private Sub SetOtherFormInfo(ByVal BlnVal_Set As Boolean)
        Dim BlnLocal_SetTrue As Boolean = True

        Try

            ' Teardown path: each form is disposed before its slot is cleared, and Nothing slots
            ' are skipped.
            If BlnVal_Set = False Then
                If Cls_OtherForm IsNot Nothing Then
                    For Lc1 As Integer = 0 To Cls_OtherForm.Length - 1
                        If Cls_OtherForm(Lc1) Is Nothing Then Continue For

                        If Cls_OtherForm(Lc1).Cls_Form IsNot Nothing Then
                            Cls_OtherForm(Lc1).Cls_Form.Dispose()
                            Cls_OtherForm(Lc1).Cls_Form = Nothing

                        End If

                        Cls_OtherForm(Lc1) = Nothing
                    Next

                    Cls_OtherForm = Nothing
                End If

                Exit Sub

            ElseIf BlnVal_Set = BlnLocal_SetTrue Then

                ' マスタフォームのアサイン
                ReDim Cls_OtherForm(NSDSystemTable.TableNo.MaxIndex)

                ' The bound here must match the ReDim. The slots for ServerKanri, ClientKanri,
                ' UriageDenpyou and NyukinDenpyou stay Nothing, so readers must check for Nothing.
                For Lc1 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri To NSDSystemTable.TableNo.MaxIndex

                    Select Case Lc1
                        Case NSDSystemTable.TableNo.Tbl_ServerKanri, _
                                    NSDSystemTable.TableNo.Tbl_ClientKanri, _
                                    NSDSystemTable.TableNo.Tbl_UriageDenpyou, _
                                    NSDSystemTable.TableNo.Tbl_NyukinDenpyou

                        Case Else
                            ' Each created entry records its own table number, so a slot can be
                            ' matched back to its table.
                            Cls_OtherForm(Lc1) = New NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo

                            With Cls_OtherForm(Lc1)
                                .Int_Form_TableNo = Lc1

                                ' The customer and Tantousya tables get their own form types;
                                ' every other table shares SFrm_WriteMain.
                                Select Case Lc1
                                    Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                        .Cls_Form = New SFrm_CustomerMain

                                    Case NSDSystemTable.TableNo.Tbl_Tantousya
                                        .Cls_Form = New SFrm_TantousyaMain

                                    Case Else
                                        .Cls_Form = New SFrm_WriteMain

                                End Select

                            End With

                    End Select

                Next

            End If
        Catch ex As Exception
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Works like SetOtherFormInfo, but holds help-list windows. Only the two Kanri tables are
    ''' skipped, so the deposit and sales tables also get a list.
    ''' </summary>
    Private Sub SetHelpList(ByVal BlnVal_Set As Boolean)
        Dim BlnLocal_SetTrue As Boolean = True

        Try

            If BlnVal_Set = False Then
                If Cls_HelpList IsNot Nothing Then

                    For Lc1 As Integer = 0 To Cls_HelpList.Length - 1
                        If Cls_HelpList(Lc1) IsNot Nothing Then
                            ' The handler is removed before Dispose, so a disposed list no longer
                            ' has HelpListResultEvent attached.
                            RemoveHandler Cls_HelpList(Lc1).Event_HelpListResult, _
                                          AddressOf HelpListResultEvent
                            Cls_HelpList(Lc1).Dispose()
                            Cls_HelpList(Lc1) = Nothing
                        End If
                    Next

                    Cls_HelpList = Nothing
                End If

                Exit Sub

            ElseIf BlnVal_Set = BlnLocal_SetTrue Then

                ' マスタフォームのアサイン
                ReDim Cls_HelpList(NSDSystemTable.TableNo.MaxIndex)

                For Lc1 As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri To NSDSystemTable.TableNo.MaxIndex
                    Select Case Lc1
                        Case NSDSystemTable.TableNo.Tbl_ServerKanri, _
                                    NSDSystemTable.TableNo.Tbl_ClientKanri

                        Case Else
                            Cls_HelpList(Lc1) = New SFrm_HelpList()
                            With Cls_HelpList(Lc1)

                                ' The title is the table name without "台帳" followed by "一覧"; for
                                ' example, "X台帳" becomes "X一覧".
                                .Title = ClsPub_DataFile.UseTableName(Lc1).ToString.Replace("台帳", "") & _
                                         "一覧"

                                ' The file info is looked up by table name, the same way Load
                                ' looks up Cls_FileInfo.
                                .FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(Lc1).Name)

                                .SearchInfoNo = 0          ' デフォルトは0番目の検索項目を表示

                                .MultiSelect = False           ' マルチセレクトさせない(デフォルト)
                                .UseKind = False
                                ' At this point the list takes whatever SngCls_FontRate holds,
                                ' since SetTextBoxInitInfo fills it after this method in Load.
                                .FontSizeRate = SngCls_FontRate
                                ' Every list raises into the same handler, which receives results
                                ' from all tables.
                                AddHandler .Event_HelpListResult, AddressOf HelpListResultEvent

                            End With

                    End Select

                Next

            End If
        Catch ex As Exception
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Builds six width ratios, indexes 0 to 5, one for each input text size. The ratios come from
    ''' the measured width of "Aあ" at each size, divided by the width at index 0.
    ''' </summary>
    Private Sub SetTextBoxInitInfo()

        Dim GrpVal_Gp As Graphics
        Dim IntVal_Cnt1 As Integer

        Try
            ReDim SngCls_FontRate(5)

            ' 描画先をBitmapに置き換え
            Using BmpVal_Bmp As New Bitmap(50, 50)
                GrpVal_Gp = Nothing
                Try
                    ' Graphicsオブジェクトの生成
                    GrpVal_Gp = Graphics.FromImage(BmpVal_Bmp)

                    For IntVal_Cnt1 = 0 To SngCls_FontRate.Length - 1
                        ' 文字列の測定
                        Dim SizVal_Rect As SizeF
                        Using MeasureFont As New Font(Font.FontFamily, GetTextFontSize(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, CType(IntVal_Cnt1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)))
                            SizVal_Rect = GrpVal_Gp.MeasureString("Aあ", MeasureFont)
                        End Using
                        SngCls_FontRate(IntVal_Cnt1) = SizVal_Rect.Width

                    Next

                Catch ex As Exception

                Finally

                    ' The Graphics object is disposed in Finally even if a measurement throws.
                    If GrpVal_Gp IsNot Nothing Then
                        GrpVal_Gp.Dispose()
                        GrpVal_Gp = Nothing
                    End If

                End Try
            End Using

            ' The loop runs downwards and stops at 1 so that entry 0 keeps its raw width until
            ' every other entry is divided by it; for example, widths 20, 24 and 30 become 1, 1.2
            ' and 1.5.
            For IntVal_Cnt1 = SngCls_FontRate.Length - 1 To 1 Step -1
                SngCls_FontRate(IntVal_Cnt1) = SngCls_FontRate(IntVal_Cnt1) / SngCls_FontRate(0)
            Next

            SngCls_FontRate(0) = 1

        Catch ex As Exception
        End Try

    End Sub

    ' 検索キーのデフォルト設定
    Private Sub SetSearchKeyName()

        ' IntVal_MaxFieldCount ends as the largest FieldNames upper bound across all search keys,
        ' and that sets how many search text boxes are built.
        Dim IntVal_MaxFieldCount As Integer
        Dim Lc1 As Integer

        Try

            ' The combo is cleared first, so calling this again does not add duplicate keys.
            Cmb_SearchKeyName.Items.Clear()

            With Cls_FileInfo

                ' Without search info the method returns before any field info or text boxes are
                ' built.
                If .SearchInfo Is Nothing Then
                    Exit Sub
                End If

                For Lc1 = 0 To .SearchInfo.Length - 1

                    ' リストボックスに表示する場合のサイズのコントロールを作成
                    If (.SearchInfo(Lc1).SearchHelpDispInfo.DispListStyle(0) And 1) <> 0 Then

                        ' The array index follows the SearchInfo index, so unflagged keys leave
                        ' gaps; if only keys 0 and 2 have bit 1 set, slot 1 stays Nothing.
                        ReDim Preserve Cls_HelpComboBoxList(Lc1)
                        Cls_HelpComboBoxList(Lc1) = New NSDSearchDataInfo.NSD_HelpSelsectDispInfo

                        Cls_HelpComboBoxList(Lc1).Cls_SearchDataNameInfo = .SearchInfo(Lc1)
                        Cls_HelpComboBoxList(Lc1).Name = CStr(Cls_HelpComboBoxList(Lc1).Cls_SearchDataNameInfo.Name.Clone)
                        ' Int_Index keeps the original SearchInfo position, so a selected combo
                        ' item maps back to its key even when earlier keys were skipped.
                        Cls_HelpComboBoxList(Lc1).Int_Index = Lc1

                        Cmb_SearchKeyName.Items.Add(Cls_HelpComboBoxList(Lc1))
                    End If

                Next

                ' The first key is selected only when at least one key passed the bit test.
                If Cmb_SearchKeyName.Items.Count <> 0 Then
                    Cmb_SearchKeyName.SelectedIndex = 0
                End If

            End With

            ' 検索文字テキストボックスの用意
            IntVal_MaxFieldCount = 0
            Cls_SearchFieldInfo = Nothing

            With Cls_FileInfo

                ' Field info is built for every search key, including keys left out of the combo.
                ReDim Cls_SearchFieldInfo(.SearchInfo.Length - 1)

                For Lc1 = 0 To .SearchInfo.Length - 1
                    Cls_SearchFieldInfo(Lc1) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                    ' For example, keys with 1 and 3 field names give a maximum upper bound of 2.
                    If IntVal_MaxFieldCount < .SearchInfo(Lc1).FieldNames.Length - 1 Then
                        IntVal_MaxFieldCount = .SearchInfo(Lc1).FieldNames.Length - 1
                    End If

                    ' Each key gets exactly one field entry per field name.
                    ReDim Preserve Cls_SearchFieldInfo(Lc1).Item(.SearchInfo(Lc1).FieldNames.Length - 1)

                    For Lc2 As Integer = 0 To .SearchInfo(Lc1).FieldNames.Length - 1
                        Cls_SearchFieldInfo(Lc1).Item(Lc2) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                        With Cls_SearchFieldInfo(Lc1).Item(Lc2)

                            ' Field names are cloned copies, and SearchData starts as Nothing
                            ' until the user types a search.
                            .FieldName = CStr(Cls_FileInfo.SearchInfo(Lc1).FieldNames(Lc2).Clone)

                            .SearchData = Nothing

                        End With
                    Next

                Next

            End With


            ' The upper bound equals the maximum field upper bound, so a maximum of 2 gives three
            ' text boxes.
            ReDim Cls_SearchTextBox(IntVal_MaxFieldCount)

            For Lc1 = 0 To Cls_SearchTextBox.Length - 1

                Cls_SearchTextBox(Lc1) = New NSDTextBox

                ' Indexes 0 to 4 map to the five Txt_Search boxes in order.
                Select Case Lc1
                    Case 0
                        Cls_SearchTextBox(Lc1).SetTextBox = Txt_Search01
                    Case 1
                        Cls_SearchTextBox(Lc1).SetTextBox = Txt_Search02
                    Case 2
                        Cls_SearchTextBox(Lc1).SetTextBox = Txt_Search03
                    Case 3
                        Cls_SearchTextBox(Lc1).SetTextBox = Txt_Search04
                    Case 4
                        Cls_SearchTextBox(Lc1).SetTextBox = Txt_Search05
                End Select

                ' Only the first box starts visible; the others stay hidden.
                Select Case Lc1
                    Case 0

                    Case Else
                        Cls_SearchTextBox(Lc1).SetTextBox.Visible = False
                End Select

                Cls_SearchTextBox(Lc1).AddLabelCtrl(GB_Search, False)

                With Cls_SearchTextBox(Lc1)

                    .InputString = NSDTextBox.INPUT_STRING.ALL

                    .GotFocusSelectedText = True

                    .BackColorChange = True 'フォーカスバックカラー表示するか？
                    .LabelColorChange = True
                    .SetToolStripStatusLabel = ToolStripStatusLabel1
                    .InputTextChangeWidth = False  ' テキストボックスの初期幅と入力文字の文字サイズによってテキスト入力幅を自動調整するか？
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

                    ' Each box carries its own key info object that puts the help-list key into
                    ' Cls_Enabled_True_List.
                    Dim FKeyInfo As New NSDClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo

                    With FKeyInfo

                        If .Cls_Enabled_True_List Is Nothing Then
                            .Cls_Enabled_True_List = New ArrayList
                        End If

                        .Cls_Enabled_True_List.Add(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList)

                    End With

                    .FKeyInfo = FKeyInfo

                End With

                ' All search boxes share the same KeyDown and PreviewKeyDown handlers.
                AddHandler Cls_SearchTextBox(Lc1).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                AddHandler Cls_SearchTextBox(Lc1).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown

                ' 共通設定項目の初期化
                Call InitControl_TextBox_SetStdInfo(Cls_SearchTextBox(Lc1))

            Next

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' BlnCls_Form1_FormClosing is True only while this handler runs; Finally resets it even after
    ''' the early Exit Sub.
    ''' </summary>
    Private Sub SFrm_NyukinMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            BlnCls_Form1_FormClosing = True

            ' When BlnPub_Command_Run is set, the form closes without asking.
            If BlnPub_Command_Run = True Then
                Exit Sub
            End If

            ' The confirmation is shown only when the end message setting is on and no restart or
            ' failure path set BlnCls_Restart; answering No cancels the close.
            If ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg Then

                If BlnCls_Restart = False Then

                    If NSDMsgBox("プログラムを終了します。" & vbCrLf & _
                                 "よろしいですか？", _
                                 MessageBoxButtons.YesNo, _
                                 Nothing, _
                                 MessageBoxIcon.Question, _
                                 MessageBoxDefaultButton.Button1, _
                                 Me) = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    End If

                End If
            End If

        Catch ex As Exception

        Finally
            BlnCls_Form1_FormClosing = False
        End Try

    End Sub

    ''' <summary>
    ''' Releases what Load created: icon, key helper, input helper and Saiken table.
    ''' SetControl(False) and Pg_End_Dispose run last, and exceptions are swallowed so closing
    ''' continues.
    ''' </summary>
    Private Sub SFrm_NyukinMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            Call Dispose_MyIcon()

            If Cls_KeyInfo IsNot Nothing Then
                Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If

            If Cls_InpuCommon IsNot Nothing Then
                Cls_InpuCommon.Dispose()
                Cls_InpuCommon = Nothing
            End If

            If Cls_Saiken IsNot Nothing Then
                Cls_Saiken.Dispose()
                Cls_Saiken = Nothing
            End If


            Call SetControl(False)

            Pg_End_Dispose()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears the form icon reference; Load calls this before assigning a new icon and FormClosed
    ''' calls it again.
    ''' </summary>
    Private Sub Dispose_MyIcon()
        Try
            If Me.Icon IsNot Nothing Then
                Me.Icon = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every move triggers a full repaint of the form and its children.
    ''' </summary>
    Private Sub SFrm_NyukinMain_Move(sender As Object, e As EventArgs) Handles Me.Move
        Try
            Refresh()
        Catch ex As Exception
        End Try

    End Sub

End Class
