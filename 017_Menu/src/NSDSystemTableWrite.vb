Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Menu.NSDDataFile
Imports Menu.NSDSystemTable
Imports Menu.NSDSystemTableWrite

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    Public Const StrCstPub_LinkFieldNo_CrLf = "[CrLf]"
    Public Const StrCstPub_LinkFieldNo_CrLf_NoNothing = "[NoNothing CrLf]"
#Region "システムデータ テーブル 入力情報の取得,表示色"

    ''' <summary>
    ''' Indexed by table number. Each entry holds one input-info set per data style in List,
    ''' plus a matching control index map in CtrlIndexNo.
    ''' </summary>
    Private Cls_TableInputInfo() As NSDTableItemListInputInfoList = Nothing          'テーブル情報
    Private Cls_DenpyouMoveInfo() As NSDControlMove.NSD_CM_MoveInfo_List = Nothing    '伝票移動情報情報
    ''' <summary>
    ''' Indexed by slip large kind and receivable style. Each cell is an ArrayList of
    ''' NSD_CM_MoveInfo_List.
    ''' </summary>
    Private Cls_DenpyouMeisaiMoveInfoList(,) As ArrayList = Nothing           '伝票明細(表明細)移動情報情報

    Private IntCls_UsedHeaderCount As Integer = 0                       '使用している伝票ヘッダー数
    Private IntCls_OneHeaderKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown '使用する１枚モノの種類
    ''' <summary>
    ''' デストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' Cleanup runs innermost first: entries, then item arrays, then styles, then tables.
        ' Any exception stops the remaining cleanup silently.
        Try

            If Cls_TableInputInfo IsNot Nothing Then
                For I_TableNo As Integer = 0 To Cls_TableInputInfo.Length - 1
                    If Cls_TableInputInfo(I_TableNo) IsNot Nothing Then
                        If Cls_TableInputInfo(I_TableNo).List IsNot Nothing Then
                            For I_StyleNo As Integer = 0 To Cls_TableInputInfo(I_TableNo).List.Length - 1
                                If Cls_TableInputInfo(I_TableNo).List(I_StyleNo).Items IsNot Nothing Then
                                    For I_FNo As Integer = 0 To Cls_TableInputInfo(I_TableNo).List(I_StyleNo).Items.Length - 1
                                        Cls_TableInputInfo(I_TableNo).List(I_StyleNo).Items(I_FNo) = Nothing
                                    Next

                                    Cls_TableInputInfo(I_TableNo).List(I_StyleNo).Items = Nothing
                                End If
                                Cls_TableInputInfo(I_TableNo).List(I_StyleNo) = Nothing
                            Next
                            Cls_TableInputInfo(I_TableNo).List = Nothing
                        End If
                        Cls_TableInputInfo(I_TableNo) = Nothing
                    End If
                Next
                Cls_TableInputInfo = Nothing
            End If

            If Cls_DenpyouMoveInfo IsNot Nothing Then
                For I_Cnt As Integer = 0 To Cls_DenpyouMoveInfo.Length - 1
                    If Cls_DenpyouMoveInfo(I_Cnt) IsNot Nothing Then
                        Cls_DenpyouMoveInfo(I_Cnt).List = Nothing
                        Cls_DenpyouMoveInfo(I_Cnt) = Nothing
                    End If
                Next
                Cls_DenpyouMoveInfo = Nothing
            End If

            If Cls_DenpyouMeisaiMoveInfoList IsNot Nothing Then
                For I_KindNo As Integer = 0 To Cls_DenpyouMeisaiMoveInfoList.GetLength(0) - 1
                    For i_StyleNo As Integer = 0 To Cls_DenpyouMeisaiMoveInfoList.GetLength(1) - 1
                        If Cls_DenpyouMeisaiMoveInfoList(I_KindNo, i_StyleNo) IsNot Nothing Then
                            For I_Cnt As Integer = 0 To Cls_DenpyouMeisaiMoveInfoList(I_KindNo, i_StyleNo).Count - 1
                                ' Each ArrayList entry is expected to be an
                                ' NSD_CM_MoveInfo_List with a non-null List. Otherwise the
                                ' cast or the loop throws and the remaining cleanup is
                                ' skipped.
                                With DirectCast(Cls_DenpyouMeisaiMoveInfoList(I_KindNo, i_StyleNo)(I_Cnt), NSDControlMove.NSD_CM_MoveInfo_List)
                                    For I_Cnt2 As Integer = 0 To .List.Length - 1
                                        .List(I_Cnt2) = Nothing
                                    Next
                                    .List = Nothing
                                End With
                            Next I_Cnt
                        End If
                    Next i_StyleNo
                Next I_KindNo
            End If
        Catch ex As Exception

        End Try
    End Sub

    Default Public Property TableInfo(ByVal IntVal_TableNo As Integer, ByVal IntVal_StyleNo As Integer) As NSDTableItemInputInfo
        Get
            ' Returns Nothing when nothing is loaded, when the table number is past the end,
            ' or when it is -1. The style number is used as given.
            If Cls_TableInputInfo Is Nothing OrElse Cls_TableInputInfo.Length - 1 < IntVal_TableNo Then
                Return Nothing
            Else
                If IntVal_TableNo = -1 Then
                    Return Nothing
                Else
                    Return Cls_TableInputInfo(IntVal_TableNo).List(IntVal_StyleNo)
                End If
            End If
        End Get
        Set(ByVal value As NSDTableItemInputInfo)
            ' Out-of-range or -1 table numbers are ignored silently, and nothing is stored.
            If Cls_TableInputInfo Is Nothing OrElse Cls_TableInputInfo.Length - 1 < IntVal_TableNo Then
            Else
                If IntVal_TableNo = -1 Then
                Else
                    Cls_TableInputInfo(IntVal_TableNo).List(IntVal_StyleNo) = value
                End If
            End If
        End Set
    End Property

    Public Property TableCtrlIndex(ByVal IntVal_TableNo As Integer, ByVal IntVal_StyleNo As Integer) As NSDTableItemIndexInfo
        Get
            If Cls_TableInputInfo Is Nothing OrElse Cls_TableInputInfo.Length - 1 < IntVal_TableNo Then
                Return Nothing
            Else
                If IntVal_TableNo = -1 Then
                    Return Nothing
                Else
                    ' CtrlIndexNo runs parallel to List. The same style number selects the
                    ' index map for that style's items.
                    Return Cls_TableInputInfo(IntVal_TableNo).CtrlIndexNo(IntVal_StyleNo)
                End If
            End If
        End Get
        Set(ByVal value As NSDTableItemIndexInfo)
            If Cls_TableInputInfo Is Nothing OrElse Cls_TableInputInfo.Length - 1 < IntVal_TableNo Then
            Else
                If IntVal_TableNo = -1 Then
                Else
                    Cls_TableInputInfo(IntVal_TableNo).CtrlIndexNo(IntVal_StyleNo) = value
                End If
            End If
        End Set
    End Property

    Public Property DenpyouMoveInfo(ByVal IntVal_StyleNo As Integer) As NSDControlMove.NSD_CM_MoveInfo_List
        Get
            ' Returns Nothing when the move list is not set or the style number is past its
            ' end.
            If Cls_DenpyouMoveInfo Is Nothing OrElse Cls_DenpyouMoveInfo.Length - 1 < IntVal_StyleNo Then
                Return Nothing
            Else
                Return Cls_DenpyouMoveInfo(IntVal_StyleNo)
            End If
        End Get
        Set(ByVal value As NSDControlMove.NSD_CM_MoveInfo_List)
            ' A style number past the end is ignored silently, and nothing is stored.
            If Cls_DenpyouMoveInfo Is Nothing OrElse Cls_DenpyouMoveInfo.Length - 1 < IntVal_StyleNo Then
            Else
                Cls_DenpyouMoveInfo(IntVal_StyleNo) = value
            End If
        End Set
    End Property

    Public Property DenpyouMeisaiMoveInfo(ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO, ByVal IntVal_Style As NSD_DENPYOU_SAIKEN_STYLE, ByVal IntVal_StyleNo As Integer) As NSDControlMove.NSD_CM_MoveInfo_List
        Get
            DenpyouMeisaiMoveInfo = Nothing

            ' The list is indexed first by slip large kind, then by receivable style. Each
            ' cell holds an ArrayList of move lists indexed by style number.
            If Cls_DenpyouMeisaiMoveInfoList IsNot Nothing AndAlso Cls_DenpyouMeisaiMoveInfoList.GetLength(0) > IntVal_Kind AndAlso Cls_DenpyouMeisaiMoveInfoList.GetLength(1) > IntVal_Style Then
                ' Returns Nothing when the cell is empty or the style number is beyond the
                ' ArrayList count.
                If Cls_DenpyouMeisaiMoveInfoList(IntVal_Kind, IntVal_Style) IsNot Nothing AndAlso Cls_DenpyouMeisaiMoveInfoList(IntVal_Kind, IntVal_Style).Count - 1 >= IntVal_StyleNo Then
                    Return DirectCast(Cls_DenpyouMeisaiMoveInfoList(IntVal_Kind, IntVal_Style)(IntVal_StyleNo), NSDControlMove.NSD_CM_MoveInfo_List)
                Else
                    Return Nothing
                End If
            End If
        End Get
        Set(ByVal value As NSDControlMove.NSD_CM_MoveInfo_List)
            ' The setter does no checks. The cell's ArrayList must already exist and hold an
            ' entry at IntVal_StyleNo.
            Cls_DenpyouMeisaiMoveInfoList(IntVal_Kind, IntVal_Style)(IntVal_StyleNo) = value
        End Set
    End Property

    Public Property UsedHeaderCount() As Integer
        Get
            Return IntCls_UsedHeaderCount
        End Get
        Set(ByVal value As Integer)
            IntCls_UsedHeaderCount = value
        End Set
    End Property

    Public Property OneHeaderKind() As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
        Get
            Return IntCls_OneHeaderKind
        End Get
        Set(ByVal value As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND)
            IntCls_OneHeaderKind = value
        End Set
    End Property

    ''' <summary>
    ''' 入力情報初期化
    ''' </summary>
    ''' <param name="StrVal_Folder">入力情報フォルダー</param>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Init_InputInfo(Optional ByVal StrVal_Folder As String = Nothing, Optional ByVal IntVal_InitTableNo As Integer = -1, Optional ByVal IntVal_DataStyleNo As Integer = -1) As Boolean
        'IntVal_InitTableNo データテーブル
        Init_InputInfo = False

        ' Any exception ends initialisation with False and keeps whatever was built up to that
        ' point.
        Try

            ' Without a system data folder nothing is built and the function returns False.
            If String.IsNullOrEmpty(ClsPub_PgInfo.Str_SystemDataFolder) = False Then

                If IntVal_InitTableNo = -1 Then
                    ' Full initialisation sizes the table array to 39 slots (0 to 38). Slots
                    ' are filled by position in UseTableName, and the same position is cast to
                    ' TableNo for field lookups. So the list order must match the TableNo
                    ' numbering, and no more than 39 tables can be listed.
                    ReDim Cls_TableInputInfo(38)
                End If

                Dim StrLoc_Folder As String = StrVal_Folder
                ' An empty folder argument falls back to the system data folder. A trailing
                ' separator is added if missing, so folder X always becomes X\InputInfo\.
                If String.IsNullOrEmpty(StrLoc_Folder) = True Then StrLoc_Folder = ClsPub_PgInfo.Str_SystemDataFolder
                If StrLoc_Folder.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then StrLoc_Folder &= System.IO.Path.DirectorySeparatorChar
                StrLoc_Folder &= "InputInfo" & System.IO.Path.DirectorySeparatorChar

                Dim StrLoc_FileExt As String = "."
                Dim StrLoc_InfoExt As String = "NSD"

                With ClsPub_DataFile

                    For I_Cnt As Integer = 0 To .UseTableName.Count - 1
                        If IntVal_InitTableNo = -1 OrElse DirectCast(.UseTableName(I_Cnt), NSD_DataFileInfoName).TableNo = IntVal_InitTableNo Then
                            Dim Info_DataFile As NSD_DataFileInfo = ClsPub_DataFile(DirectCast(.UseTableName(I_Cnt), NSD_DataFileInfoName).FileNo)
                            Dim IntLoc_TableStyle As NSD_DATA_TABLE_STYLE = Info_DataFile.DataTableStyle
                            Dim I_FMin As Integer = 0
                            Dim I_FMax As Integer = 0

                            ' The table style is normalised first. A link master counts as a
                            ' master. A one-data slip counts as a master with only style 0. A
                            ' one-any-style slip counts as a master with one style per
                            ' FileClass entry. A head/detail any-style slip stays a slip with
                            ' one style per FileClass entry. Any other slip keeps one style,
                            ' 0. For example, 3 FileClass entries give styles 0 to 2.
                            Select Case IntLoc_TableStyle

                                Case NSD_DATA_TABLE_STYLE.STYLE_LINK_MASTER
                                    IntLoc_TableStyle = NSD_DATA_TABLE_STYLE.STYLE_MASTER

                                Case NSD_DATA_TABLE_STYLE.STYLE_DENPYOU, NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                                    With Info_DataFile
                                        Select Case .DataTableDenpyouStyle
                                            Case NSD_DENPYOU_DATA_STYLE.STYLE_ONE_DATA
                                                IntLoc_TableStyle = NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                            Case NSD_DENPYOU_DATA_STYLE.STYLE_ONE_ANY_STYLE_DATA
                                                If IsArray(.FileClass) = True Then
                                                    I_FMax = .FileClass.Length - 1
                                                End If
                                                IntLoc_TableStyle = NSD_DATA_TABLE_STYLE.STYLE_MASTER
                                            Case NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI_ANY_STYLE
                                                If IsArray(.FileClass) = True Then
                                                    I_FMax = .FileClass.Length - 1
                                                End If
                                        End Select
                                    End With

                                Case NSD_DATA_TABLE_STYLE.STYLE_MASTER
                            End Select

                            ' When both a table and a style number are given, only that one
                            ' style index is rebuilt, and the other styles of the table are
                            ' left untouched.
                            If IntVal_InitTableNo <> -1 AndAlso IntVal_DataStyleNo <> -1 Then
                                I_FMin = IntVal_DataStyleNo
                                I_FMax = IntVal_DataStyleNo
                            End If
                            Select Case IntLoc_TableStyle

                                Case NSD_DATA_TABLE_STYLE.STYLE_MASTER, NSD_DATA_TABLE_STYLE.STYLE_MASTER_Sub,
                                        NSD_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                                    '-----------マスター情報

                                    For I_FCnt As Integer = I_FMin To I_FMax
                                        Dim StrLoc_File As String = StrLoc_Folder.Clone
                                        ' The file name is the data file name without its
                                        ' folder, followed by "_InputInfo_", the style number
                                        ' and ".NSD". If the name part is ABC, style 2 is
                                        ' saved as ABC_InputInfo_2.NSD under the InputInfo
                                        ' folder.
                                        StrLoc_File &= GetFileNameOnly(Info_DataFile.FileName) & "_InputInfo_" & I_FCnt.ToString & StrLoc_FileExt & StrLoc_InfoExt

                                        If IntVal_InitTableNo = -1 Then

                                            If Cls_TableInputInfo(I_Cnt) Is Nothing Then Cls_TableInputInfo(I_Cnt) = New NSDSystemTableWrite.NSDTableItemListInputInfoList
                                            ' List and CtrlIndexNo are sized to I_FMax only when
                                            ' still Nothing. This happens on the first style
                                            ' pass, and later passes reuse the same arrays.
                                            If Cls_TableInputInfo(I_Cnt).List Is Nothing Then ReDim Cls_TableInputInfo(I_Cnt).List(I_FMax)
                                            If Cls_TableInputInfo(I_Cnt).CtrlIndexNo Is Nothing Then ReDim Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FMax)
                                        Else
                                            ' On a single-table reinitialisation, only the slot
                                            ' whose index equals the style being rebuilt is
                                            ' cleared. It is then replaced by a fresh default
                                            ' set below.
                                            If Cls_TableInputInfo IsNot Nothing AndAlso Cls_TableInputInfo(I_Cnt) IsNot Nothing AndAlso Cls_TableInputInfo(I_Cnt).List IsNot Nothing Then
                                                For I_Cnt0 As Integer = 0 To Cls_TableInputInfo(I_Cnt).List.Length - 1
                                                    If I_FCnt = I_Cnt0 Then

                                                        If Cls_TableInputInfo(I_Cnt).List(I_Cnt0).Items IsNot Nothing Then
                                                            For I_Cnt1 As Integer = 0 To Cls_TableInputInfo(I_Cnt).List(I_Cnt0).Items.Length - 1
                                                                Cls_TableInputInfo(I_Cnt).List(I_Cnt0).Items(I_Cnt1) = Nothing
                                                            Next
                                                            Cls_TableInputInfo(I_Cnt).List(I_Cnt0).Items = Nothing
                                                        End If
                                                        Cls_TableInputInfo(I_Cnt).List(I_Cnt0) = Nothing
                                                    End If
                                                Next I_Cnt0
                                            End If
                                        End If

                                        Dim B_UseInfo As Boolean = False
                                        ' Saved settings are read only on full initialisation.
                                        ' A single-table reinitialisation always rebuilds the
                                        ' defaults and overwrites the file, which resets any
                                        ' saved changes for that style.
                                        If IntVal_InitTableNo = -1 AndAlso IsFile(StrLoc_File) = True Then
                                            ' If the read fails, B_UseInfo stays False and the
                                            ' defaults below replace the file's contents on
                                            ' disk.
                                            If Read_TableInputInfo(StrLoc_File, Cls_TableInputInfo(I_Cnt).List(I_FCnt)) = False Then
                                            Else
                                                B_UseInfo = True
                                            End If
                                        End If


                                        ' Only table slot 34 gets this check. A saved file for
                                        ' it that holds fewer than 24 entries is deleted, and
                                        ' defaults are rebuilt and written back in its place.
                                        If I_Cnt = 34 Then
                                            If B_UseInfo = True Then
                                                If Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items.Length < 24 Then
                                                    DeleteFile(StrLoc_File)
                                                    B_UseInfo = False
                                                End If
                                            End If
                                        End If

                                        If B_UseInfo = False Then

                                            Cls_TableInputInfo(I_Cnt).List(I_FCnt) = New NSDTableItemInputInfo

                                            ' ReDim takes an upper bound, so Items holds one
                                            ' more entry than the value GetTableFieldMaxCount
                                            ' returns.
                                            ReDim Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items(GetTableFieldMaxCount(CType(I_Cnt, TableNo), I_FCnt, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal))

                                            For I_Cnt1 As Integer = 0 To Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items.Length - 1
                                                Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items(I_Cnt1) = New NSDSystemTableWrite.NSDTableItemInputInfo_Entry
                                                Dim Info As NSD_PG_TableFieldInfo = Nothing
                                                ' The field index doubles as the item index, so item
                                                ' N always describes field N of this table and
                                                ' style.
                                                GetTableFieldName(CType(I_Cnt, TableNo), I_Cnt1, Info, I_FCnt)

                                                With Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items(I_Cnt1)
                                                    ' The name is cloned only when present. An empty or
                                                    ' missing name leaves Str_Name at its default.
                                                    If String.IsNullOrEmpty(Info.Str_Name) = False Then .Str_Name = Info.Str_Name.Clone
                                                    .Str_InsideName = Info.Str_InsideName
                                                    .Txt_IMEMode = Info.Txt_IMEMode
                                                    .Txt_InputString = Info.Txt_InputString
                                                    .Int_ControlKind = Info.Int_ControlKind
                                                    .Int_LinkTableNo = Info.Int_LinkTableNo
                                                    .Str_LinkFieldNo = Info.Str_LinkFieldNo
                                                    .Str_LinkDispFieldNo = Info.Str_LinkDispFieldNo
                                                    .Int_LinkSelectStyle = Info.Int_LinkSelectStyle
                                                    .Int_GroupNo = Info.Int_GroupNo
                                                    .Int_MaxInputCount = Info.Int_MaxInputCount
                                                    .Int_InputStyle = Info.Int_InputStyle
                                                    .Int_Specially_InputStyle = Info.Int_Specially_InputStyle
                                                    .Str_Explanation = Info.Str_Explanation
                                                    .Str_ComboBoxContents = Info.Str_ComboBoxContents
                                                    .Int_NecessaryInput = Info.Int_NecessaryInput
                                                    ' The number and use-kind fields are always forced
                                                    ' to fixed-required, whatever the field definition
                                                    ' says.
                                                    Select Case .Str_InsideName
                                                        Case StrPub_Field_Name_No, StrPub_Field_Name_UseKind
                                                            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixON
                                                    End Select
                                                    .Str_InitValue = Info.Str_InitValue
                                                    .Bln_CtrlDataInput = Info.Bln_CtrlDataInput
                                                    .Bln_InputPgVisible = Info.Bln_InputPgVisible
                                                    .Int_HeaderMeisaiStyle = Info.Int_HeaderMeisaiStyle
                                                    .Int_FieldNo = Info.Int_FieldNo
                                                    ' The last-input-date field is always a read-only
                                                    ' date entry that is fixed as not required,
                                                    ' overriding the field definition.
                                                    If .Str_InsideName = StrPub_Field_Name_DataInputLastDay Then
                                                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                                                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                                                        .Txt_ReadOnly = True
                                                    Else
                                                        .Txt_ReadOnly = Info.Txt_ReadOnly
                                                    End If
                                                End With
                                            Next I_Cnt1

                                            ' Defaults are written out at once, so the next full
                                            ' initialisation finds and reads this file.
                                            Write_TableInputInfo(StrLoc_File, Cls_TableInputInfo(I_Cnt).List(I_FCnt))

                                        End If
                                        ' The file path is recorded on both the loaded and the
                                        ' default paths, so later saves of this style go to
                                        ' the same file.
                                        Cls_TableInputInfo(I_Cnt).List(I_FCnt).FileName = StrLoc_File

                                        ' The control index map is never read from the file.
                                        ' It is rebuilt from the control kinds every time a
                                        ' style is initialised.
                                        Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FCnt) = New NSDTableItemIndexInfo

                                        Dim I_Cnt2 As Integer = 0
                                        Dim I_Cnt3 As Integer = 0
                                        ReDim Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FCnt).Items(GetTableFieldMaxCount(CType(I_Cnt, TableNo), I_FCnt, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal))

                                        ' Text boxes and check boxes are numbered separately,
                                        ' each from 0, in field order. For kinds TextBox,
                                        ' CheckBox, TextBox and ComboBox, the items get 0, 0
                                        ' and 1, and the fourth keeps the value it had after
                                        ' the ReDim.
                                        For I_Cnt1 As Integer = 0 To Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items.Length - 1
                                            Select Case Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items(I_Cnt1).Int_ControlKind
                                                Case NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                                    Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FCnt).Items(I_Cnt1) = I_Cnt2
                                                    I_Cnt2 += 1
                                                Case NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                                    Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FCnt).Items(I_Cnt1) = I_Cnt3
                                                    I_Cnt3 += 1
                                            End Select
                                        Next I_Cnt1

                                    Next
                                Case NSD_DATA_TABLE_STYLE.STYLE_DENPYOU,
                                    NSD_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                                    For I_FCnt As Integer = I_FMin To I_FMax

                                        Dim StrLoc_File As String = StrLoc_Folder.Clone
                                        StrLoc_File &= GetFileNameOnly(Info_DataFile.FileName) & "_InputInfo_" & I_FCnt.ToString & StrLoc_FileExt & StrLoc_InfoExt
                                        If IntVal_InitTableNo = -1 Then
                                            If Cls_TableInputInfo(I_Cnt) Is Nothing Then Cls_TableInputInfo(I_Cnt) = New NSDSystemTableWrite.NSDTableItemListInputInfoList
                                            If Cls_TableInputInfo(I_Cnt).List Is Nothing Then ReDim Cls_TableInputInfo(I_Cnt).List(I_FMax)
                                            If Cls_TableInputInfo(I_Cnt).CtrlIndexNo Is Nothing Then ReDim Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FMax)
                                        Else
                                            If Cls_TableInputInfo IsNot Nothing AndAlso Cls_TableInputInfo(I_Cnt) IsNot Nothing AndAlso Cls_TableInputInfo(I_Cnt).List IsNot Nothing Then
                                                For I_Cnt0 As Integer = 0 To Cls_TableInputInfo(I_Cnt).List.Length - 1
                                                    If I_FCnt = I_Cnt0 Then

                                                        If Cls_TableInputInfo(I_Cnt).List(I_Cnt0).Items IsNot Nothing Then
                                                            For I_Cnt1 As Integer = 0 To Cls_TableInputInfo(I_Cnt).List(I_Cnt0).Items.Length - 1
                                                                Cls_TableInputInfo(I_Cnt).List(I_Cnt0).Items(I_Cnt1) = Nothing
                                                            Next
                                                            Cls_TableInputInfo(I_Cnt).List(I_Cnt0).Items = Nothing
                                                        End If
                                                        Cls_TableInputInfo(I_Cnt).List(I_Cnt0) = Nothing
                                                    End If
                                                Next I_Cnt0
                                            End If
                                        End If

                                        Dim B_UseInfo As Boolean = False
                                        ' An existing file counts as loaded only when
                                        ' Read_TableInputInfo returns True; otherwise, as when
                                        ' the file is missing or on a single-table
                                        ' reinitialisation, defaults are built.
                                        If IntVal_InitTableNo = -1 AndAlso IsFile(StrLoc_File) = True Then
                                            If Read_TableInputInfo(StrLoc_File, Cls_TableInputInfo(I_Cnt).List(I_FCnt)) = True Then B_UseInfo = True
                                        End If

                                        If B_UseInfo = False Then

                                            Cls_TableInputInfo(I_Cnt).List(I_FCnt) = New NSDTableItemInputInfo

                                            ReDim Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items(GetTableFieldMaxCount(CType(I_Cnt, NSDSystemTable.TableNo), I_FCnt, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal))

                                            For I_Cnt1 As Integer = 0 To Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items.Length - 1
                                                Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items(I_Cnt1) = New NSDSystemTableWrite.NSDTableItemInputInfo_Entry
                                                Dim Info As NSD_PG_TableFieldInfo = Nothing
                                                GetTableFieldName(CType(I_Cnt, NSDSystemTable.TableNo), I_Cnt1, Info, I_FCnt)

                                                With Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items(I_Cnt1)
                                                    If String.IsNullOrEmpty(Info.Str_Name) = False Then .Str_Name = Info.Str_Name.Clone
                                                    .Str_InsideName = Info.Str_InsideName
                                                    .Txt_IMEMode = Info.Txt_IMEMode
                                                    .Txt_InputString = Info.Txt_InputString
                                                    .Int_ControlKind = Info.Int_ControlKind
                                                    .Int_LinkTableNo = Info.Int_LinkTableNo
                                                    .Str_LinkFieldNo = Info.Str_LinkFieldNo
                                                    .Str_LinkDispFieldNo = Info.Str_LinkDispFieldNo
                                                    .Int_LinkSelectStyle = Info.Int_LinkSelectStyle
                                                    .Int_GroupNo = Info.Int_GroupNo
                                                    .Int_MaxInputCount = Info.Int_MaxInputCount
                                                    .Int_InputStyle = Info.Int_InputStyle
                                                    .Int_Specially_InputStyle = Info.Int_Specially_InputStyle
                                                    .Str_Explanation = Info.Str_Explanation
                                                    .Str_ComboBoxContents = Info.Str_ComboBoxContents
                                                    .Int_NecessaryInput = Info.Int_NecessaryInput
                                                    Select Case .Str_InsideName
                                                        Case StrPub_Field_Name_No, StrPub_Field_Name_UseKind
                                                            .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixON
                                                    End Select
                                                    .Str_InitValue = Info.Str_InitValue
                                                    .Bln_CtrlDataInput = Info.Bln_CtrlDataInput
                                                    .Bln_InputPgVisible = Info.Bln_InputPgVisible
                                                    .Int_HeaderMeisaiStyle = Info.Int_HeaderMeisaiStyle
                                                    .Int_FieldNo = Info.Int_FieldNo
                                                    If .Str_InsideName = StrPub_Field_Name_DataInputLastDay Then
                                                        .Txt_InputString = NSDTextBox.INPUT_STRING.DateNo
                                                        .Int_NecessaryInput = NSD_NecessaryInput_Style.Style_FixOFF
                                                        .Txt_ReadOnly = True
                                                    Else
                                                        .Txt_ReadOnly = Info.Txt_ReadOnly
                                                    End If
                                                End With
                                            Next I_Cnt1
                                            Write_TableInputInfo(StrLoc_File, Cls_TableInputInfo(I_Cnt).List(I_FCnt))
                                        End If
                                        Cls_TableInputInfo(I_Cnt).List(I_FCnt).FileName = StrLoc_File

                                        Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FCnt) = New NSDTableItemIndexInfo

                                        Dim I_Cnt2 As Integer = 0
                                        Dim I_Cnt3 As Integer = 0
                                        ReDim Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FCnt).Items(GetTableFieldMaxCount(CType(I_Cnt, TableNo), I_FCnt, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal))

                                        For I_Cnt1 As Integer = 0 To Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items.Length - 1
                                            Select Case Cls_TableInputInfo(I_Cnt).List(I_FCnt).Items(I_Cnt1).Int_ControlKind
                                                Case NSD_INPUT_CONTROL_KIND.Kind_TextBox
                                                    Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FCnt).Items(I_Cnt1) = I_Cnt2
                                                    I_Cnt2 += 1
                                                Case NSD_INPUT_CONTROL_KIND.Kind_CheckBox
                                                    Cls_TableInputInfo(I_Cnt).CtrlIndexNo(I_FCnt).Items(I_Cnt1) = I_Cnt3
                                                    I_Cnt3 += 1
                                            End Select
                                        Next I_Cnt1
                                    Next I_FCnt

                            End Select
                        End If
                    Next
                End With
                ' True means the loop finished. It is returned even when no listed table
                ' matched IntVal_InitTableNo.
                Init_InputInfo = True
            End If
        Catch ex As Exception

        End Try

    End Function

#End Region
End Class
