' Creates and releases the helper objects of the sales slip form, and tears the form down when it
' closes. Most setup routines take a Boolean: True builds the objects and hooks their events, and
' False unhooks and disposes them. The shared fields are arrays indexed by table number:
' Cls_OtherForm, Cls_HelpList and SngCls_FontRate. SetHelpList hands each help list whatever
' SngCls_FontRate holds at that moment, so the ratios from SetTextBoxInitInfo reach the lists only
' if it ran first. Nearly every routine has an empty Catch, so a failure stops the rest of that
' routine without telling the caller.
Option Strict Off
Option Explicit On
Imports NSDDataList
Imports SyneLin
Imports GalteDor
Imports RalmeLia
Imports VelveNex
Partial Public Class SFrm_UriageMain
	Inherits System.Windows.Forms.Form

    '************************************************************
    '   伝票専有キーCLASS
    '************************************************************
    Public Property DenpyouExclusiveNo() As Integer
        Get
            ' Plain wrapper over IntCls_DenpyouExclusiveNo; the setter does no range check, so any
            ' Integer is stored as given.
            DenpyouExclusiveNo = IntCls_DenpyouExclusiveNo
        End Get
        Set(ByVal Value As Integer)
            IntCls_DenpyouExclusiveNo = Value
        End Set
    End Property


    ''' <summary>
    ''' 伝票種類からComboboxのIndexを返します
    ''' </summary>
    ''' <param name="IntVal_Style">伝票コード</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDenpyouItemNo(ByVal IntVal_Style As NSD_PG_DenpyouKind_Cmb_Style) As Integer
        Dim ClsList_Dpk As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Dim Ts As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND
        Dim IntLe_No As Integer
        ' -1 is the result in three cases: the style is outside the D_Hyakaten01..D_Turnaround
        ' range, no combo item matches, or an exception is raised.
        GetDenpyouItemNo = -1
        Try
            Select Case IntVal_Style  'スタイル定数を伝票の種類に変換
                ' The range test depends on the numeric order of the enum members, so any style
                ' whose value is outside these two bounds skips the lookup and keeps -1.
                Case NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten01 To NSD_PG_DenpyouKind_Cmb_Style.D_Turnaround
                    '伝票タイプ
                    Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Unknown
                    ' A style inside the numeric range but not listed below keeps D_Unknown, and
                    ' then only matches a combo item whose Int_Kind is also D_Unknown.
                    Select Case IntVal_Style
                        Case NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten01
                            Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                        Case NSD_PG_DenpyouKind_Cmb_Style.D_Hyakaten02
                            Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                        Case NSD_PG_DenpyouKind_Cmb_Style.D_Kagu
                            Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                        Case NSD_PG_DenpyouKind_Cmb_Style.D_Kashi
                            Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                        Case NSD_PG_DenpyouKind_Cmb_Style.D_Gyousai
                            Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                        Case NSD_PG_DenpyouKind_Cmb_Style.D_TypeC
                            Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                        Case NSD_PG_DenpyouKind_Cmb_Style.D_TypeE
                            Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                        Case NSD_PG_DenpyouKind_Cmb_Style.D_Sports
                            Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                        Case NSD_PG_DenpyouKind_Cmb_Style.D_Turnaround
                            Ts = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                    End Select

                    'IntLe_With:  伝票の種類に対応するコンボボックスのアイテム番号を求める
                    With Cmb_DenpyouKind
                        ' Linear scan in item order, and the first match wins, so duplicate kinds
                        ' resolve to the lowest index. For example, with items [Kagu, Kashi] and
                        ' style D_Kashi, the result is 1.
                        For IntLe_No = 0 To .Items.Count - 1
                            ClsList_Dpk = Nothing
                            ' With Option Strict Off this is a runtime conversion, so an item of
                            ' another type throws, and the catch leaves the result at -1.
                            ClsList_Dpk = .Items(IntLe_No)
                            If ClsList_Dpk.Int_Kind = Ts Then
                                GetDenpyouItemNo = IntLe_No
                                Exit For
                            End If
                        Next
                    End With 'IntLe_With
            End Select
        Catch ex As Exception
            ' The error is not rethrown, so callers see just the -1 result.
        End Try
    End Function

    ''' <summary>
    ''' 顧客台帳、営業所台帳のフォームを生成、解放します
    ''' </summary>
    ''' <param name="BlnVal_Set">True:生成　False:解放</param>
    ''' <remarks></remarks>
    Private Sub SetOtherFormInfo(ByVal BlnVal_Set As Boolean)
        Dim IntLe_Sts As NSDSystemTable.TableNo
        Dim IntCn_No As Integer
        Try
            ' Release path: each slot is checked on its own, because the build path leaves some
            ' slots Nothing.
            If BlnVal_Set = False Then
                If Cls_OtherForm Is Nothing = False Then
                    For IntCn_No = 0 To Cls_OtherForm.Length - 1
                        If Cls_OtherForm(IntCn_No) Is Nothing = True Then
                            Continue For
                        End If
                        If Cls_OtherForm(IntCn_No).Cls_Form Is Nothing = False Then
                            ' The child form is disposed before its slot is cleared, so no
                            ' undisposed form is left behind once the array is dropped.
                            Cls_OtherForm(IntCn_No).Cls_Form.Dispose()
                            Cls_OtherForm(IntCn_No).Cls_Form = Nothing
                        End If
                        Cls_OtherForm(IntCn_No) = Nothing
                    Next IntCn_No
                    Cls_OtherForm = Nothing
                End If

                If Cls_KaguEigyousyoList IsNot Nothing Then
                    ' The handler is detached before Dispose, so the dialog keeps no delegate
                    ' pointing back at this form.
                    RemoveHandler Cls_KaguEigyousyoList.KaguEigyousyoListResult, AddressOf Event_KaguEigyousyoListResult
                    Cls_KaguEigyousyoList.Dispose()
                    Cls_KaguEigyousyoList = Nothing
                End If
                Exit Sub
            ElseIf BlnVal_Set = True Then
                ' 39 slots (0 to 38), indexed directly by the TableNo value.
                Cls_OtherForm = New NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo(38) {}

                ' Four tables are skipped and their slots stay Nothing. Every other table gets an
                ' info object carrying its table number.
                For IntLe_Sts = NSDSystemTable.TableNo.Tbl_ServerKanri To 38
                    Select Case IntLe_Sts
                        Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri, NSDSystemTable.TableNo.Tbl_UriageDenpyou, NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                            Continue For
                    End Select

                    Cls_OtherForm(IntLe_Sts) = New NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo
                    With Cls_OtherForm(IntLe_Sts)
                        .Int_Form_TableNo = IntLe_Sts
                        ' Only these five tables get a child form. Every other info object keeps
                        ' Cls_Form as Nothing.
                        Select Case IntLe_Sts
                            Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                                .Cls_Form = New SFrm_ReceiveMain
                            Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                .Cls_Form = New SFrm_CustomerMain
                            Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                                .Cls_Form = New SFrm_GoodsMain
                            Case NSDSystemTable.TableNo.Tbl_Tanka
                                .Cls_Form = New SFrm_Tanka
                            Case NSDSystemTable.TableNo.Tbl_Tantousya
                                .Cls_Form = New SFrm_TantousyaMain
                        End Select
                    End With
                Next IntLe_Sts

                ' An existing dialog is reused and only a missing one is created. AddHandler below
                ' runs on every True call, including the reuse case.
                If Cls_KaguEigyousyoList Is Nothing = True Then
                    Cls_KaguEigyousyoList = New Dialog_KaguEigyousyoList
                    Cls_KaguEigyousyoList.AddAndDeleteOk = False
                End If
                AddHandler Cls_KaguEigyousyoList.KaguEigyousyoListResult, AddressOf Event_KaguEigyousyoListResult

                '担当営業所コードリストを設定する
                If Cls_Now_ReadKaguTableInfo Is Nothing = True Then
                    ' An empty info object is made if none exists, so the dialog always gets a
                    ' non-Nothing KaguInfo. Event_KaguEigyousyoListResult later reads its
                    ' Cls_KaguTableInfo.
                    Cls_Now_ReadKaguTableInfo = New Dialog_KaguEigyousyoList.NSD_Customer_Kagu_EigyousyoInfo
                End If
                Cls_KaguEigyousyoList.KaguInfo = Cls_Now_ReadKaguTableInfo
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' カグ営業所リストダイアログイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Event_KaguEigyousyoListResult(ByVal sender As Object, ByVal e As Integer)
        Dim ClsT_KaguEigyousyo As Dialog_KaguEigyousyoList
        Try

            ' The sender is converted to the dialog at run time. Any other sender throws, and the
            ' catch ends the handler with nothing written. The Integer argument e is not read; the
            ' row comes from SelectIndex.
            ClsT_KaguEigyousyo = sender
            ' -1 means no row was chosen, and then no textbox is changed.
            If ClsT_KaguEigyousyo.SelectIndex <> -1 Then
                ' A code textbox attached to the dialog takes priority. Otherwise the code goes to
                ' the current slip kind's textbox at IntCls_Kagu_CodeTextBox_Index. For example,
                ' SelectIndex 2 writes Str_EigyousyoCodes(2).
                If ClsT_KaguEigyousyo.CodeTextBox Is Nothing = False Then
                    ClsT_KaguEigyousyo.CodeTextBox.SetTextBox.Text = ClsT_KaguEigyousyo.KaguInfo.Cls_KaguTableInfo.Str_EigyousyoCodes(ClsT_KaguEigyousyo.SelectIndex)

                ElseIf Cls_NowDenpyouKind.Cls_TextBox(IntCls_Kagu_CodeTextBox_Index) Is Nothing = False Then
                    Cls_NowDenpyouKind.Cls_TextBox(IntCls_Kagu_CodeTextBox_Index).SetTextBox.Text = ClsT_KaguEigyousyo.KaguInfo.Cls_KaguTableInfo.Str_EigyousyoCodes(ClsT_KaguEigyousyo.SelectIndex)
                End If
                ' The name target is chosen independently of the code target, with the same
                ' priority, and receives Str_EigyousyoNames at the same index. If
                ' Cls_NowDenpyouKind is Nothing, the fallback check throws and any remaining write
                ' is skipped.
                If ClsT_KaguEigyousyo.NameTextBox Is Nothing = False Then
                    ClsT_KaguEigyousyo.NameTextBox.SetTextBox.Text = ClsT_KaguEigyousyo.KaguInfo.Cls_KaguTableInfo.Str_EigyousyoNames(ClsT_KaguEigyousyo.SelectIndex)
                ElseIf Cls_NowDenpyouKind.Cls_TextBox(IntCls_Kagu_NameTextBox_Index) Is Nothing = False Then
                    Cls_NowDenpyouKind.Cls_TextBox(IntCls_Kagu_NameTextBox_Index).SetTextBox.Text = ClsT_KaguEigyousyo.KaguInfo.Cls_KaguTableInfo.Str_EigyousyoNames(ClsT_KaguEigyousyo.SelectIndex)
                End If
            End If
            ClsT_KaguEigyousyo = Nothing
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' NSD_Win標準一覧ＣＬＡＳＳを作成、解放します
    ''' </summary>
    ''' <param name="BlnVal_Set">True:生成　False:解放</param>
    ''' <remarks></remarks>
    Private Sub SetHelpList(ByVal BlnVal_Set As Boolean)
        Dim IntLe_Sts As NSDSystemTable.TableNo
        Dim IntLe_Cur As Integer
        Try

            ' Release path: the result handler is removed from each list before it is disposed,
            ' and empty slots are skipped.
            If BlnVal_Set = False Then
                If Cls_HelpList Is Nothing = False Then
                    For IntLe_Cur = 0 To Cls_HelpList.Length - 1
                        If Cls_HelpList(IntLe_Cur) Is Nothing = False Then
                            RemoveHandler Cls_HelpList(IntLe_Cur).Event_HelpListResult, AddressOf HelpListResultEvent
                            Cls_HelpList(IntLe_Cur).Dispose()
                            Cls_HelpList(IntLe_Cur) = Nothing
                        End If
                    Next
                    Cls_HelpList = Nothing
                End If
                Exit Sub
            ElseIf BlnVal_Set = True Then
                ' 39 slots indexed by TableNo value, matching the layout of Cls_OtherForm.
                Cls_HelpList = New SFrm_HelpList(38) {}

                ' Only the two management tables are skipped here. Unlike SetOtherFormInfo, the
                ' slip tables do get help lists.
                For IntLe_Sts = NSDSystemTable.TableNo.Tbl_ServerKanri To 38
                    Select Case IntLe_Sts
                        Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri
                            Continue For
                        Case Else
                            Cls_HelpList(IntLe_Sts) = New SFrm_HelpList
                            With Cls_HelpList(IntLe_Sts)
                                ' The list title is the table name with 台帳 removed plus 一覧. For
                                ' example, if the name text is 顧客台帳, the title becomes 顧客一覧.
                                .Title = ClsPub_DataFile.UseTableName(IntLe_Sts).ToString.Replace("台帳", "") & "一覧"
                                .FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(IntLe_Sts).Name)
                                ' Each list starts on its first search definition and allows a
                                ' single selection only.
                                .SearchInfoNo = 0

                                .MultiSelect = False
                                .UseKind = False
                                ' The help list receives the array currently held in
                                ' SngCls_FontRate. A later ReDim in SetTextBoxInitInfo creates a
                                ' new array that lists built earlier do not get.
                                .FontSizeRate = SngCls_FontRate

                                ' Only the customer and goods lists record a calling table: the
                                ' slip header for customers and the slip detail for goods. The
                                ' other lists keep their default.
                                Select Case IntLe_Sts
                                    Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                        .CallSourceMainTableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

                                    Case NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                                        .CallSourceMainTableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
                                End Select
                                ' Every list reports back through HelpListResultEvent, and the
                                ' release path above removes this same handler.
                                AddHandler .Event_HelpListResult, AddressOf HelpListResultEvent
                            End With
                    End Select
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' テキストボックスの初期値をセットします。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetTextBoxInitInfo()
        Dim IntLe_No As Integer
        Dim GrsClsT As Graphics
        Dim SizeT As SizeF
        Try
            ' Six ratio slots, one for each font size level 0 to 5 passed to GetTextFontSize.
            ReDim SngCls_FontRate(5)
            ' The 50x50 bitmap only supplies a Graphics object for measuring; nothing is drawn on
            ' it.
            Using MapImg As New Bitmap(50, 50)
                GrsClsT = Nothing
                Try
                    GrsClsT = Graphics.FromImage(MapImg)
                    For IntLe_No = 0 To SngCls_FontRate.Length - 1
                        Using FontT As New Font(Me.Font.FontFamily, GetTextFontSize(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize, IntLe_No))
                            ' The sample mixes a half-width and a full-width character, so the
                            ' width reflects both kinds of text at that size.
                            SizeT = GrsClsT.MeasureString("Aあ", FontT)
                        End Using
                        SngCls_FontRate(IntLe_No) = SizeT.Width
                    Next
                Catch ex As Exception
                Finally
                    If GrsClsT Is Nothing = False Then
                        GrsClsT.Dispose()
                        GrsClsT = Nothing
                    End If

                End Try
            End Using

            ' Every slot is divided by the slot 0 width, which is overwritten with 1 only after
            ' the loop. For example, widths 20, 24 and 30 become 1, 1.2 and 1.5. If slot 0 is 0,
            ' Single division gives Infinity or NaN rather than an exception.
            For IntLe_No = SngCls_FontRate.Length - 1 To 1 Step -1
                SngCls_FontRate(IntLe_No) = SngCls_FontRate(IntLe_No) / SngCls_FontRate(0)
            Next IntLe_No
            SngCls_FontRate(0) = 1
            Exit Sub

        Catch ex As Exception
        End Try
    End Sub
    '---------------------------------------------------------------------------
    'プロシージャ名：  Private Sub SetSearchKeyName(  )
    '
    '処理内容      :   検索条件名称コンボボックスを作成します
    '
    '返り値        :   なし
    '
    '引数          :   なし
    '
    '補足          :   なし
    '---------------------------------------------------------------------------
    Private Sub SetSearchKeyName()
        Dim IntLe_No As Integer
        Dim IntLe_Bbox As Integer
        Dim IntLe_Max As Integer
        Dim FlsT As NSDDataFile.NSD_DataFileInfo
        Dim ClsT_Mnf As NSDClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo
        Try
            'コンボボックスのアイテムを削除
            Cmb_SearchKeyName.Items.Clear()

            '-------------------------------------------------------------
            '   ファイル情報のポインタを作成
            '-------------------------------------------------------------
            FlsT = Cls_FileInfo
            ' With no search definitions the combo stays empty, and the search field info and
            ' search textboxes are not rebuilt.
            If FlsT.SearchInfo Is Nothing = True Then
                Exit Sub
            End If

            '   検索レベルを取得する

            For IntLe_No = 0 To FlsT.SearchInfo.Length - 1
                ' Bit 0 of DispListStyle(0) decides whether a search definition appears in the
                ' combo.
                If (FlsT.SearchInfo(IntLe_No).SearchHelpDispInfo.DispListStyle(0) And 1) <> 0 Then
                    '   検索キー名称に変換用クラスを作成
                    ReDim Preserve Cls_HelpComboBoxList(IntLe_No)
                    Cls_HelpComboBoxList(IntLe_No) = New NSDSearchDataInfo.NSD_HelpSelsectDispInfo
                    Cls_HelpComboBoxList(IntLe_No).Cls_SearchDataNameInfo = FlsT.SearchInfo(IntLe_No)
                    Cls_HelpComboBoxList(IntLe_No).Name = Cls_HelpComboBoxList(IntLe_No).Cls_SearchDataNameInfo.Name.Clone()
                    Cls_HelpComboBoxList(IntLe_No).Int_Index = IntLe_No
                    '   検索引数コンボボックスに追加

                    Cmb_SearchKeyName.Items.Add(Cls_HelpComboBoxList(IntLe_No))

                End If
            Next IntLe_No

            ' The first listed key is preselected whenever at least one was added.
            If Cmb_SearchKeyName.Items.Count <> 0 Then
                Cmb_SearchKeyName.SelectedIndex = 0
            End If

            FlsT = Nothing
            '-------------------------------------------------------------
            '   検索キー情報を作成
            '-------------------------------------------------------------
            '   検索レベルをセット

            IntLe_Max = 0
            '   検索キー件名称をセットする
            Cls_SearchFieldInfo = Nothing
            With Cls_FileInfo
                ' There is one field-info entry per search definition, including ones hidden from
                ' the combo.
                ReDim Cls_SearchFieldInfo(.SearchInfo.Length - 1)
                For IntLe_No = 0 To .SearchInfo.Length - 1
                    Cls_SearchFieldInfo(IntLe_No) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                    ' IntLe_Max tracks the largest highest field index across all definitions. For
                    ' example, definitions with 2 and 4 fields give 3, which means 4 search
                    ' textboxes.
                    If IntLe_Max < .SearchInfo(IntLe_No).FieldNames.Length - 1 Then
                        IntLe_Max = .SearchInfo(IntLe_No).FieldNames.Length - 1
                    End If
                    ' Each definition's item array is sized to its own field count, and each entry
                    ' starts with its field name copied and no search data.
                    ReDim Preserve Cls_SearchFieldInfo(IntLe_No).Item(.SearchInfo(IntLe_No).FieldNames.Length - 1)
                    '   実体を作る
                    For IntLe_Bbox = 0 To .SearchInfo(IntLe_No).FieldNames.Length - 1
                        Cls_SearchFieldInfo(IntLe_No).Item(IntLe_Bbox) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                        '   名称をセットする
                        With Cls_SearchFieldInfo(IntLe_No).Item(IntLe_Bbox)
                            .FieldName = Cls_FileInfo.SearchInfo(IntLe_No).FieldNames(IntLe_Bbox).Clone
                            .SearchData = Nothing
                        End With
                    Next IntLe_Bbox

                Next IntLe_No
            End With '（Cls_FileInfo）
            ' The old search textboxes are released first, so their handlers are not left attached
            ' when the array is replaced.
            Dispose_SearchTextBox() 'いったん全部解放してから生成する
            ' IntLe_Max is the highest index, so IntLe_Max + 1 textboxes are created. With no
            ' fields at all, IntLe_Max stays 0 and one box is still made.
            ReDim Cls_SearchTextBox(IntLe_Max) 'インデックスは0スタート

            For IntLe_No = 0 To Cls_SearchTextBox.Length - 1
                Cls_SearchTextBox(IntLe_No) = New NSDTextBox
                ' Only indices 0 to 4 are bound to the five designer textboxes Txt_Search01 to
                ' Txt_Search05.
                Select Case IntLe_No
                    Case 0
                        Cls_SearchTextBox(IntLe_No).SetTextBox = Txt_Search01
                    Case 1
                        Cls_SearchTextBox(IntLe_No).SetTextBox = Txt_Search02
                    Case 2
                        Cls_SearchTextBox(IntLe_No).SetTextBox = Txt_Search03
                    Case 3
                        Cls_SearchTextBox(IntLe_No).SetTextBox = Txt_Search04
                    Case 4
                        Cls_SearchTextBox(IntLe_No).SetTextBox = Txt_Search05
                End Select
                ' Only the first search box is left visible here; every later one is hidden.
                Select Case IntLe_No
                    Case 0
                    Case Else
                        Cls_SearchTextBox(IntLe_No).SetTextBox.Visible = False
                End Select
                Cls_SearchTextBox(IntLe_No).AddLabelCtrl(GB_Search, False)
                With Cls_SearchTextBox(IntLe_No)
                    .InputString = NSDTextBox.INPUT_STRING.ALL
                    .GotFocusSelectedText = True
                    .BackColorChange = True
                    .LabelColorChange = True
                    .SetToolStripStatusLabel = ToolStripStatusLabel1
                    .SetToolStripStatusLabel2 = ToolStripStatusLabel2
                    .InputTextChangeWidth = False
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

                    ' Each box gets its own enabled-key info, listing only the help-list key from
                    ' the system key settings.
                    ClsT_Mnf = New NSDClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo
                    With ClsT_Mnf

                        If .Cls_Enabled_True_List Is Nothing = True Then
                            .Cls_Enabled_True_List = New ArrayList
                        End If
                        .Cls_Enabled_True_List.Add(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList)

                    End With
                    .FKeyInfo = ClsT_Mnf

                End With

                ' KeyDown and PreviewKeyDown are hooked on the inner textbox, and then the
                ' standard setup is applied through InitControl_TextBox_SetStdInfo.
                AddHandler Cls_SearchTextBox(IntLe_No).SetTextBox.KeyDown, AddressOf Txt_SearchTextBox_KeyDown
                AddHandler Cls_SearchTextBox(IntLe_No).SetTextBox.PreviewKeyDown, AddressOf Txt_SearchTextBox_PreviewKeyDown
                Call InitControl_TextBox_SetStdInfo(Cls_SearchTextBox(IntLe_No))
            Next IntLe_No
        Catch ex As Exception
        End Try
    End Sub
    '---------------------------------------------------------------------------
    'プロシージャ名：  SFrm_UriageMain_FormClosing
    '
    '処理内容      :   フォームクローズイベント
    '
    '返り値        :   なし
    '
    '引数          :   イベント引数を参照する
    '
    '補足          :   なし
    '---------------------------------------------------------------------------
    Private Sub SFrm_UriageMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'Me.Close()が呼ばれた際に解放処理を行わないようにする
            BlnCls_Form1_FormClosing = True

            ' While a command is running, the close goes ahead with no confirmation and without
            ' setting e.Cancel.
            If BlnPub_Command_Run = True Then
                Exit Sub
            End If
            ' The confirmation is asked only when the system setting Bln_PgEndMsg is on and the
            ' form is not restarting. Answering No cancels the close.
            If ClsPub_PgInfo.Cls_SystemInfo.Bln_PgEndMsg = True Then
                If BlnCls_Restart = False Then
                    'プログラムを終了しますか？　YESNO
                    If NSDMsgBox("プログラムを終了します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = DialogResult.No Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
        Finally
            'Closing()は一度だけしか発生しないため
            BlnCls_Form1_FormClosing = False
        End Try
        ' Finally has already reset the flag on every path, so it is True only while this handler
        ' runs.
        Exit Sub
    End Sub
    '---------------------------------------------------------------------------
    'プロシージャ名：  SFrm_UriageMain_FormClosed
    '
    '処理内容      :   フォームクローズイベント
    '
    '返り値        :   なし
    '
    '引数          :   イベント引数を参照する
    '
    '補足          :   なし
    '---------------------------------------------------------------------------
    Private Sub SFrm_UriageMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim IntLe_No As Integer 'コントロール解放用
        Dim IntLe_Cur As Integer
        Dim ClsList_Dpk As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo 'コントロール解放用
        Dim ClsT_Cmb As NSDClass.NSD_Combobox_Info
        Dim ClsT_Lbl As NSDLabel
        '解放処理


        Try

            ' Every release step below runs inside one Try, so an exception in any step skips all
            ' the steps after it.
            Cls_ControlInfo = Nothing

            Dispose_MyIcon()

            Cls_OtodokesakiCodeTextBox = Nothing
            Cls_Now_TxtBox = Nothing

            'タイマー、キーサーバーの解放
            If Cls_ServerTimer Is Nothing = False Then
                ' The timer is stopped and its Elapsed handler removed before Dispose, so no tick
                ' can reach the closing form.
                Cls_ServerTimer.Enabled = False
                RemoveHandler Cls_ServerTimer.Elapsed, AddressOf CtrlTimer_Tick
                Cls_ServerTimer.Dispose()
                Cls_ServerTimer = Nothing
            End If

            If Cls_KeyInfo Is Nothing = False Then
                Cls_KeyInfo.Dispose()
                Cls_KeyInfo = Nothing
            End If

            '伝票種類別コントロールの解放
            With Cmb_DenpyouKind
                ' Each slip-kind item first has its textboxes unhooked and then is disposed. The
                ' items themselves remain in the combo.
                For IntLe_No = 0 To .Items.Count - 1
                    ClsList_Dpk = .Items(IntLe_No)
                    Dispose_Control_DenpyouInfo(ClsList_Dpk)
                    ClsList_Dpk.Dispose()
                    ClsList_Dpk = Nothing
                Next IntLe_No
            End With


            ' The same four handlers that were attached to each wrapped combo are removed before
            ' the wrapper is disposed, and the list is then cleared and dropped.
            If Cls_CmbBoxList Is Nothing = False Then
                For IntLe_No = 0 To Cls_CmbBoxList.Count - 1
                    ClsT_Cmb = Cls_CmbBoxList(IntLe_No)
                    RemoveHandler ClsT_Cmb.Cls_Cmb.GotFocus, AddressOf Cmb_GotFocus
                    RemoveHandler ClsT_Cmb.Cls_Cmb.LostFocus, AddressOf Cmb_LostFocus
                    RemoveHandler ClsT_Cmb.Cls_Cmb.SelectedIndexChanged, AddressOf Cmb_SelectedIndexChanged
                    RemoveHandler ClsT_Cmb.Cls_Cmb.KeyDown, AddressOf Cmb_KeyDown
                    ClsT_Cmb.Dispose()
                    ClsT_Cmb = Nothing
                Next
                Cls_CmbBoxList.Clear()
                Cls_CmbBoxList = Nothing
            End If


            ' Each non-empty collection is cleared before its reference is dropped; Nothing
            ' entries are skipped.
            If Cls_LargeDenpyouKind Is Nothing = False Then

                For IntLe_Cur = 0 To Cls_LargeDenpyouKind.Length - 1

                    If Cls_LargeDenpyouKind(IntLe_Cur) Is Nothing = False Then
                        Cls_LargeDenpyouKind(IntLe_Cur).Clear()
                        Cls_LargeDenpyouKind(IntLe_Cur) = Nothing
                    End If

                Next
                Cls_LargeDenpyouKind = Nothing
            End If
            If Cls_HelpLabelList Is Nothing = False Then
                For IntLe_Cur = 0 To Cls_HelpLabelList.Count - 1
                    ClsT_Lbl = Cls_HelpLabelList(IntLe_Cur)
                    ClsT_Lbl.Dispose()
                    ClsT_Lbl = Nothing
                Next
                Cls_HelpLabelList.Clear()
                Cls_HelpLabelList = Nothing

            End If

            If Cls_InpuCommon Is Nothing = False Then
                Cls_InpuCommon.Dispose()
                Cls_InpuCommon = Nothing
            End If

            If Cls_Saiken Is Nothing = False Then
                Cls_Saiken.Dispose()
                Cls_Saiken = Nothing
            End If
            ' The search textboxes built in SetSearchKeyName are released here, and then the
            ' general release routines run.
            Call Dispose_SearchTextBox()

            '念のため
            Call SetControl(False)
            Call Pg_End_Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' マイアイコンを解放します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Dispose_MyIcon()
        Try
            ' Only the form's reference is cleared; the icon object is not disposed here.
            If Me.Icon Is Nothing = False Then
                Me.Icon = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 　コントロールの解放【伝票データ】
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Dispose_Control_DenpyouInfo(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        Dim IntLe_No As Integer
        Try
            ' A Nothing slip kind, or one without a textbox array, is skipped. Nothing entries
            ' inside the array are skipped one by one.
            If ClsRef_DKind Is Nothing = True Then
                Exit Sub
            End If
            If ClsRef_DKind.Cls_TextBox Is Nothing = True Then
                Exit Sub
            End If
            For IntLe_No = 0 To ClsRef_DKind.Cls_TextBox.Length - 1
                If ClsRef_DKind.Cls_TextBox(IntLe_No) Is Nothing = False Then

                    Call Dispose_Control_TextBox_SetStdInfo(ClsRef_DKind.Cls_TextBox(IntLe_No))

                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' コントロールの解放・入力済みかの情報を初期化します
    ''' </summary>
    ''' <param name="ClsRef_TextBox">対象のテキストボックス</param>
    ''' <remarks></remarks>
    Private Sub Dispose_Control_TextBox_SetStdInfo(ByRef ClsRef_TextBox As NSDTextBox)
        Dim ClsT_Pgc As NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo
        Dim ClsT_Btn As NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo
        Try

            ' If ClsRef_TextBox is Nothing, the first member access throws and the catch ends the
            ' routine.
            With ClsRef_TextBox
                '子画面表示用ボタンの解放
                '子フォームをWriteしないためにタッグの情報をクリアする
                If .SetOtherFormObject Is Nothing = False Then
                    ' The chain runs text box → run info → button → Tag → write-button info. Each
                    ' link is checked for Nothing before the next one is read.
                    ClsT_Pgc = .SetOtherFormObject
                    If ClsT_Pgc.Cls_Button Is Nothing = False Then
                        If ClsT_Pgc.Cls_Button.Tag Is Nothing = False Then
                            ClsT_Btn = ClsT_Pgc.Cls_Button.Tag
                            If ClsT_Btn Is Nothing = False Then
                                ClsT_Btn.Cls_TextBox = Nothing
                            End If
                        End If
                        ' The Click handler is removed whenever a button exists, even if its Tag
                        ' was Nothing.
                        RemoveHandler ClsT_Pgc.Cls_Button.Click, AddressOf FromShow_Button_Click
                    End If
                End If
                '子フォームオープンのためのイベントハンドラを解除する
                Call Dispose_Control_TextBox_Event(ClsRef_TextBox)

            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' コントロールの解放・テキストボックスのイベントから解除する
    ''' </summary>
    ''' <param name="ClsRef_TextBox">対象のテキストボックス</param>
    ''' <remarks></remarks>
    Private Sub Dispose_Control_TextBox_Event(ByRef ClsRef_TextBox As NSDTextBox)
        Try

            ' All seven handlers attached for this textbox are removed. The KeyDown line reads
            ' SetTextBox, so if that is Nothing the exception skips the last three removals.
            With ClsRef_TextBox
                '子フォームオープンのためのイベントハンドラを解除する
                RemoveHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus
                RemoveHandler .Event_TextChanged, AddressOf TextBox_TextChanged
                RemoveHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus
                RemoveHandler .SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                RemoveHandler .Event_TextKeyDown, AddressOf TextKeyDown
                RemoveHandler .Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown
                RemoveHandler .Event_SubFormClose, AddressOf SubFormClose
            End With
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Every move of the form forces an immediate repaint through Refresh; any error is ignored.
    ''' </summary>
    Private Sub SFrm_UriageMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        Try
            Me.Refresh()
        Catch ex As Exception

        End Try
    End Sub

End Class
