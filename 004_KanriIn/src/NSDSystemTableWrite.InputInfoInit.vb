' Builds the cached input settings for each table: field labels, control kinds, required-input
' flags, link settings and read-only flags. Each entry is loaded from a ".NSD" file under an
' InputInfo folder, or rebuilt from the table layout and saved back to that file. A call with no
' table number clears the whole Cls_TableInputInfo cache and walks every entry of
' ClsPub_DataFile.UseTableName. A call with a table number drops only that table's entries and
' rebuilds them from the layout, ignoring any saved file. After each entry is loaded or rebuilt, a
' CtrlIndexNo table is computed that numbers text boxes and check boxes separately.
Option Explicit On

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    '入力用テーブル情報リスト（すべてのテーブルが保持）
#Region "入力情報情報の初期化"
    ''' <summary>
    ''' 入力情報情報の初期化
    ''' </summary>
    Public Function Init_InputInfo(Optional ByVal StrVal_Folder As String = Nothing, Optional ByVal IntVal_InitTableNo As Integer = -1, Optional ByVal IntVal_DataStyleNo As Integer = -1) As Boolean
        ' Ret becomes True only after the whole table loop finishes; any exception on the way
        ' leaves it False.
        Dim Ret As Boolean = False
        Dim WK_FileMei As String
        Dim WK_FileNo As Integer
        Dim WK_FileExt As String
        Dim WK_Folder As String
        Dim DataFileItem As NSDDataFile.NSD_DataFileInfo
        Dim intVal_kind As NSDDataFile.NSD_DATA_TABLE_STYLE
        Dim WK_TableNo As Integer
        Dim intIdx_id As Integer
        Dim intIdx_MeisaiID As Integer
        Dim intIdx As Integer
        Dim Resut_InputInfo_exit As Boolean
        Dim intVal_Ctl As Integer
        Dim intIdx_Meisai_ctl As Integer
        Dim intIdx_Meisai_chk As Integer
        Dim FileName As String

        Try
            ' Without a system data folder the function returns False before touching the cache,
            ' even when StrVal_Folder is given.
            If String.IsNullOrEmpty(ClsPub_PgInfo.Str_SystemDataFolder) = True Then
                Return Ret
            End If

            ' A full initialisation discards the cache and allocates slots 0 to 38. Slots are
            ' indexed by position in UseTableName, not by TableNo. A partial call keeps the
            ' existing cache so that only the selected table's entries are reset.
            If IntVal_InitTableNo = -1 Then
                ReDim Cls_TableInputInfo(38)
            End If

            ' The caller's folder wins over the system data folder. A trailing separator is added
            ' only when missing, so "Data" and "Data\" both become "Data\InputInfo\" on Windows.
            FileName = StrVal_Folder
            If String.IsNullOrEmpty(FileName) = True Then
                FileName = ClsPub_PgInfo.Str_SystemDataFolder
            End If
            If FileName.EndsWith(IO.Path.DirectorySeparatorChar) = False Then
                FileName = FileName & IO.Path.DirectorySeparatorChar
            End If
            FileName = FileName & "InputInfo" & IO.Path.DirectorySeparatorChar
            ' Joined later, these two give the ".NSD" extension of each settings file.
            WK_FileExt = "."
            WK_Folder = "NSD"

            ' intIdx_id is both the position in UseTableName and the slot in Cls_TableInputInfo
            ' that receives the table's settings.
            For intIdx_id = 0 To ClsPub_DataFile.UseTableName.Count - 1
                ' The filter compares TableNo, but the slot written is still the position
                ' intIdx_id, so the two numbers need not match.
                If IntVal_InitTableNo <> -1 Then
                    If DirectCast(ClsPub_DataFile.UseTableName(intIdx_id), NSDDataFile.NSD_DataFileInfoName).TableNo <> IntVal_InitTableNo Then
                        Continue For
                    End If

                End If
                ' FileNo selects the data file description in ClsPub_DataFile, which supplies the
                ' table style, slip style, FileClass and FileName used below.
                WK_FileNo = DirectCast(ClsPub_DataFile.UseTableName(intIdx_id), NSDDataFile.NSD_DataFileInfoName).FileNo
                DataFileItem = ClsPub_DataFile(WK_FileNo)

                intVal_kind = DataFileItem.DataTableStyle
                ' By default the detail range is 0 to 0, so one settings file with index 0, unless
                ' a slip style below widens it.
                intIdx_Meisai_chk = 0
                intIdx_Meisai_ctl = 0

                ' This first Select only normalises the kind. Link masters and the two
                ' single-header slip styles are routed to the master branch below. Kinds not
                ' listed here match neither branch of the second Select, so they get no entry.
                Select Case intVal_kind

                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub

                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_LINK_MASTER
                        intVal_kind = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER

                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI

                        ' For slip tables, the number of settings files comes from the slip style.
                        ' STYLE_ONE_DATA gives only index 0. The two "ANY_STYLE" styles give one
                        ' index per FileClass element, e.g. 3 elements give indexes 0 to 2. Any
                        ' other slip style keeps the slip kind with index 0 only.
                        Select Case DataFileItem.DataTableDenpyouStyle
                            Case NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_ONE_DATA
                                '伝票（一括セット、ただし一伝票）
                                intVal_kind = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            ' The upper index is widened to cover every FileClass element, but the
                            ' table is still treated as a master below.
                            Case NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_ONE_ANY_STYLE_DATA
                                '伝票（一括セット、ただし伝票複数）
                                If IsArray(DataFileItem.FileClass) = True Then
                                    '伝票行数
                                    intIdx_Meisai_ctl = DataFileItem.FileClass.Length - 1
                                End If
                                intVal_kind = NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            ' This style keeps its slip kind, so it is handled by the second
                            ' branch of the next Select.
                            Case NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI_ANY_STYLE
                                '伝票
                                If IsArray(DataFileItem.FileClass) = True Then
                                    '伝票行数
                                    intIdx_Meisai_ctl = DataFileItem.FileClass.Length - 1
                                End If

                            Case Else
                        End Select
                End Select

                ' The style number counts only together with a table number. It narrows the range
                ' to that single index, e.g. 2 processes only the "_InputInfo_2.NSD" file. On a
                ' full initialisation it is ignored.
                If IntVal_InitTableNo <> -1 AndAlso IntVal_DataStyleNo <> -1 Then
                    intIdx_Meisai_chk = IntVal_DataStyleNo
                    intIdx_Meisai_ctl = IntVal_DataStyleNo
                End If

                ' Both branches run the same steps for each detail index; only the master branch
                ' has the minimum-count check for slot 34.
                Select Case intVal_kind

                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                        '入力項目情報ファイル
                        For intIdx_MeisaiID = intIdx_Meisai_chk To intIdx_Meisai_ctl

                            ' For detail index 1 the path is the InputInfo folder, then
                            ' GetFileNameOnly of the data file name, then "_InputInfo_1.NSD".
                            WK_FileMei = CType(FileName.Clone, String)
                            WK_FileMei = WK_FileMei & _
                                    GetFileNameOnly(DataFileItem.FileName) & "_InputInfo_" & _
                                    intIdx_MeisaiID.ToString & WK_FileExt & WK_Folder

                            ' On a full initialisation the containers are created once per table.
                            ' List and CtrlIndexNo are sized to the upper detail index, so the
                            ' first index creates them and later indexes reuse them.
                            If IntVal_InitTableNo = -1 Then
                                If Cls_TableInputInfo(intIdx_id) Is Nothing Then
                                    Cls_TableInputInfo(intIdx_id) = New NSDTableItemListInputInfoList
                                End If
                                If Cls_TableInputInfo(intIdx_id).List Is Nothing Then
                                    ReDim Cls_TableInputInfo(intIdx_id).List(intIdx_Meisai_ctl)
                                End If
                                If Cls_TableInputInfo(intIdx_id).CtrlIndexNo Is Nothing Then
                                    ReDim Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_Meisai_ctl)
                                End If
                            ElseIf Cls_TableInputInfo IsNot Nothing AndAlso Cls_TableInputInfo(intIdx_id) IsNot Nothing AndAlso Cls_TableInputInfo(intIdx_id).List IsNot Nothing Then
                                ' A partial call drops only the List entry whose position equals
                                ' the current detail index; entries for other indexes are kept.
                                For intIdx = 0 To Cls_TableInputInfo(intIdx_id).List.Length - 1
                                    If intIdx_MeisaiID = intIdx Then
                                        If Cls_TableInputInfo(intIdx_id).List(intIdx).Items IsNot Nothing Then
                                            ' The outer For fixed its end value when it started,
                                            ' so reusing intIdx_Meisai_ctl as this counter does
                                            ' not change which detail indexes are visited.
                                            For intIdx_Meisai_ctl = 0 To Cls_TableInputInfo(intIdx_id).List(intIdx).Items.Length - 1
                                                Cls_TableInputInfo(intIdx_id).List(intIdx).Items(intIdx_Meisai_ctl) = Nothing
                                            Next
                                            Cls_TableInputInfo(intIdx_id).List(intIdx).Items = Nothing
                                        End If
                                        Cls_TableInputInfo(intIdx_id).List(intIdx) = Nothing
                                    End If
                                Next
                            End If

                            ' Reset for each detail index, so one index's successful read does not
                            ' carry over to the next.
                            Resut_InputInfo_exit = False

                            ' Files are read only on a full initialisation. A partial call always
                            ' rebuilds the defaults from the layout and overwrites the file.
                            If IntVal_InitTableNo = -1 Then
                                If IsFile(WK_FileMei) = True Then
                                    If Read_TableInputInfo(WK_FileMei, Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID)) = True Then Resut_InputInfo_exit = True
                                End If
                            End If
                            'テーブルのインデーックスが34SystemDataInfoFiler_DetailInputInfoの時
                            If intIdx_id = 34 Then
                                '分類のin　indexが24より小さい場合、入力情報を削除して再度、作成する。
                                If Resut_InputInfo_exit = True AndAlso Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items.Length < 24 Then
                                    ' The file is deleted before the rebuild, and the write after
                                    ' the rebuild creates it again at the same path with the full
                                    ' item count.
                                    DeleteFile(WK_FileMei)
                                    Resut_InputInfo_exit = False

                                End If
                            End If

                            ' Rebuilt when the file is missing, the read failed, the count check
                            ' rejected it, or this is a partial call.
                            If Resut_InputInfo_exit = False Then
                                Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID) = New NSDTableItemInputInfo
                                ' ReDim takes an upper bound, so if GetTableFieldMaxCount returns
                                ' 9 the entry holds 10 items, indexed 0 to 9.
                                ReDim Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items(GetTableFieldMaxCount(intIdx_id, intIdx_MeisaiID, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal))
                                'レイアウトファイル情報から、入力情報の元設定を作成
                                For intVal_Ctl = 0 To Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items.Length - 1
                                    Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items(intVal_Ctl) = New NSDTableItemInputInfo_Entry
                                    Dim FieldNameInfo As NSD_PG_TableFieldInfo = Nothing
                                    ' GetTableFieldName fills FieldNameInfo by reference with the
                                    ' layout settings of field intVal_Ctl for this detail index.
                                    GetTableFieldName(intIdx_id, intVal_Ctl, FieldNameInfo, intIdx_MeisaiID)

                                    With Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items(intVal_Ctl)
                                        ' The label is copied only when the layout has one;
                                        ' otherwise the new entry keeps its default.
                                        If String.IsNullOrEmpty(FieldNameInfo.Str_Name) = False Then
                                            .Str_Name = CType(FieldNameInfo.Str_Name.Clone, String)
                                        End If
                                        .Str_InsideName = FieldNameInfo.Str_InsideName
                                        .Txt_IMEMode = FieldNameInfo.Txt_IMEMode
                                        .Txt_InputString = FieldNameInfo.Txt_InputString
                                        .Int_ControlKind = FieldNameInfo.Int_ControlKind
                                        .Int_LinkTableNo = FieldNameInfo.Int_LinkTableNo
                                        .Str_LinkFieldNo = FieldNameInfo.Str_LinkFieldNo
                                        .Str_LinkDispFieldNo = FieldNameInfo.Str_LinkDispFieldNo
                                        .Int_LinkSelectStyle = FieldNameInfo.Int_LinkSelectStyle
                                        .Int_GroupNo = FieldNameInfo.Int_GroupNo
                                        .Int_MaxInputCount = FieldNameInfo.Int_MaxInputCount
                                        .Int_InputStyle = FieldNameInfo.Int_InputStyle
                                        .Int_Specially_InputStyle = FieldNameInfo.Int_Specially_InputStyle
                                        .Str_Explanation = FieldNameInfo.Str_Explanation
                                        .Str_ComboBoxContents = FieldNameInfo.Str_ComboBoxContents
                                        .Int_NecessaryInput = FieldNameInfo.Int_NecessaryInput
                                        ' The No and UseKind fields are forced to fixed-required
                                        ' whatever the layout says.
                                        Select Case .Str_InsideName
                                            Case StrPub_Field_Name_No, StrPub_Field_Name_UseKind
                                                .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixON
                                            Case Else
                                                '未処理
                                        End Select
                                        .Str_InitValue = FieldNameInfo.Str_InitValue
                                        .Bln_CtrlDataInput = FieldNameInfo.Bln_CtrlDataInput
                                        .Bln_InputPgVisible = FieldNameInfo.Bln_InputPgVisible
                                        .Int_HeaderMeisaiStyle = FieldNameInfo.Int_HeaderMeisaiStyle
                                        .Int_FieldNo = FieldNameInfo.Int_FieldNo
                                        ' The DataInputLastDay field is forced to date input,
                                        ' fixed not-required and read-only. Every other field
                                        ' takes its read-only flag from the layout.
                                        Select Case .Str_InsideName
                                            Case StrPub_Field_Name_DataInputLastDay
                                                .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                                                .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                                                .Txt_ReadOnly = True
                                            Case Else
                                                .Txt_ReadOnly = FieldNameInfo.Txt_ReadOnly
                                        End Select
                                    End With
                                Next

                                ' The rebuilt defaults are saved so that the next full
                                ' initialisation can load them instead of rebuilding.
                                Write_TableInputInfo(WK_FileMei, Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID))
                            End If
                            ' The path is recorded for both loaded and rebuilt entries.
                            Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).FileName = WK_FileMei
                            ' The control index table is recomputed on every pass, even when the
                            ' settings came from a file.
                            Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_MeisaiID) = New NSDTableItemIndexInfo
                            Dim chk_ctl As Integer = 0
                            Dim chk_ctl_meisai As Integer = 0
                            ' The mapping array is sized from the layout count, the same way as
                            ' the rebuilt Items array.
                            ReDim Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_MeisaiID).Items(GetTableFieldMaxCount(intIdx_id, intIdx_MeisaiID, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal))
                            ' Text boxes and check boxes are numbered with separate counters in
                            ' field order. Kinds TextBox, CheckBox, TextBox, other, CheckBox give
                            ' 0, 0, 1, unset, 1.
                            For intIdx = 0 To Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items.Length - 1
                                Select Case Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items(intIdx).Int_ControlKind
                                    Case NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                        Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_MeisaiID).Items(intIdx) = chk_ctl
                                        chk_ctl += 1
                                    Case NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                        Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_MeisaiID).Items(intIdx) = chk_ctl_meisai
                                        chk_ctl_meisai += 1

                                    ' Other control kinds get no number and leave their slot as
                                    ' allocated.
                                    Case Else
                                        '未処理
                                End Select
                            Next

                        Next


                    ' Slip tables with a header and detail layout follow the same load-or-rebuild
                    ' steps as masters, without the minimum item count check.
                    Case NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU, NSDDataFile.NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                        'ヘッダー情報ファイル
                        '入力項目情報ファイル
                        For intIdx_MeisaiID = intIdx_Meisai_chk To intIdx_Meisai_ctl


                            ' The naming matches the master branch, so each detail index has its
                            ' own "_InputInfo_n.NSD" file.
                            WK_FileMei = CType(FileName.Clone, String)
                            WK_FileMei = WK_FileMei & _
                                    GetFileNameOnly(DataFileItem.FileName) & "_InputInfo_" & _
                                    intIdx_MeisaiID.ToString & WK_FileExt & WK_Folder

                            ' As in the master branch, the containers are created only on a full
                            ' initialisation and sized to the upper detail index.
                            If IntVal_InitTableNo = -1 Then
                                If Cls_TableInputInfo(intIdx_id) Is Nothing Then
                                    Cls_TableInputInfo(intIdx_id) = New NSDTableItemListInputInfoList
                                End If
                                If Cls_TableInputInfo(intIdx_id).List Is Nothing Then
                                    ReDim Cls_TableInputInfo(intIdx_id).List(intIdx_Meisai_ctl)
                                End If
                                If Cls_TableInputInfo(intIdx_id).CtrlIndexNo Is Nothing Then
                                    ReDim Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_Meisai_ctl)
                                End If
                            ElseIf Cls_TableInputInfo IsNot Nothing AndAlso Cls_TableInputInfo(intIdx_id) IsNot Nothing AndAlso Cls_TableInputInfo(intIdx_id).List IsNot Nothing Then
                                ' A partial call clears only the entry at the current detail index
                                ' before it is rebuilt.
                                For WK_TableNo = 0 To Cls_TableInputInfo(intIdx_id).List.Length - 1
                                    If intIdx_MeisaiID = WK_TableNo Then
                                        If Cls_TableInputInfo(intIdx_id).List(WK_TableNo).Items IsNot Nothing Then
                                            For intVal_Ctl = 0 To Cls_TableInputInfo(intIdx_id).List(WK_TableNo).Items.Length - 1
                                                Cls_TableInputInfo(intIdx_id).List(WK_TableNo).Items(intVal_Ctl) = Nothing
                                            Next
                                            Cls_TableInputInfo(intIdx_id).List(WK_TableNo).Items = Nothing
                                        End If
                                        Cls_TableInputInfo(intIdx_id).List(WK_TableNo) = Nothing
                                    End If
                                Next
                            End If

                            Resut_InputInfo_exit = False

                            If IntVal_InitTableNo = -1 Then
                                If IsFile(WK_FileMei) = True Then
                                    ' In this branch the settings count as loaded only when
                                    ' Read_TableInputInfo returns True.
                                    If Read_TableInputInfo(WK_FileMei, Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID)) = True Then Resut_InputInfo_exit = True
                                End If
                            End If
                            ' The defaults are rebuilt from the layout using the same field
                            ' copying and forced overrides as the master branch.
                            If Resut_InputInfo_exit = False Then
                                Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID) = New NSDTableItemInputInfo
                                ReDim Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items(GetTableFieldMaxCount(intIdx_id, intIdx_MeisaiID, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal))
                                'レイアウトファイル情報から、入力情報の元設定を作成
                                For intVal_Ctl = 0 To Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items.Length - 1
                                    Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items(intVal_Ctl) = New NSDTableItemInputInfo_Entry
                                    Dim FieldNameInfo As NSD_PG_TableFieldInfo = Nothing
                                    GetTableFieldName(intIdx_id, intVal_Ctl, FieldNameInfo, intIdx_MeisaiID)

                                    With Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items(intVal_Ctl)
                                        If String.IsNullOrEmpty(FieldNameInfo.Str_Name) = False Then
                                            .Str_Name = CType(FieldNameInfo.Str_Name.Clone, String)
                                        End If
                                        .Str_InsideName = FieldNameInfo.Str_InsideName
                                        .Txt_IMEMode = FieldNameInfo.Txt_IMEMode
                                        .Txt_InputString = FieldNameInfo.Txt_InputString
                                        .Int_ControlKind = FieldNameInfo.Int_ControlKind
                                        .Int_LinkTableNo = FieldNameInfo.Int_LinkTableNo
                                        .Str_LinkFieldNo = FieldNameInfo.Str_LinkFieldNo
                                        .Str_LinkDispFieldNo = FieldNameInfo.Str_LinkDispFieldNo
                                        .Int_LinkSelectStyle = FieldNameInfo.Int_LinkSelectStyle
                                        .Int_GroupNo = FieldNameInfo.Int_GroupNo
                                        .Int_MaxInputCount = FieldNameInfo.Int_MaxInputCount
                                        .Int_InputStyle = FieldNameInfo.Int_InputStyle
                                        .Int_Specially_InputStyle = FieldNameInfo.Int_Specially_InputStyle
                                        .Str_Explanation = FieldNameInfo.Str_Explanation
                                        .Str_ComboBoxContents = FieldNameInfo.Str_ComboBoxContents
                                        .Int_NecessaryInput = FieldNameInfo.Int_NecessaryInput
                                        Select Case .Str_InsideName
                                            Case StrPub_Field_Name_No, StrPub_Field_Name_UseKind
                                                .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixON
                                            Case Else
                                                '未処理
                                        End Select
                                        .Str_InitValue = FieldNameInfo.Str_InitValue
                                        .Bln_CtrlDataInput = FieldNameInfo.Bln_CtrlDataInput
                                        .Bln_InputPgVisible = FieldNameInfo.Bln_InputPgVisible
                                        .Int_HeaderMeisaiStyle = FieldNameInfo.Int_HeaderMeisaiStyle
                                        .Int_FieldNo = FieldNameInfo.Int_FieldNo
                                        Select Case .Str_InsideName
                                            Case StrPub_Field_Name_DataInputLastDay
                                                .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                                                .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                                                .Txt_ReadOnly = True
                                            Case Else
                                                .Txt_ReadOnly = FieldNameInfo.Txt_ReadOnly
                                        End Select
                                    End With
                                Next

                                ' The rebuilt defaults are written to the same path that a later
                                ' full initialisation reads.
                                Write_TableInputInfo(WK_FileMei, Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID))
                            End If
                            ' The path is kept on the entry whether it was loaded or rebuilt.
                            Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).FileName = WK_FileMei
                            Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_MeisaiID) = New NSDTableItemIndexInfo
                            Dim chk_ctl As Integer = 0
                            Dim chk_ctl_meisai As Integer = 0
                            ' The control numbering is recomputed from the current Items, with
                            ' separate counters for text boxes and check boxes.
                            ReDim Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_MeisaiID).Items(GetTableFieldMaxCount(intIdx_id, intIdx_MeisaiID, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal))
                            For intIdx = 0 To Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items.Length - 1
                                Select Case Cls_TableInputInfo(intIdx_id).List(intIdx_MeisaiID).Items(intIdx).Int_ControlKind
                                    Case NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                        Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_MeisaiID).Items(intIdx) = chk_ctl
                                        chk_ctl += 1
                                    Case NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                        Cls_TableInputInfo(intIdx_id).CtrlIndexNo(intIdx_MeisaiID).Items(intIdx) = chk_ctl_meisai
                                        chk_ctl_meisai += 1

                                    Case Else
                                        '未処理
                                End Select
                            Next

                        Next
                End Select
            Next

            ' Reached only when every selected table was processed. Tables of unlisted kinds count
            ' as done without an entry.
            Ret = True
        Catch ex As Exception

        End Try

        ' On an exception the cache keeps whatever entries were built before the failure, and the
        ' caller gets only False.
        Return Ret
    End Function

#End Region

End Class
