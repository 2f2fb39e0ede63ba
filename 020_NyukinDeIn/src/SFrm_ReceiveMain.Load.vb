' Loads and prepares the record entry form for the Tbl_OtodokeInfo table, either as its own
' program or when opened from another input screen, as chosen by CallOtherIn. Run standalone, Load
' first does system start-up, reads the command line, and checks the data folder, licence level
' and data version; each failed check hides the splash screen, sets the restart and no-save flags
' and closes the form. Both modes then find the main table's index, build the function-key panel,
' the search key combo and its text boxes, measure fonts, centre the window and clear the data.
' The later steps depend on earlier ones: the search boxes need Cls_FileInfo and Cls_InpuCommon,
' and the font reset needs every text box array in place. Activated moves focus to the first input
' box once after each Load.
Imports NSDClass
Partial Public Class SFrm_ReceiveMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before the form loads, because Load reads BlnCls_CallOtherInput to skip system
    ''' start-up and the licence checks and to hide the exit, view and help menu items.
    ''' </summary>
    Public Property CallOtherIn() As Boolean
        Get
            CallOtherIn = BlnCls_CallOtherInput
        End Get
        Set(ByVal Value As Boolean)
            BlnCls_CallOtherInput = Value
        End Set
    End Property

    ''' <summary>
    ''' Lets a caller read or set IntCls64_CustomerRecodeNo directly. The code shown here does
    ''' nothing else with it.
    ''' </summary>
    Public Property CustomerRecodeNo() As Int64
        Get
            CustomerRecodeNo = IntCls64_CustomerRecodeNo
        End Get
        Set(ByVal Value As Int64)
            IntCls64_CustomerRecodeNo = Value
        End Set
    End Property

    Private Sub SFrm_Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Activated fires every time the window gets focus. Load resets BlnCls_Start to False,
            ' so the first text box gets focus only on the first activation after a load. Any
            ' error, such as an empty Cls_TextBox array, is ignored.
            If BlnCls_Start = False Then
                BlnCls_Start = True
                Cls_CtrlInfo.Cls_TextBox(0).SetTextBox.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SFrm_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Paired with ResumeLayout in the Finally block. Finally also runs when an Exit Sub
            ' leaves the Try, so layout resumes on every early-close path.
            Me.SuspendLayout()

            ' System-wide start-up only runs when this form is the program itself, not when
            ' another screen opened it.
            If BlnCls_CallOtherInput = False Then
                Call Mdl_NSDSystemCommonInformation.SetStartResetFlag()
                Call Mdl_NSDSystemCommonInformation.SetSystemLProgramName(CstClsStr_SystemName)
                Call Mdl_NSDSystemCommonInformation.System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)
            End If
            '変数初期化
            BlnCls_Restart = False
            BlnCls_Form1_FormClosing = False

            Init_PGControl(Me)

            BlnCls_Start = False '単票画面を使用していて、初めて使用する時、フォームの初期読込みがされていない

            Call Dispose_MyIcon()
            Using objImageList1 As New NSD_ImageList
                Me.Icon = objImageList1.GetIcon(NSD_ImageList.NSD_ImageNo.IMG_Write)
            End Using
            If BlnCls_CallOtherInput = False Then
                ' With no arguments the array is empty, GetUpperBound(0) returns -1 and the count
                ' becomes 0.
                StrPub_PgCommandLineValue = My.Application.CommandLineArgs.ToArray
                IntPub_PgCommandLineValueCount = StrPub_PgCommandLineValue.GetUpperBound(0) + 1

                IntPub_PgLoaderCheckValue_Minus1 = -1

                IntPub_PgLoaderSetNoValue_01 = 1
                IntPub_PgLoaderSetNoValue_02 = 2
                IntPub_PgLoaderSetNoValue_03 = 3
                IntPub_PgLoaderSetNoValue_04 = 5

                ' End stops the whole application at once, before any splash message or check
                ' runs.
                If Fnc_IsRunDebug() = True Then
                    End
                End If


                SplashScreen1.SetInitMessage("IMAGE OFF")

                SplashScreen1.SetInitMessage("プログラムの初期データを読み込み中。")

                Dim dt As DateTime = Now
                Dim flag As Integer = IntPub_ProgramSerialNo
                Dim dummy As Integer = IntPub_ProgramSerialNoDummy
                ' The current time and the serial number values are passed through local copies.
                Call Fnc_RegInputShow(dt, flag, dummy, False, False)

                Call Pg_Initialize(Me, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)
                Call SetDefaultPgInfo(ClsPub_PgInfo)

                ' If the main data folder check fails, RunKanriPg(0) is called, then the form
                ' closes. Like every other abort path in this method, it sets BlnCls_Restart and
                ' BlnCls_WriteProgramIni_NotSave before Close.
                If IsSetOkMainDataFolder(ClsPub_PgInfo, False, NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) = False Then
                    SplashScreen1.SetVisible(False)

                    Call RunKanriPg(0)

                    BlnCls_Restart = True
                    BlnCls_WriteProgramIni_NotSave = True
                    Me.Close()
                    Exit Sub
                End If


                ' Only priority values 0 and 1 block use. Any other value, for example 2, falls
                ' through to the "IMAGE ON" message and normal start-up.
                Select Case ClsPub_PG_RUN_INFO.Int32_Priority01
                    Case 0, 1
                        '使用不可
                        Dim msg As String
                        msg = "現在の使用ライセンスでは使えません。"
                        msg = msg & vbCrLf
                        msg = msg & "使用するには、アップグレード用のライセンスキーをご購入してアップグレードを行ってください。"

                        BlnCls_Restart = True
                        BlnCls_WriteProgramIni_NotSave = True

                        ' The splash screen is hidden before the message box is shown.
                        SplashScreen1.SetVisible(False)

                        NSDMsgBox(msg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)

                        Me.Close()
                        Exit Sub
                End Select
                ' Reached only when every standalone check has passed.
                SplashScreen1.SetInitMessage("IMAGE ON")
            Else
                ' When opened from another screen, the separator and the end, visibility and help
                ' menu items are hidden and disabled. The form is then closed through the END key
                ' labelled "閉じる".
                ToolStripSeparator1.Visible = False
                TSMI_End.Visible = False
                TSMI_End.Enabled = False
                TSMI_Visible.Visible = False
                TSMI_Visible.Enabled = False
                TSMI_HELP.Visible = False
                TSMI_HELP.Enabled = False

            End If

            'メニューの項目の初期化
            If Cls_SpeciallyIndexInfo Is Nothing Then
                Cls_SpeciallyIndexInfo = New NSDClass.NSD_ControlToBuffer_Info.NSD_CONTROL_SPECIALLY_INDEX_INFO
            End If

            IntCls64_ReadDataID = 0
            StrCls_IME_KanaFilePath = GetAppDataFolder()


            If ClsPub_Table Is Nothing Then
                ClsPub_Table = New NSDSystemTable
            End If
            StrCls_MyTableName = ClsPub_Table.TableName.Tbl_OtodokeInfo


            ' The list name is the table name with every "台帳" removed, and the title adds "登録".
            ' For a table name "X台帳", the list name is "X" and the caption is "X台帳登録".
            StrCls_MyTableListName = StrCls_MyTableName.Replace("台帳", "")

            Me.Text = StrCls_MyTableName & "登録"

            If BlnCls_CallOtherInput = False Then
                Using objmaininit As New Cls_Main_Init
                    objmaininit.InitDataFileInfo(ClsPub_PgInfo.Str_SystemDataFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite)

                    ' The data version is checked only in standalone mode. On failure the user is
                    ' asked to register master data first, and RunKanriPg(1) is called before
                    ' closing.
                    If objmaininit.IsUsedDataVersion() = False Then
                        SplashScreen1.SetVisible(False)

                        NSDMsgBox("使用できないデータのバージョンです。" & vbCrLf & "先に" & ClsPub_PgInfo.Cls_SystemProgramName.K_Mst & "データを登録してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)

                        Call RunKanriPg(1)

                        BlnCls_Restart = True
                        BlnCls_WriteProgramIni_NotSave = True
                        Me.Close()
                        Exit Sub

                    End If
                End Using
            End If

            ' This finds the position of the main table's FileNo in UseTableName. If nothing
            ' matches, IntCls_MainTableNo keeps its earlier value. The index is later used as
            ' MainTableNo and to pick the saved search key.
            Cls_FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_Table.TableName.Tbl_OtodokeInfo)
            Dim i As Integer
            For i = 0 To ClsPub_DataFile.UseTableName.Count - 1
                If Cls_FileInfo.FileNo = DirectCast(ClsPub_DataFile.UseTableName(i), NSDDataFile.NSD_DataFileInfoName).FileNo Then
                    IntCls_MainTableNo = i
                    Exit For
                End If
            Next

            'データのテーブル情報が更新されていれば、表示する
            If ClsPub_SystemTableWrite Is Nothing Then
                ' Created and initialised only once and kept in a public field. Later loads reuse
                ' the same object without calling Init_InputInfo again.
                ClsPub_SystemTableWrite = New NSDSystemTableWrite
                ClsPub_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            'キーインフォメーションの表示
            If Cls_KeyInfo Is Nothing Then
                ' Passing Me.Handle ties the key information object to this window. The object is
                ' created only if none exists yet.
                Cls_KeyInfo = New NSDClass.NSD_ControlFKeyInfo(Me.Handle)
            End If
            With Cls_KeyInfo
                .ParentForm = Me   '親画面の設定 必須
                .StdHeight = 35    'キーインフォメーションパネルの標準高さ
                .KeyPanel = P_KeyInfo
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList, "一覧")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData, "新規")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write, "登録")
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg, StrCls_MyTableName & "登録")
                Dim strEnd As String = Nothing
                ' The END key reads "終了" when the form is the program itself and "閉じる" when it was
                ' opened from another screen.
                If BlnCls_CallOtherInput = False Then
                    strEnd = "終了"
                Else
                    strEnd = "閉じる"
                End If
                .SeyKeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END, strEnd)
                ' The panel is built from the labels first. Only then are the list and
                ' write-screen keys disabled, so the form starts with them off.
                .SetKeyPanel()
                .KeyEnabled(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList) = False
                .KeyEnabled(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg) = False
            End With

            Call SetHelpList(True)

            Call SetOtherFormInfo(True)

            ' Fills SngCls_FontRate before the search text boxes and the font size change use the
            ' display sizes.
            Call SetTextBoxInitInfo()

            ' Cls_InpuCommon must exist before SetSearchKeyName, which calls its Dispose methods.
            If Cls_InpuCommon Is Nothing Then
                Cls_InpuCommon = New NSDInputCommon
            End If

            Call SetSearchKeyName()

            Call Init_Control()

            ' Connects the shared input helper to this form's main table, table writer and control
            ' set. This happens after Init_Control has built Cls_CtrlInfo.
            Cls_InpuCommon.MainTableNo = CType(IntCls_MainTableNo, NSDSystemTable.TableNo)
            Cls_InpuCommon.SystemTableWrite = ClsPub_SystemTableWrite
            Cls_InpuCommon.OneCtrlInfo = Cls_CtrlInfo

            ' Must follow SetSearchKeyName and Init_Control, because it walks both
            ' Cls_CtrlInfo.Cls_TextBox and Cls_SearchTextBox.
            Call RestTextStdFont()

            Using objWinPos As New NSD_WindowsStartPosition
                objWinPos.SetPosition(Me, NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

            '検索キーの選択部分の初期化
            Me.Cmb_SearchKeyName.SelectedIndex = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntCls_MainTableNo)

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'データを生成する
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Call ClearData(True)
            Call SetLbl_WriteMaxDataCount()
            Call SetBeforeSearchText()
            Call SetChecked_TSMI_Visible_Info()

            Call ChangeDispFontSize()

            ' The key panel is rebuilt last, after the font size change.
            Call Cls_KeyInfo.ReSetKeyPanel(P_KeyInfo)

        Catch ex As Exception
            ' Any start-up error closes the form with the same flags as the checked abort paths.
            ' The splash screen is hidden only in standalone mode, because only that mode shows
            ' it.
            BlnCls_Restart = True
            BlnCls_WriteProgramIni_NotSave = True
            If BlnCls_CallOtherInput = False Then SplashScreen1.SetVisible(False)
            Call NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Me.Close()
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

#Region "SetTextBoxInitInfo"
    ''' <summary>
    ''' Measures the width of "Aあ" at each of six input text sizes (ReDim (5) gives indices 0 to 5).
    ''' Each width is then stored as a ratio to the size 0 width.
    ''' </summary>
    Private Sub SetTextBoxInitInfo()

        Try
            ReDim SngCls_FontRate(5)

            ' The 50 by 50 bitmap only supplies a Graphics surface for MeasureString. Its pixels
            ' are never used.
            Using objBitmap As New Bitmap(50, 50)
                Dim objGraphics As Graphics = Nothing
                Try
                    objGraphics = Graphics.FromImage(objBitmap)
                    Dim i As Integer
                    With objGraphics
                        For i = 0 To SngCls_FontRate.Length - 1
                            Using MeasureFont As New Font(Me.Font.FontFamily, GetTextFontSize(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, CType(i, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)))
                                Dim sizef As SizeF = .MeasureString("Aあ", MeasureFont)
                                SngCls_FontRate(i) = sizef.Width
                            End Using
                        Next

                    End With
                Catch ex As Exception
                Finally
                    ' The Graphics object is disposed even if a measurement fails. The inner Catch
                    ' lets the ratio step still run on whatever widths were filled.
                    If objGraphics IsNot Nothing Then
                        objGraphics.Dispose()
                        objGraphics = Nothing
                    End If
                End Try
            End Using

            '割合にする
            For i As Integer = SngCls_FontRate.Length - 1 To 1 Step -1
                ' The loop counts down to 1, so index 0 stays the divisor until it is set to 1
                ' last. For example, widths 20, 25 and 30 become 1, 1.25 and 1.5.
                SngCls_FontRate(i) = SngCls_FontRate(i) / SngCls_FontRate(0)
            Next
            SngCls_FontRate(0) = 1

        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "SetSearchKeyName"
    ''' <summary>
    ''' Builds three things from Cls_FileInfo.SearchInfo: the search key combo entries, per-key
    ''' field lists with empty search data, and one search text box per field of the widest key.
    ''' </summary>
    Private Sub SetSearchKeyName()

        Try
            Dim i As Integer
            Dim j As Integer
            Dim k As Integer

            Me.Cmb_SearchKeyName.Items.Clear()

            With Cls_FileInfo
                ' With no search info the combo stays empty and the method returns before the
                ' field lists and text boxes are rebuilt.
                If .SearchInfo Is Nothing Then
                    Exit Sub
                End If

                '保持しているオブジェクトをすべて解放する
                Call Cls_InpuCommon.Dispose_HelpComboBoxList(Cls_HelpComboBoxList)

                k = 0

                For i = 0 To .SearchInfo.Length - 1
                    ' Only entries with bit 1 set in DispListStyle(0) go into the combo. The array
                    ' is indexed by the SearchInfo position i, so skipped positions stay Nothing.
                    ' For example, if entries 0 and 2 qualify, the array has length 3, slot 1 is
                    ' empty and the combo has two items. Int_Index keeps i.
                    If (.SearchInfo(i).SearchHelpDispInfo.DispListStyle(0) And 1) <> 0 Then

                        ReDim Preserve Cls_HelpComboBoxList(i)
                        Cls_HelpComboBoxList(i) = New NSDSearchDataInfo.NSD_HelpSelsectDispInfo
                        Cls_HelpComboBoxList(i).Cls_SearchDataNameInfo = .SearchInfo(i)
                        Cls_HelpComboBoxList(i).Name = CType(Cls_HelpComboBoxList(i).Cls_SearchDataNameInfo.Name.Clone(), String)
                        Cls_HelpComboBoxList(i).Int_Index = i
                        Me.Cmb_SearchKeyName.Items.Add(Cls_HelpComboBoxList(i))
                    End If
                Next i

                If Me.Cmb_SearchKeyName.Items.Count <> 0 Then
                    ' Selects the first key. Load later overrides this with the saved key number
                    ' for the main table.
                    Me.Cmb_SearchKeyName.SelectedIndex = 0
                End If

            End With


            '検索キーの解放
            Call Cls_InpuCommon.Dispose_SearchFieldInfo(Cls_SearchFieldInfo)

            k = 0

            Cls_SearchFieldInfo = Nothing
            With Cls_FileInfo
                ' Each search key gets a field list sized to its FieldNames. k tracks the largest
                ' count minus one; for field counts 1, 3 and 2, k becomes 2.
                ReDim Cls_SearchFieldInfo(.SearchInfo.Length - 1)
                For i = 0 To .SearchInfo.Length - 1
                    Cls_SearchFieldInfo(i) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

                    If k < .SearchInfo(i).FieldNames.Length - 1 Then
                        k = .SearchInfo(i).FieldNames.Length - 1
                    End If

                    '検索データでまず使うテキストボックスを分ける
                    ReDim Preserve Cls_SearchFieldInfo(i).Item(.SearchInfo(i).FieldNames.Length - 1)
                    For j = 0 To .SearchInfo(i).FieldNames.Length - 1
                        Cls_SearchFieldInfo(i).Item(j) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                        With Cls_SearchFieldInfo(i).Item(j)
                            .FieldName = CType(Cls_FileInfo.SearchInfo(i).FieldNames(j).Clone(), String)
                            .SearchData = Nothing
                        End With
                    Next
                Next i
            End With


            '検索キーのテキストボックス部分
            Call Dispose_SearchTextBox()
            ' k + 1 boxes are created so the key with the most fields has one box per field. Only
            ' indices 0 to 4 have a form text box to wrap.
            ReDim Cls_SearchTextBox(k)
            For i = 0 To Cls_SearchTextBox.Length - 1
                Cls_SearchTextBox(i) = New NSDTextBox
                Select Case i
                    Case 0
                        Cls_SearchTextBox(i).SetTextBox = Txt_Search01
                    Case 1
                        Cls_SearchTextBox(i).SetTextBox = Txt_Search02
                    Case 2
                        Cls_SearchTextBox(i).SetTextBox = Txt_Search03
                    Case 3
                        Cls_SearchTextBox(i).SetTextBox = Txt_Search04
                    Case 4
                        Cls_SearchTextBox(i).SetTextBox = Txt_Search05
                End Select

                ' Only the first search box is visible at first.
                Select Case i
                    Case 0
                    Case Else
                        Cls_SearchTextBox(i).SetTextBox.Visible = False
                End Select

                ' Adds the label control for each box inside the GB_Search group.
                Cls_SearchTextBox(i).AddLabelCtrl(GB_Search, False)

                With Cls_SearchTextBox(i)
                    .InputString = NSDTextBox.INPUT_STRING.ALL
                    .GotFocusSelectedText = True
                    .BackColorChange = True
                    .LabelColorChange = True
                    .SetToolStripStatusLabel = ToolStripStatusLabel1
                    .SetToolStripStatusLabel2 = ToolStripStatusLabel2
                    .InputTextChangeWidth = False
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                End With

                ' Every search box shares the same KeyDown and PreviewKeyDown handlers.
                AddHandler Cls_SearchTextBox(i).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                AddHandler Cls_SearchTextBox(i).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown

                Call InitControl_TextBox_SetStdInfo(Cls_SearchTextBox(i))

            Next
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "SetImageList"
    Private Sub SetImageList()

        Try
            ImageList1.Images.Clear()

            ImageList1.Images.Add(System.Drawing.Image.FromFile(""))

        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "RestTextStdFont"
    ''' <summary>
    ''' Restores the standard font on every input text box and every search text box. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub RestTextStdFont()

        Try

            With Cls_CtrlInfo
                Dim i As Integer
                For i = 0 To .Cls_TextBox.Length - 1
                    .Cls_TextBox(i).ResetStdFont()
                Next

            End With

            Dim ii As Integer
            For ii = 0 To Cls_SearchTextBox.Length - 1
                Cls_SearchTextBox(ii).ResetStdFont()
            Next

        Catch ex As Exception
        End Try

    End Sub
#End Region

End Class
