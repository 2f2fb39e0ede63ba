' Holds the program's shared global state and runs its start-up configuration. Each slip type has
' a print object and two header/detail pairs, one "_Data" and one "_FileData"; the payment slip
' has the same pair of pairs. The module also holds print and font objects, version numbers,
' settings file names and the current program style. Pg_Initialize stores the style flags and
' prepares the shared print object. SetDefaultPgInfo finds the data folder, builds the settings
' file names, seeds defaults, calls ReadProgramIni unless a reset start is flagged, and then
' repairs array lengths. ReadProgramIni reads the program, system and client XML files in that
' order.
Partial Module Mdl_SystemMain
    ''' <summary>
    ''' Each of the nine slip types below repeats this five-field pattern: a print object, then a
    ''' header and detail array for "_Data", then the same pair for "_FileData". All start as
    ''' Nothing.
    ''' </summary>
    Public ClsPub_UriageDenpyou_Hyakaten01 As NSDUriageDenpyou.NSDUriage_Hyakaten01
    Public ClsPub_UriageDenpyou_Header_Hyakaten01_Data As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
    Public ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info()
    Public ClsPub_UriageDenpyou_Header_Hyakaten01_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
    Public ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info()

    Public ClsPub_UriageDenpyou_Hyakaten02 As NSDUriageDenpyou.NSDUriage_Hyakaten02
    Public ClsPub_UriageDenpyou_Header_Hyakaten02_Data As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
    Public ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info()
    Public ClsPub_UriageDenpyou_Header_Hyakaten02_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
    Public ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info()

    Public ClsPub_UriageDenpyou_Kagu As NSDUriageDenpyou.NSDUriage_Kagu
    Public ClsPub_UriageDenpyou_Header_Kagu_Data As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
    Public ClsPub_UriageDenpyou_Meisai_Kagu_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info()
    Public ClsPub_UriageDenpyou_Header_Kagu_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
    Public ClsPub_UriageDenpyou_Meisai_Kagu_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info()

    Public ClsPub_UriageDenpyou_Kashi As NSDUriageDenpyou.NSDUriage_Kashi
    Public ClsPub_UriageDenpyou_Header_Kashi_Data As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
    Public ClsPub_UriageDenpyou_Meisai_Kashi_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info()
    Public ClsPub_UriageDenpyou_Header_Kashi_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
    Public ClsPub_UriageDenpyou_Meisai_Kashi_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info()

    Public ClsPub_UriageDenpyou_Gyousai As NSDUriageDenpyou.NSDUriage_Gyousai
    Public ClsPub_UriageDenpyou_Header_Gyousai_Data As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
    Public ClsPub_UriageDenpyou_Meisai_Gyousai_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info()
    Public ClsPub_UriageDenpyou_Header_Gyousai_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
    Public ClsPub_UriageDenpyou_Meisai_Gyousai_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info()

    Public ClsPub_UriageDenpyou_TypeC As NSDUriageDenpyou.NSDUriage_TypeC
    Public ClsPub_UriageDenpyou_Header_TypeC_Data As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info
    Public ClsPub_UriageDenpyou_Meisai_TypeC_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info()
    Public ClsPub_UriageDenpyou_Header_TypeC_FileData As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info
    Public ClsPub_UriageDenpyou_Meisai_TypeC_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info()

    Public ClsPub_UriageDenpyou_TypeE As NSDUriageDenpyou.NSDUriage_TypeE
    Public ClsPub_UriageDenpyou_Header_TypeE_Data As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
    Public ClsPub_UriageDenpyou_Meisai_TypeE_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info()
    Public ClsPub_UriageDenpyou_Header_TypeE_FileData As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
    Public ClsPub_UriageDenpyou_Meisai_TypeE_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info()

    Public ClsPub_UriageDenpyou_Sports As NSDUriageDenpyou.NSDUriage_Sport
    Public ClsPub_UriageDenpyou_Header_Sports_Data As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
    Public ClsPub_UriageDenpyou_Meisai_Sports_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info()
    Public ClsPub_UriageDenpyou_Header_Sports_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
    Public ClsPub_UriageDenpyou_Meisai_Sports_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info()

    Public ClsPub_UriageDenpyou_Turnaround As NSDUriageDenpyou.NSDUriage_Turnaround
    Public ClsPub_UriageDenpyou_Header_Turnaround_Data As NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info
    Public ClsPub_UriageDenpyou_Meisai_Turnaround_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info()
    Public ClsPub_UriageDenpyou_Header_Turnaround_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info
    Public ClsPub_UriageDenpyou_Meisai_Turnaround_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info()

    ''' <summary>
    ''' These picture numbers start at 0 and give two entries to ManifestWastes. The DStyle codes
    ''' below reserve 0 for Unknown and give ManifestWastes a single code, so the two sets do not
    ''' match number for number.
    ''' </summary>
    Private CstIntMdl_PicNo_ManifestWastes_1 As Integer = 0
    Private CstIntMdl_PicNo_ManifestWastes_2 As Integer = 1
    Private CstIntMdl_PicNo_ManifestIndustrialWaste_A_Nonstop As Integer = 2
    Private CstIntMdl_PicNo_ManifestIndustrialWaste_A_Transshipment As Integer = 3
    Private CstIntMdl_PicNo_ManifestIndustrialWaste_Construction_Relation_Waste As Integer = 4

    Public CstIntPub_DStyle_Unknown As Integer = 0
    Public CstIntPub_DStyle_ManifestWastes As Integer = 1
    Public CstIntPub_DStyle_ManifestIndustrialWaste_A_Nonstop As Integer = 2
    Public CstIntPub_DStyle_ManifestIndustrialWaste_A_Transshipment As Integer = 3
    Public CstIntPub_DStyle_ManifestIndustrialWaste_Construction_Relation_Waste As Integer = 4
    ''' <summary>
    ''' The payment slip style sits at 100, well apart from the manifest codes 0 to 4.
    ''' </summary>
    Public CstIntPub_DStyle_NyukinDenpyou As Integer = 100

    ''' <summary>
    ''' These three objects are created when the module is first used, unlike ClsPub_DenpyouPrint,
    ''' which is created only in Pg_Initialize.
    ''' </summary>
    Public ClsPub_NSDPBPS As New NSDPrintOut
    Public ClsPub_AllFont As New NSDClass.NSD_FontInfo.NSDFontInfo
    Public ClsPub_CheckFont As New NSDClass.NSD_FontInfo

    ''' <summary>
    ''' Stays Nothing unless Pg_Initialize is called with the PG_DataPrint flag set.
    ''' </summary>
    Public ClsPub_DenpyouPrint As NSDDenpyouPrint = Nothing

    Public ClsPub_PG_AnyClient As New NSDPGName.NSD_ANY_CLIENT

    Public IntPub64_System_Version_Major As Integer = 7

    Public IntPub64_DataVersion_Major = 2
    Public IntPub64_DataVersion_Minor = 0
    Public IntPub64_DataVersion_Build = 0

    Public StrPub_DenpyouReadDataSettingPath As String = Nothing
    Public ClsPub_DenpyouSettingFileList As New NSD_DenpyoDataInfo.NSD_DenpyouSettingFileListInfo

    Private StrMdl_ClientFileName As String = "ClientInfo.NSD"
    Private StrMdl_PrinterInfoFileName As String = "PrinterInfo.NSD"
    Private StrMdl_SeikyuPrinterInfoFileName As String = "SeikyuPrinterInfo.NSD"
    ''' <summary>
    ''' The same literal "SeikyuPrint" appears as a path segment when SetDefaultPgInfo renames old
    ''' layout files.
    ''' </summary>
    Private StrMdl_SeikyuPrintInfoFolderName As String = "SeikyuPrint"
    Private StrMdl_Uriage_DenpyouNoInfoFileName As String = "DenpyouNoInfo_Uriage.NSD"
    Private StrMdl_Nyukin_DenpyouNoInfoFileName As String = "DenpyouNoInfo_Nyukin.NSD"
    Private StrMdl_Siire_DenpyouNoInfoFileName As String = "DenpyouNoInfo_Siire.NSD"
    Private StrMdl_Siharai_DenpyouNoInfoFileName As String = "DenpyouNoInfo_Siharai.NSD"
    Private StrMdl_MyCompanyInfoFileName As String = "MyCompanyInfo.NSD"
    Private StrMdl_CustomerGroupInfoFileName As String = "CustomerGroupInfo.NSD"
    Private StrMdl_ProgramName_KanriIn As String = "KanriIn.exe"
    Private StrMdl_ProgramName_KanriC As String = "Kanri_C.NSD"
    Private StrMdl_KeyListHelp As String = "KeyHelp.NSD"

    ''' <summary>
    ''' Holds PG_UnKnown until Pg_Initialize stores the caller's style.
    ''' </summary>
    Public IntPub_ProgramStyle As Cls_Main_Init.NSD_Program_Style = Cls_Main_Init.NSD_Program_Style.PG_UnKnown

    ''' <summary>
    ''' Print preview starts in auto-zoom mode at a rate of 1.
    ''' </summary>
    Public BlnPub_PrintPreview_AutoZoom As Boolean = True
    Public SngPub_PrintPreview_Rate As Single = 1

    Public ClsPub_Denpyou_PRunInfo() As NSDPrinterInfo.RunInfo = Nothing

    ''' <summary>
    ''' The payment slip uses the same Data and FileData header/detail pairing as the sales slip
    ''' groups above.
    ''' </summary>
    Public ClsPub_NyukinDenpyou_Header_Data As NSDSystemTable.NSDTbl_NyuukinDenpyou = Nothing
    Public ClsPub_NyukinDenpyou_Meisai_Data() As NSDSystemTable.NSDTbl_NyuukinMeisai = Nothing
    Public ClsPub_NyukinDenpyou_Header_FileData As NSDSystemTable.NSDTbl_NyuukinDenpyou = Nothing
    Public ClsPub_NyukinDenpyou_Meisai_FileData() As NSDSystemTable.NSDTbl_NyuukinMeisai = Nothing


    ''' <summary>
    ''' The style is treated as a bit set. The print object is prepared only when the PG_DataPrint
    ''' bit is present.
    ''' </summary>
    Public Sub Pg_Initialize(ByRef Form1 As System.Windows.Forms.Form, ByVal IntVal_PGStyle As Cls_Main_Init.NSD_Program_Style)
        Try
            ' A combined value such as PG_DataPrint Or another flag still passes, because only
            ' that one bit is tested.
            If (IntVal_PGStyle And Cls_Main_Init.NSD_Program_Style.PG_DataPrint) <> 0 Then
                ' On a repeated call the existing instance is reused, so only its vertical offset
                ' is reset to 0.
                If ClsPub_DenpyouPrint Is Nothing Then
                    ClsPub_DenpyouPrint = New NSDDenpyouPrint
                End If
                ClsPub_DenpyouPrint.AllHoseiY = 0
            End If
            ' The style is stored after the print setup. If that setup throws, the empty Catch
            ' skips this line and the previous style stays in place.
            IntPub_ProgramStyle = IntVal_PGStyle
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every step finishes. Any exception is swallowed and gives False, but
    ''' global values already assigned, such as the settings file names, remain changed.
    ''' </summary>
    Public Function SetDefaultPgInfo(ByRef ClsRef_PgInfo As ClsSystemMain.NSDPgInfo) As Boolean
        SetDefaultPgInfo = False
        Try
            Using UseFiles As New NSDFile
                Dim Old_StrPub_ProgramIniDataFolder As String
                Using UseFolderInfo As New NSDClass.NSD_DataFolderInfo
                    ' At this point the variable holds only the data folder path. It is extended
                    ' into a full file path further down.
                    StrPub_ProgramIniFileName = UseFolderInfo.GetDataFolder(True)
                    ' A zero result from IsFolder is taken to mean the folder is absent. Only then
                    ' is an old folder looked for.
                    If UseFiles.IsFolder(StrPub_ProgramIniFileName) = 0 Then
                        Old_StrPub_ProgramIniDataFolder = UseFolderInfo.GetDataFolder_Old(True)
                        ' Migration runs only when the new folder is missing and the old one
                        ' exists. Once the copy has created the new folder, later starts skip this
                        ' block.
                        If UseFiles.IsFolder(Old_StrPub_ProgramIniDataFolder) <> 0 Then
                            'フォルダのコピーを行う
                            CopyFolder(Old_StrPub_ProgramIniDataFolder, StrPub_ProgramIniFileName, True)
                            ' Walks nine layout type names. The counter reaching 9 hits Case Else
                            ' and leaves the loop.
                            Dim IntLoopCounter As Integer = 0
                            While 1
                                Dim StrPrintTypeName As String = Nothing
                                Select Case IntLoopCounter
                                    Case 0
                                        StrPrintTypeName = "Hyakaten01"
                                    Case 1
                                        StrPrintTypeName = "Hyakaten02"
                                    Case 2
                                        StrPrintTypeName = "Kagu"
                                    Case 3
                                        StrPrintTypeName = "Kashi"
                                    Case 4
                                        StrPrintTypeName = "Gyousai"
                                    Case 5
                                        StrPrintTypeName = "TypeC"
                                    Case 6
                                        StrPrintTypeName = "TypeE"
                                    Case 7
                                        StrPrintTypeName = "Sport"
                                    Case 8
                                        StrPrintTypeName = "Turnaround"
                                    Case Else
                                        Exit While
                                End Select
                                ' For example, with type "Kagu" the path becomes <data
                                ' folder>\PrinterInfo\SeikyuPrint\Kagu\P_Layout_0.
                                Dim StrFileName As String = UseFiles.AddLastDirectorySeparatorChar(StrPub_ProgramIniFileName) & "PrinterInfo"
                                StrFileName += System.IO.Path.DirectorySeparatorChar
                                StrFileName += "SeikyuPrint"
                                StrFileName += System.IO.Path.DirectorySeparatorChar
                                StrFileName += StrPrintTypeName
                                StrFileName += System.IO.Path.DirectorySeparatorChar
                                StrFileName += "P_Layout_0"
                                ' A copied layout file is renamed with an "_OLD" suffix, for
                                ' example P_Layout_0_OLD. Types with no such file are skipped.
                                If UseFiles.IsFile(StrFileName) <> 0 Then
                                    Dim StrNewFileName As String = StrFileName & "_OLD"
                                    MoveFile(StrFileName, StrNewFileName)
                                End If
                                IntLoopCounter += 1
                            End While
                        End If
                    End If
                    ' The folder path gets a separator, then a base name. A non-empty license file
                    ' name takes precedence over the executable name.
                    StrPub_ProgramIniFileName += System.IO.Path.DirectorySeparatorChar
                    If String.IsNullOrEmpty(Mdl_NSDSystemCommonInformation.StrPub_LicenseFileName) Then
                        StrPub_ProgramIniFileName &= UseFiles.GetMyExeName()
                        StrPub_SystemIniFileName = UseFiles.GetMyExeName()
                    Else
                        StrPub_ProgramIniFileName &= Mdl_NSDSystemCommonInformation.StrPub_LicenseFileName
                        StrPub_SystemIniFileName = Mdl_NSDSystemCommonInformation.StrPub_LicenseFileName
                    End If
                    ' With base name X, the program file becomes <data folder>\X.In2. The system
                    ' file is only "X.NSD"; ReadProgramIni later joins it to Str_SystemDataFolder.
                    StrPub_ProgramIniFileName &= ".In2"
                    StrPub_SystemIniFileName &= ".NSD"
                End Using
            End Using

            ' Seeds defaults for 39 master entries, indices 0 to 38. ReDim without Preserve
            ' discards any values already present.
            With ClsRef_PgInfo.Cls_SystemInfo
                ReDim .Int_MasterTable_MasterCountNo(38)
                ReDim .Bln_MasterTable_MasterCountNo(38)
                Dim IntLoopCounter As Integer
                For IntLoopCounter = 0 To .Bln_MasterTable_MasterCountNo.Length - 1
                    Select Case IntLoopCounter
                        ' Indices 0 and 1 keep the ReDim defaults, False and 0.
                        Case 0, 1
                        ' Special cases: 31 gives True and 3, 32 gives False and 10, and 34 gives
                        ' False and 0. Every other index, for example 5, gets True and 5.
                        Case 31
                            .Bln_MasterTable_MasterCountNo(IntLoopCounter) = True
                            .Int_MasterTable_MasterCountNo(IntLoopCounter) = 3
                        Case 32
                            .Bln_MasterTable_MasterCountNo(IntLoopCounter) = False
                            .Int_MasterTable_MasterCountNo(IntLoopCounter) = 10
                        Case 34
                            .Bln_MasterTable_MasterCountNo(IntLoopCounter) = False
                            .Int_MasterTable_MasterCountNo(IntLoopCounter) = 0
                        Case Else
                            .Bln_MasterTable_MasterCountNo(IntLoopCounter) = True
                            .Int_MasterTable_MasterCountNo(IntLoopCounter) = 5
                    End Select
                Next
            End With

            ' The defaults are kept, so that entries missing from an older settings file get them.
            Dim IntDefault_MasterCountNo() As Integer = CType(ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo.Clone(), Integer())
            ' Clone gives independent copies, so reading the settings file cannot alter these
            ' saved defaults.
            Dim BlnDefault_MasterCountNo() As Boolean = CType(ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo.Clone(), Boolean())
            ' On a reset start no file is read, so the defaults just built stay in effect.
            If BlnPub_ResetStarting = False Then
                ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsRef_PgInfo)
            End If

            '----  Client情報のチェック -----
            CheckAndSetDefaultClientDataInfo()

            ' The stored colour strings are converted into Color values. This acts on the public
            ' ClsPub_PgInfo, not on the parameter, and sets three colours here.
            Using ClsColorClass As New NSDHtmlColor
                With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo
                    .Cls_SystemColorInfo.Color_InputTextBackColor = ClsColorClass.GetColor(.Cls_SystemColorInfo.Str_InputTextBackColor)
                    .Cls_SystemColorInfo.Color_TextForColor = ClsColorClass.GetColor(.Cls_SystemColorInfo.Str_TextForColor)
                    .Cls_SystemColorInfo.Color_TitleForColor = ClsColorClass.GetColor(.Cls_SystemColorInfo.Str_TitleForColor)
                End With
            End Using

            'マスタ件数の設定
            With ClsRef_PgInfo.Cls_SystemInfo
                ' Forces the arrays back to exactly 39 entries after reading. A shorter array from
                ' an older file is padded with the defaults above, and a longer one is cut off.
                Dim IntReadCount As Integer = 0
                ' An array the file left as Nothing counts as length 0, so all 39 of its entries
                ' take defaults.
                If .Int_MasterTable_MasterCountNo IsNot Nothing Then IntReadCount = .Int_MasterTable_MasterCountNo.Length
                Dim IntReadBlnCount As Integer = 0
                If .Bln_MasterTable_MasterCountNo IsNot Nothing Then IntReadBlnCount = .Bln_MasterTable_MasterCountNo.Length
                ' ReDim Preserve on Nothing creates a fresh array. For example, 35 stored entries
                ' keep indices 0 to 34 and get defaults at 35 to 38.
                ReDim Preserve .Int_MasterTable_MasterCountNo(38)
                ReDim Preserve .Bln_MasterTable_MasterCountNo(38)
                ' When the stored count is 39 or more, the start exceeds 38 and this loop does not
                ' run.
                For IntLoopCounter As Integer = IntReadCount To 38
                    .Int_MasterTable_MasterCountNo(IntLoopCounter) = IntDefault_MasterCountNo(IntLoopCounter)
                Next
                For IntLoopCounter As Integer = IntReadBlnCount To 38
                    .Bln_MasterTable_MasterCountNo(IntLoopCounter) = BlnDefault_MasterCountNo(IntLoopCounter)
                Next
            End With
            ' Reached only when no step above threw.
            SetDefaultPgInfo = True
        Catch ex As System.Exception
        End Try
    End Function

    ''' <summary>
    ''' Acts on ClsPub_PgInfo. The length of Int_Help_SearchKeyNo alone decides whether the client
    ''' arrays are extended.
    ''' </summary>
    Private Sub CheckAndSetDefaultClientDataInfo()
        Try
            '-----------------------------------------
            '配列数の修正
            '-----------------------------------------
            Dim IntLoopCounter1 As Integer
            Dim IntSetIndex As Integer = 0
            Dim BlnSetCheck As Boolean = False
            With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo
                If .Int_Help_SearchKeyNo Is Nothing Then
                    BlnSetCheck = True
                ' If the key array already has 39 or more entries, nothing here runs, even if the
                ' other help arrays are shorter.
                ElseIf .Int_Help_SearchKeyNo.Length < 39 Then
                    ' The fill start is the key array's old length. For example, 30 means indices
                    ' 30 to 38 of each help array get defaults.
                    IntSetIndex = .Int_Help_SearchKeyNo.Length
                    BlnSetCheck = True
                End If
                If BlnSetCheck = True Then
                    ' The key array itself is lengthened but gets no fill loop, so its new entries
                    ' stay 0.
                    ReDim Preserve .Int_Help_SearchKeyNo(38)
                    ' This array is filled from the key array's old length, not its own. If it was
                    ' shorter than the key array, the gap between stays Nothing.
                    ReDim Preserve .Str_Help_SearchStringNo(38)
                    For IntLoopCounter1 = IntSetIndex To .Str_Help_SearchStringNo.Length - 1
                        ' The default search string for each new help entry is "4".
                        .Str_Help_SearchStringNo(IntLoopCounter1) = "4"
                    Next
                    ReDim Preserve .Bln_Help_AutoStringCheck(38)
                    For IntLoopCounter1 = IntSetIndex To .Bln_Help_AutoStringCheck.Length - 1
                        .Bln_Help_AutoStringCheck(IntLoopCounter1) = True
                    Next
                    ReDim Preserve .Str_Help_ColumnsWidth(38)
                    For IntLoopCounter1 = IntSetIndex To .Str_Help_ColumnsWidth.Length - 1
                        ' New column widths default to ";", and the form sizes below default to
                        ' ",,".
                        .Str_Help_ColumnsWidth(IntLoopCounter1) = ";"
                    Next
                    ReDim Preserve .Str_Help_FormSize(38)
                    For IntLoopCounter1 = IntSetIndex To .Str_Help_FormSize.Length - 1
                        .Str_Help_FormSize(IntLoopCounter1) = ",,"
                    Next
                    ' The summary arrays are filled only past their stored length. The arrays after
                    ' them are refilled from index 0, so their stored values are overwritten whenever
                    ' the help arrays needed extending.
                    Dim IntSyuukeiIndex As Integer = 0
                    ' These two summary arrays have four entries, and each is filled from its own
                    ' stored length.
                    If .Str_UriageSyuukei_ColumnsWidth IsNot Nothing Then IntSyuukeiIndex = .Str_UriageSyuukei_ColumnsWidth.Length
                    ReDim Preserve .Str_UriageSyuukei_ColumnsWidth(3)
                    For IntLoopCounter1 = IntSyuukeiIndex To .Str_UriageSyuukei_ColumnsWidth.Length - 1
                        .Str_UriageSyuukei_ColumnsWidth(IntLoopCounter1) = ";"
                    Next
                    IntSyuukeiIndex = 0
                    If .Str_UriageSyuukei_FormSize IsNot Nothing Then IntSyuukeiIndex = .Str_UriageSyuukei_FormSize.Length
                    ReDim Preserve .Str_UriageSyuukei_FormSize(3)
                    For IntLoopCounter1 = IntSyuukeiIndex To .Str_UriageSyuukei_FormSize.Length - 1
                        .Str_UriageSyuukei_FormSize(IntLoopCounter1) = ",,"
                    Next

                    ' The Pikking size is reset to a single ",," entry whenever this block runs.
                    ReDim Preserve .Str_Pikking_FormSize(0)
                    .Str_Pikking_FormSize(0) = ",,"

                    ' All three CGTanka column widths are set to ",", and its form size below is
                    ' set to ",,".
                    ReDim Preserve .Str_CGTanka_ColumnsWidth(2)
                    For IntLoopCounter1 = 0 To .Str_CGTanka_ColumnsWidth.Length - 1
                        .Str_CGTanka_ColumnsWidth(IntLoopCounter1) = ","
                    Next
                    ReDim Preserve .Str_CGTanka_FormSize(0)
                    .Str_CGTanka_FormSize(0) = ",,"

                End If
            End With
        Catch ex As System.Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads up to three XML files into ClsRef_PgInfo in a fixed order: the program file, the
    ''' system file and the client file. Exceptions are swallowed, so a failure keeps whatever was
    ''' read before it.
    ''' </summary>
    Public Sub ReadProgramIni(ByVal StrVal_PgInfoFileName As String, ByVal StrVal_SystemInfoFileName As String, ByRef ClsRef_PgInfo As ClsSystemMain.NSDPgInfo)
        ' Created outside the Try block, so the Finally can dispose it on every path.
        Dim UseClass As New NSDFile.NSDXmlFile
        Try
            Dim BlnClientFileReadCheck As Boolean
            Dim StrFileName As String
            '----  PG.INI情報の読み込み ----
            StrFileName = Nothing
            If String.IsNullOrEmpty(StrVal_PgInfoFileName) = False Then
                If System.IO.File.Exists(StrVal_PgInfoFileName) = True Then
                    ' The existing system info is kept aside. Reading the program file may replace
                    ' ClsRef_PgInfo, and the kept object is reattached afterwards.
                    Dim BlnNoReset As Boolean = False
                    Dim ClsWkPgInfo As New ClsSystemMain.NSDPgSystemInfo
                    If ClsRef_PgInfo.Cls_SystemInfo Is Nothing = False Then
                        ClsWkPgInfo = ClsRef_PgInfo.Cls_SystemInfo
                        BlnNoReset = True
                    End If
                    UseClass.ReadXmlFile(StrVal_PgInfoFileName, GetType(ClsSystemMain.NSDPgInfo), ClsRef_PgInfo)
                    ' Whenever system info already existed, the Cls_SystemInfo that came from the
                    ' program file is discarded in favour of the saved one.
                    If BlnNoReset = True Then
                        ClsRef_PgInfo.Cls_SystemInfo = ClsWkPgInfo
                    End If
                End If
            End If
            ' The system file is read only when the program file supplied a data folder. For
            ' example, "D:\Data" and "X.NSD" give "D:\Data\X.NSD".
            If String.IsNullOrEmpty(ClsRef_PgInfo.Str_SystemDataFolder) = False Then
                If String.IsNullOrEmpty(StrVal_SystemInfoFileName) = False Then
                    StrFileName = CloneStringValue(ClsRef_PgInfo.Str_SystemDataFolder)
                    ' The separator is added only when it is missing, so the folder setting may be
                    ' stored with or without a trailing one.
                    If StrFileName.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                        StrFileName += System.IO.Path.DirectorySeparatorChar
                    End If
                    StrFileName += StrVal_SystemInfoFileName
                    ' This can replace the master arrays seeded in SetDefaultPgInfo.
                    ' SetDefaultPgInfo pads them back to 39 entries afterwards.
                    UseClass.ReadXmlFile(StrFileName, GetType(ClsSystemMain.NSDPgSystemInfo), ClsRef_PgInfo.Cls_SystemInfo)
                End If
            End If

            '----  Client情報の読み込み ----
            StrFileName = CloneStringValue(GetClientFileName(ClsRef_PgInfo))
            ' The flag starts True and is cleared only when ReadXmlFile reports success for a
            ' named client file.
            BlnClientFileReadCheck = True
            If String.IsNullOrEmpty(StrFileName) = False Then
                If UseClass.ReadXmlFile(StrFileName, GetType(ClsSystemMain.NSDPgSystemCliantInfo), ClsRef_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo) = True Then
                    BlnClientFileReadCheck = False
                End If
            End If
            ' A missing name or a failed read clears the key array on ClsPub_PgInfo. The repair
            ' routine then rebuilds every help entry from index 0.
            If BlnClientFileReadCheck = True Then
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo = Nothing
                CheckAndSetDefaultClientDataInfo()
            End If

            ' Unlike SetDefaultPgInfo, this also converts the change back colour, so four colours
            ' are set here.
            Using ClsColorClass As New NSDHtmlColor
                With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo
                    .Cls_SystemColorInfo.Color_InputTextBackColor = ClsColorClass.GetColor(.Cls_SystemColorInfo.Str_InputTextBackColor)
                    .Cls_SystemColorInfo.Color_TextForColor = ClsColorClass.GetColor(.Cls_SystemColorInfo.Str_TextForColor)
                    .Cls_SystemColorInfo.Color_TitleForColor = ClsColorClass.GetColor(.Cls_SystemColorInfo.Str_TitleForColor)
                    .Cls_SystemColorInfo.Color_ChangeBackColor = ClsColorClass.GetColor(.Cls_SystemColorInfo.Str_ChangeBackColor)
                End With
            End Using
        Catch ex As System.Exception
        Finally
            ' Disposal happens even after a swallowed exception, and clearing the reference
            ' prevents a second Dispose within this call.
            If UseClass Is Nothing = False Then
                UseClass.Dispose()
                UseClass = Nothing
            End If
        End Try
    End Sub
End Module
