' Holds the program-wide state for the menu program and loads its settings at start. The state
' covers a sales voucher object with header and detail records for each voucher style, print, font
' and client helpers, version numbers, style codes and deposit voucher records. SetDefaultPgInfo
' builds the settings file paths and copies an older data folder over once. It then fills
' per-table master count defaults, calls ReadProgramIni and CheckAndSetDefaultClientDataInfo, and
' finally fixes the master arrays at 39 entries. ReadProgramIni reads the program file, then the
' system file from Str_SystemDataFolder, then the client file, and turns the stored HTML colour
' strings into colours. Pg_Initialize records the program style and prepares the voucher printer
' when the print bit is set, and the routines swallow exceptions in empty Catch blocks.
Partial Module Mdl_SystemMain

    '================================================================================
    '売上伝票（Hyakaten01）
    '================================================================================
    Public ClsPub_UriageDenpyou_Hyakaten01 As NSDUriageDenpyou.NSDUriage_Hyakaten01
    ''' <summary>
    ''' Each voucher style below gets the same five fields: an object of its own NSDUriage class, a
    ''' header record with its detail-row array, and a second header and detail pair named FileData
    ''' with the same types. The arrays hold Nothing until something assigns them.
    ''' </summary>
    Public ClsPub_UriageDenpyou_Header_Hyakaten01_Data As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
    Public ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info()
    Public ClsPub_UriageDenpyou_Header_Hyakaten01_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten01_Info
    Public ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten01_Info()

    '================================================================================
    '売上伝票（Hyakaten02）
    '================================================================================
    Public ClsPub_UriageDenpyou_Hyakaten02 As NSDUriageDenpyou.NSDUriage_Hyakaten02
    Public ClsPub_UriageDenpyou_Header_Hyakaten02_Data As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
    Public ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info()
    Public ClsPub_UriageDenpyou_Header_Hyakaten02_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Hyakaten02_Info
    Public ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Hyakaten02_Info()

    '================================================================================
    '売上伝票（Kagu）
    '================================================================================
    Public ClsPub_UriageDenpyou_Kagu As NSDUriageDenpyou.NSDUriage_Kagu
    Public ClsPub_UriageDenpyou_Header_Kagu_Data As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
    Public ClsPub_UriageDenpyou_Meisai_Kagu_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info()
    Public ClsPub_UriageDenpyou_Header_Kagu_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Kagu_Info
    Public ClsPub_UriageDenpyou_Meisai_Kagu_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Kagu_Info()

    '================================================================================
    '売上伝票（Kashi）
    '================================================================================
    Public ClsPub_UriageDenpyou_Kashi As NSDUriageDenpyou.NSDUriage_Kashi
    Public ClsPub_UriageDenpyou_Header_Kashi_Data As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
    Public ClsPub_UriageDenpyou_Meisai_Kashi_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info()
    Public ClsPub_UriageDenpyou_Header_Kashi_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Kashi_Info
    Public ClsPub_UriageDenpyou_Meisai_Kashi_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Kashi_Info()

    '================================================================================
    '売上伝票（Gyousai）
    '================================================================================
    Public ClsPub_UriageDenpyou_Gyousai As NSDUriageDenpyou.NSDUriage_Gyousai
    Public ClsPub_UriageDenpyou_Header_Gyousai_Data As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
    Public ClsPub_UriageDenpyou_Meisai_Gyousai_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info()
    Public ClsPub_UriageDenpyou_Header_Gyousai_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Gyousai_Info
    Public ClsPub_UriageDenpyou_Meisai_Gyousai_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Gyousai_Info()

    '================================================================================
    '売上伝票（TypeC）
    '================================================================================
    Public ClsPub_UriageDenpyou_TypeC As NSDUriageDenpyou.NSDUriage_TypeC
    Public ClsPub_UriageDenpyou_Header_TypeC_Data As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info
    Public ClsPub_UriageDenpyou_Meisai_TypeC_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info()
    Public ClsPub_UriageDenpyou_Header_TypeC_FileData As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info
    Public ClsPub_UriageDenpyou_Meisai_TypeC_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info()

    '================================================================================
    '売上伝票（TypeE）
    '================================================================================
    Public ClsPub_UriageDenpyou_TypeE As NSDUriageDenpyou.NSDUriage_TypeE
    Public ClsPub_UriageDenpyou_Header_TypeE_Data As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
    Public ClsPub_UriageDenpyou_Meisai_TypeE_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info()
    Public ClsPub_UriageDenpyou_Header_TypeE_FileData As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info
    Public ClsPub_UriageDenpyou_Meisai_TypeE_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info()

    '================================================================================
    '売上伝票（Sports）
    '================================================================================
    Public ClsPub_UriageDenpyou_Sports As NSDUriageDenpyou.NSDUriage_Sport
    ''' <summary>
    ''' The voucher class for this style is NSDUriage_Sport, while its record types and field names
    ''' use Sports; the folder migration in SetDefaultPgInfo uses the folder name Sport.
    ''' </summary>
    Public ClsPub_UriageDenpyou_Header_Sports_Data As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
    Public ClsPub_UriageDenpyou_Meisai_Sports_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info()
    Public ClsPub_UriageDenpyou_Header_Sports_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Sports_Info
    Public ClsPub_UriageDenpyou_Meisai_Sports_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Sports_Info()

    '================================================================================
    '売上伝票（Turnaround）
    '================================================================================
    Public ClsPub_UriageDenpyou_Turnaround As NSDUriageDenpyou.NSDUriage_Turnaround
    Public ClsPub_UriageDenpyou_Header_Turnaround_Data As NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info
    Public ClsPub_UriageDenpyou_Meisai_Turnaround_Data As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info()
    Public ClsPub_UriageDenpyou_Header_Turnaround_FileData As NSDSystemTable.NSDTbl_Uriage_Header_Turnaround_Info
    Public ClsPub_UriageDenpyou_Meisai_Turnaround_FileData As NSDSystemTable.NSDTbl_Uriage_Meisai_Turnaround_Info()

    '================================================================================
    '機能     :印刷範囲描写クラス
    '
    '返り値   :なし
    '
    '機能説明 :
    '
    '備考     :
    '================================================================================
    Public ClsPub_NSDPBPS As New NSDPrintOut

    '================================================================================
    '機能     :フォントクラス
    '
    '返り値   :なし
    '
    '機能説明 :
    '
    '備考     :
    '================================================================================
    Public ClsPub_AllFont As New NSDClass.NSD_FontInfo.NSDFontInfo
    ''' <summary>
    ''' ClsPub_AllFont above is an instance of the nested NSDFontInfo type, while this field holds
    ''' the enclosing NSD_FontInfo class itself; both are created with New at declaration.
    ''' </summary>
    Public ClsPub_CheckFont As New NSDClass.NSD_FontInfo

    '================================================================================
    '機能     :伝票印刷クラス
    '
    '返り値   :なし
    '
    '機能説明 :
    '
    '備考     :
    '================================================================================
    Public ClsPub_DenpyouPrint As NSDDenpyouPrint = Nothing

    '================================================================================
    '機能     :対応クライアント指定
    '
    '返り値   :なし
    '
    '機能説明 :
    '
    '備考     :
    '================================================================================
    Public ClsPub_PG_AnyClient As New NSDPGName.NSD_ANY_CLIENT

    '================================================================================
    'アプリケーション情報（アップデート時に使用）
    '================================================================================
    Public IntPub64_System_Version_Major As Integer = 7
    ''' <summary>
    ''' These three fields have no As clause, so they are typed Object and hold boxed Integers,
    ''' unlike the major version above, which is a plain Integer.
    ''' </summary>
    Public IntPub64_DataVersion_Major = 2
    Public IntPub64_DataVersion_Minor = 0
    Public IntPub64_DataVersion_Build = 0

    Public StrPub_DenpyouReadDataSettingPath As String = Nothing
    Public ClsPub_DenpyouSettingFileList As New NSD_DenpyoDataInfo.CYRIBEX_DenpyouSettingFileListInfo

    'クライアント情報ファイル名
    Private StrMdl_ClientFileName As String = "ClientInfo.NSD"

    '伝票プリンタ情報ファイル名
    Private StrMdl_PrinterInfoFileName As String = "PrinterInfo.NSD"

    '請求書プリンタ情報ファイル名
    Private StrMdl_SeikyuPrinterInfoFileName As String = "SeikyuPrinterInfo.NSD"

    '請求書プリント情報を格納するフォルダ名
    Private StrMdl_SeikyuPrintInfoFolderName As String = "SeikyuPrint"

    '売上伝票番号ファイル名
    Private StrMdl_Uriage_DenpyouNoInfoFileName As String = "DenpyouNoInfo_Uriage.NSD"

    '入金伝票番号ファイル名
    Private StrMdl_Nyukin_DenpyouNoInfoFileName As String = "DenpyouNoInfo_Nyukin.NSD"

    '仕入伝票番号ファイル名
    Private StrMdl_Siire_DenpyouNoInfoFileName As String = "DenpyouNoInfo_Siire.NSD"

    '支払伝票番号ファイル名
    Private StrMdl_Siharai_DenpyouNoInfoFileName As String = "DenpyouNoInfo_Siharai.NSD"

    '自社情報ファイル名
    Private StrMdl_MyCompanyInfoFileName As String = "MyCompanyInfo.NSD"

    '得意先グループファイル名
    Private StrMdl_CustomerGroupInfoFileName As String = "CustomerGroupInfo.NSD"

    '３０００管理入力フォームのプログラム名
    Private StrMdl_ProgramName_KanriIn As String = "KanriIn.exe"
    '３０００管理コントロールフォームのプログラム名
    Private StrMdl_ProgramName_KanriC As String = "Kanri_C.NSD"

    'キーワードリスト選択フォーム起動ベースプログラム名
    Private StrMdl_KeyListHelp As String = "KeyHelp.NSD"

    ''' <summary>
    ''' Stays PG_UnKnown until Pg_Initialize stores the caller's style.
    ''' </summary>
    Public IntPub_ProgramStyle As Cls_Main_Init.NSD_Program_Style = Cls_Main_Init.NSD_Program_Style.PG_UnKnown

    '------------------------------------------------------------------------------
    '   機能        :メイン初期処理
    '
    '   返り値      :なし
    '
    '   機能説明    :初期処理
    '
    '   備考        :
    '------------------------------------------------------------------------------
    Public Sub Pg_Initialize(ByRef Form1 As System.Windows.Forms.Form, _
                             ByVal IntVal_PGStyle As Cls_Main_Init.NSD_Program_Style)

        ' An exception here is swallowed; if it happens while the printer is being prepared, the
        ' assignment of the style below is skipped and the previous style remains.
        Try
            ' The code treats the style as bit flags: And keeps only the PG_DataPrint bit, so a
            ' style that combines it with other bits still prepares the printer.
            If (IntVal_PGStyle And Cls_Main_Init.NSD_Program_Style.PG_DataPrint) <> 0 Then
                ' The printer object is built only on the first call with the print bit and is
                ' reused afterwards.
                If (ClsPub_DenpyouPrint Is Nothing) Then
                    ClsPub_DenpyouPrint = New NSDDenpyouPrint
                End If
                ' AllHoseiY is reset to 0 on every call with the print bit, even when the object
                ' already existed.
                ClsPub_DenpyouPrint.AllHoseiY = 0
            End If

            IntPub_ProgramStyle = IntVal_PGStyle
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Picture numbers run 0 to 4, and the style codes below share 2, 3 and 4 with them, while
    ''' style 1 (ManifestWastes) has two pictures, 0 and 1.
    ''' </summary>
    Private CstIntMdl_PicNo_ManifestWastes_1 As Integer = 0
    Private CstIntMdl_PicNo_ManifestWastes_2 As Integer = 1
    Private CstIntMdl_PicNo_ManifestIndustrialWaste_A_Nonstop As Integer = 2
    Private CstIntMdl_PicNo_ManifestIndustrialWaste_A_Transshipment As Integer = 3
    Private CstIntMdl_PicNo_ManifestIndustrialWaste_Construction_Relation_Waste As Integer = 4

    ''' <summary>
    ''' These codes are ordinary fields, not Const, so any code can reassign them at run time.
    ''' </summary>
    Public CstIntPub_DStyle_Unknown As Integer = 0
    Public CstIntPub_DStyle_ManifestWastes As Integer = 1
    Public CstIntPub_DStyle_ManifestIndustrialWaste_A_Nonstop As Integer = 2
    Public CstIntPub_DStyle_ManifestIndustrialWaste_A_Transshipment As Integer = 3
    Public CstIntPub_DStyle_ManifestIndustrialWaste_Construction_Relation_Waste As Integer = 4

    ''' <summary>
    ''' The deposit voucher style is 100, well apart from the 0 to 4 manifest range.
    ''' </summary>
    Public CstIntPub_DStyle_NyukinDenpyou As Integer = 100

    '------------------------------------------------------------------------------
    '   機能        :プログラム情報初期処理
    '
    '   返り値      :初期処理結果（True:成功/False:失敗）
    '
    '   機能説明    :初期処理
    '
    '   備考        :
    '------------------------------------------------------------------------------
    Public Function SetDefaultPgInfo(ByRef ClsRef_PgInfo As ClsSystemMain.NSDPgInfo) As Boolean
        ' Becomes True only when every step down to the final array fill finishes without an
        ' exception.
        Dim BlnReturn As Boolean = False

        Try
            Using Cls_File As New NSDFile
                Using Cls_DataFolder As New NSDClass.NSD_DataFolderInfo
                    ' StrPub_ProgramIniFileName first holds only the data folder path; the
                    ' separator, a base name and an extension are appended to it further down.
                    StrPub_ProgramIniFileName = Cls_DataFolder.GetDataFolder(True)

                    ' The old folder is copied only when the current data folder does not exist
                    ' yet, so the copy happens at most once per machine as long as the copy
                    ' creates the folder.
                    If Cls_File.IsFolder(StrPub_ProgramIniFileName) = False Then

                        Dim StrLocal_OldDataFolder As String = Cls_DataFolder.GetDataFolder_Old(True)

                        ' If neither folder exists, nothing is copied and the path is still used
                        ' to build the settings file name below.
                        If Cls_File.IsFolder(StrLocal_OldDataFolder) = True Then
                            CopyFolder(StrLocal_OldDataFolder, StrPub_ProgramIniFileName, True)

                            ' Walks the nine style folders named in the Select, one per value 0 to
                            ' 8.
                            For IntLoop_DStyle As Integer = 0 To 8
                                Dim StrLoop_DStyleFolderName As String = Nothing

                                Select Case IntLoop_DStyle
                                    Case 0
                                        StrLoop_DStyleFolderName = "Hyakaten01"
                                    Case 1
                                        StrLoop_DStyleFolderName = "Hyakaten02"
                                    Case 2
                                        StrLoop_DStyleFolderName = "Kagu"
                                    Case 3
                                        StrLoop_DStyleFolderName = "Kashi"
                                    Case 4
                                        StrLoop_DStyleFolderName = "Gyousai"
                                    Case 5
                                        StrLoop_DStyleFolderName = "TypeC"
                                    Case 6
                                        StrLoop_DStyleFolderName = "TypeE"
                                    Case 7
                                        StrLoop_DStyleFolderName = "Sport"
                                    Case 8
                                        StrLoop_DStyleFolderName = "Turnaround"
                                    Case Else
                                        Exit For
                                End Select


                                ' For style Kagu this builds data folder, PrinterInfo,
                                ' SeikyuPrint, Kagu and P_Layout_0, joined by the directory
                                ' separator.
                                Dim StrLoop_PrintLauChanger As String = Cls_File.AddLastDirectorySeparatorChar(StrPub_ProgramIniFileName) & "PrinterInfo"
                                StrLoop_PrintLauChanger &= System.IO.Path.DirectorySeparatorChar
                                StrLoop_PrintLauChanger &= "SeikyuPrint"
                                StrLoop_PrintLauChanger &= System.IO.Path.DirectorySeparatorChar
                                StrLoop_PrintLauChanger &= StrLoop_DStyleFolderName
                                StrLoop_PrintLauChanger &= System.IO.Path.DirectorySeparatorChar
                                StrLoop_PrintLauChanger &= "P_Layout_0"

                                ' A copied layout file is renamed with the suffix _OLD, so the
                                ' layout under the plain name is no longer found at that path.
                                If Cls_File.IsFile(StrLoop_PrintLauChanger) = True Then
                                    Dim StrLoop_OLD_PrintLauChanger As String = StrLoop_PrintLauChanger & "_OLD"

                                    MoveFile(StrLoop_PrintLauChanger, StrLoop_OLD_PrintLauChanger)
                                End If
                            Next
                        End If

                    End If

                    ' The trailing separator is added even though the folder may have been copied
                    ' or may not exist.
                    StrPub_ProgramIniFileName &= System.IO.Path.DirectorySeparatorChar

                    ' The base name is the license file name when one is set, otherwise the
                    ' running program's own name; with a license name ABC the results are the
                    ' folder path plus ABC.In2 and just ABC.NSD.
                    If String.IsNullOrEmpty(Mdl_NSDSystemCommonInformation.StrPub_LicenseFileName) = True Then
                        StrPub_ProgramIniFileName &= Cls_File.GetMyExeName
                        StrPub_SystemIniFileName = Cls_File.GetMyExeName
                    Else
                        StrPub_ProgramIniFileName &= Mdl_NSDSystemCommonInformation.StrPub_LicenseFileName
                        StrPub_SystemIniFileName = Mdl_NSDSystemCommonInformation.StrPub_LicenseFileName
                    End If

                    ' Only the program file name carries the folder; the system file name stays
                    ' bare, and ReadProgramIni prefixes it with Str_SystemDataFolder.
                    StrPub_ProgramIniFileName &= ".In2"
                    StrPub_SystemIniFileName &= ".NSD"

                End Using
            End Using

            ' ReDim without Preserve discards any earlier values, leaving 39 entries, indices 0 to
            ' 38, all 0 and False.
            ReDim ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(38)
            ReDim ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(38)

            For IntLoop_TableNo As Integer = 0 To ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo.Length - 1
                ' The server and client management tables keep the 0 and False left by the ReDim.
                If IntLoop_TableNo = NSDSystemTable.TableNo.Tbl_ServerKanri Or _
                    IntLoop_TableNo = NSDSystemTable.TableNo.Tbl_ClientKanri Then
                    'Do Nothing
                Else
                    ' Defaults per table: NyuukinStyle is True with 3, NyukinDenpyou False with
                    ' 10, Saiken False with 0, and every other table True with 5.
                    Select Case IntLoop_TableNo
                        Case NSDSystemTable.TableNo.Tbl_NyuukinStyle
                            ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntLoop_TableNo) = True
                            ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntLoop_TableNo) = 3

                        Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                            ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntLoop_TableNo) = False
                            ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntLoop_TableNo) = 10

                        Case NSDSystemTable.TableNo.Tbl_Saiken
                            ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntLoop_TableNo) = False
                            ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntLoop_TableNo) = 0

                        Case Else
                            ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntLoop_TableNo) = True
                            ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntLoop_TableNo) = 5

                    End Select

                End If
            Next

            ' The defaults are kept, so that entries missing from an older settings file get them.
            Dim IntLocal_DefaultCountNo() As Integer = CType(ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo.Clone(), Integer())
            Dim BlnLocal_DefaultCountNo() As Boolean = CType(ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo.Clone(), Boolean())
            ' During a reset start the files are not read, so only the defaults set above and the
            ' client defaults below apply.
            If Mdl_NSDSystemCommonInformation.BlnPub_ResetStarting = False Then
                ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsRef_PgInfo)
            End If
            ' Runs after the read so that client arrays missing or short in the saved file are
            ' padded; when the read was skipped it fills them from scratch.
            Call CheckAndSetDefaultClientDataInfo()

            Using Cls_HtmlColor As New NSDHtmlColor
                ' These colours are set on the module-wide ClsPub_PgInfo, not on the passed
                ' object; ReadProgramIni converts them too, so this matters most when the read was
                ' skipped.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor = Cls_HtmlColor.GetColor(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Str_InputTextBackColor)
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor = Cls_HtmlColor.GetColor(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Str_TextForColor)
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor = Cls_HtmlColor.GetColor(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Str_TitleForColor)
            End Using

            ' Re-sizing here, after the files are read, fixes both arrays at 39 entries even if a
            ' file held a different count. Extra entries are dropped. Missing ones get the same
            ' defaults as above: a file with 30 entries gets the defaults at indices 30 to 38.
            Dim IntLocal_IntCount As Integer = 0
            Dim IntLocal_BlnCount As Integer = 0
            ' An array left as Nothing by the read counts as length 0, so every entry of it gets
            ' its default.
            If ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo IsNot Nothing Then IntLocal_IntCount = ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo.Length
            If ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo IsNot Nothing Then IntLocal_BlnCount = ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo.Length
            ReDim Preserve ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(38)
            ReDim Preserve ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(38)
            For IntLoop_TableNo As Integer = IntLocal_IntCount To 38
                ClsRef_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntLoop_TableNo) = IntLocal_DefaultCountNo(IntLoop_TableNo)
            Next
            For IntLoop_TableNo As Integer = IntLocal_BlnCount To 38
                ClsRef_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntLoop_TableNo) = BlnLocal_DefaultCountNo(IntLoop_TableNo)
            Next

            ' Reached only if nothing above threw; a failure anywhere jumps past this line and the
            ' function returns False.
            BlnReturn = True
        Catch ex As Exception

        End Try

        Return BlnReturn
    End Function

    ''' <summary>
    ''' Pads the client help and form-size arrays of ClsPub_PgInfo when Int_Help_SearchKeyNo is
    ''' missing or shorter than 39 entries; the length of that one array decides both whether
    ''' padding runs and where the help arrays start being filled.
    ''' </summary>
    Private Sub CheckAndSetDefaultClientDataInfo()
        Try
            Dim IntLocal_SetNo As Integer = 0
            Dim BlnLocal_OverLoadDefaultClientData As Boolean = False

            With ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo
                ' A missing key array leaves the start index at 0, so every help entry gets its
                ' default.
                If .Int_Help_SearchKeyNo Is Nothing Then
                    BlnLocal_OverLoadDefaultClientData = True
                Else
                    ' With 30 saved entries the fill starts at index 30; with 39 or more nothing
                    ' below runs at all, even if the other arrays are short.
                    If .Int_Help_SearchKeyNo.Length < 39 Then
                        IntLocal_SetNo = .Int_Help_SearchKeyNo.Length
                        BlnLocal_OverLoadDefaultClientData = True
                    End If
                End If

                If BlnLocal_OverLoadDefaultClientData = True Then
                    ' The key array itself is only resized; its new entries keep the Integer
                    ' default 0.
                    ReDim Preserve .Int_Help_SearchKeyNo(38)
                    ReDim Preserve .Str_Help_SearchStringNo(38)

                    ' The fill starts at the key array's saved length for every help array, so
                    ' with 30 keys indices 30 to 38 of each help array get defaults even if that
                    ' array was saved with 39 entries.
                    For IntLoop_ColumnsNo As Integer = IntLocal_SetNo To .Str_Help_SearchStringNo.Length - 1
                        .Str_Help_SearchStringNo(IntLoop_ColumnsNo) = "4"
                    Next
                    ReDim Preserve .Bln_Help_AutoStringCheck(38)
                    For IntLoop_ColumnsNo As Integer = IntLocal_SetNo To .Bln_Help_AutoStringCheck.Length - 1
                        .Bln_Help_AutoStringCheck(IntLoop_ColumnsNo) = True
                    Next

                    ReDim Preserve .Str_Help_ColumnsWidth(38)
                    For IntLoop_ColumnsNo As Integer = IntLocal_SetNo To .Str_Help_ColumnsWidth.Length - 1
                        .Str_Help_ColumnsWidth(IntLoop_ColumnsNo) = ";"
                    Next

                    ReDim Preserve .Str_Help_FormSize(38)
                    For IntLoop_NextCT As Integer = IntLocal_SetNo To .Str_Help_FormSize.Length - 1
                        .Str_Help_FormSize(IntLoop_NextCT) = ",,"
                    Next

                    ' The summary arrays are filled only past their saved length. The arrays after
                    ' them are filled from index 0, so every time the fill runs, their saved column
                    ' widths and form sizes are replaced.
                    Dim IntLocal_SyuukeiNo As Integer = 0
                    ' These summary arrays use their own saved length as the start index; resizing
                    ' to index 3 also trims a longer saved array to 4 entries.
                    If .Str_UriageSyuukei_ColumnsWidth IsNot Nothing Then IntLocal_SyuukeiNo = .Str_UriageSyuukei_ColumnsWidth.Length
                    ReDim Preserve .Str_UriageSyuukei_ColumnsWidth(3)
                    For IntLoop_ColumnsNo As Integer = IntLocal_SyuukeiNo To .Str_UriageSyuukei_ColumnsWidth.Length - 1
                        .Str_UriageSyuukei_ColumnsWidth(IntLoop_ColumnsNo) = ";"
                    Next

                    IntLocal_SyuukeiNo = 0
                    If .Str_UriageSyuukei_FormSize IsNot Nothing Then IntLocal_SyuukeiNo = .Str_UriageSyuukei_FormSize.Length
                    ReDim Preserve .Str_UriageSyuukei_FormSize(3)
                    For IntLoop_ColumnsNo As Integer = IntLocal_SyuukeiNo To .Str_UriageSyuukei_FormSize.Length - 1
                        .Str_UriageSyuukei_FormSize(IntLoop_ColumnsNo) = ",,"
                    Next

                    ReDim Preserve .Str_Pikking_FormSize(0)
                    .Str_Pikking_FormSize(0) = ",,"

                    ' Column widths here default to a comma, while the other width arrays use a
                    ' semicolon.
                    ReDim Preserve .Str_CGTanka_ColumnsWidth(2)
                    For IntLoop_ColumnsNo As Integer = 0 To .Str_CGTanka_ColumnsWidth.Length - 1
                        .Str_CGTanka_ColumnsWidth(IntLoop_ColumnsNo) = ","
                    Next
                    ReDim Preserve .Str_CGTanka_FormSize(0)
                    .Str_CGTanka_FormSize(0) = ",,"
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    '------------------------------------------------------------------------------
    '   機能        :プログラムファイルデータ読込処理
    '
    '   返り値      :なし
    '
    '   機能説明    :初期処理
    '
    '   備考        :
    '------------------------------------------------------------------------------
    Public Sub ReadProgramIni(ByVal StrVal_PgInfoFileName As String, ByVal StrVal_SystemInfoFileName As String, ByRef ClsRef_PgInfo As ClsSystemMain.NSDPgInfo)

        ' The XML reader is created outside the Try, so an exception from its construction is not
        ' caught here.
        Using Cls_XMLFile As New NSDFile.NSDXmlFile
            Try
                Dim StrLocal_SystemInfoFile As String = Nothing

                ' The program file is read only when a name is given and the file exists;
                ' otherwise ClsRef_PgInfo stays as passed in.
                If String.IsNullOrEmpty(StrVal_PgInfoFileName) = False Then
                    If System.IO.File.Exists(StrVal_PgInfoFileName) = True Then
                        Dim BlnLocal_LoadInfoNow As Boolean = False

                        ' The system info already held in memory is kept aside, so reading the
                        ' program file cannot replace it.
                        Dim ClsLocal_OLD_Cls_SystemInfo As New ClsSystemMain.NSDPgSystemInfo
                        If ClsRef_PgInfo.Cls_SystemInfo Is Nothing = False Then
                            ClsLocal_OLD_Cls_SystemInfo = ClsRef_PgInfo.Cls_SystemInfo
                            BlnLocal_LoadInfoNow = True
                        End If

                        ' After the read, the kept system info is put back whenever one existed
                        ' before; if none existed, the one read from the file stays.
                        Call Cls_XMLFile.ReadXmlFile(StrVal_PgInfoFileName, GetType(ClsSystemMain.NSDPgInfo), ClsRef_PgInfo)
                        If BlnLocal_LoadInfoNow = True Then
                            ClsRef_PgInfo.Cls_SystemInfo = ClsLocal_OLD_Cls_SystemInfo
                        End If
                    End If
                End If

                ' The system file is read only when both the folder and the file name are known;
                ' it fills Cls_SystemInfo, and its result is not checked.
                If String.IsNullOrEmpty(ClsRef_PgInfo.Str_SystemDataFolder) = False AndAlso _
                    String.IsNullOrEmpty(StrVal_SystemInfoFileName) = False Then

                    ' A separator is appended only when missing, so a folder Data and a name
                    ' ABC.NSD give Data\ABC.NSD on Windows, whether or not the folder ended in a
                    ' separator.
                    StrLocal_SystemInfoFile = CloneStringValue(ClsRef_PgInfo.Str_SystemDataFolder)
                    If StrLocal_SystemInfoFile.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                        StrLocal_SystemInfoFile &= System.IO.Path.DirectorySeparatorChar
                    End If

                    StrLocal_SystemInfoFile &= StrVal_SystemInfoFileName
                    Call Cls_XMLFile.ReadXmlFile(StrLocal_SystemInfoFile, GetType(ClsSystemMain.NSDPgSystemInfo), ClsRef_PgInfo.Cls_SystemInfo)

                End If

                ' The client file path comes from GetClientFileName for the settings read so far.
                StrLocal_SystemInfoFile = CloneStringValue(GetClientFileName(ClsRef_PgInfo))
                Dim BlnLocal_ReadClientInfoNow As Boolean = True
                If String.IsNullOrEmpty(StrLocal_SystemInfoFile) = False Then
                    ' Only a successful read of the client file skips the default rebuild below.
                    If Cls_XMLFile.ReadXmlFile(StrLocal_SystemInfoFile, GetType(ClsSystemMain.NSDPgSystemCliantInfo), ClsRef_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo) = True Then
                        BlnLocal_ReadClientInfoNow = False
                    End If
                End If


                ' With no client file name or a failed read, clearing the key array makes
                ' CheckAndSetDefaultClientDataInfo refill every help entry from index 0.
                If BlnLocal_ReadClientInfoNow = True Then
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo = Nothing
                    CheckAndSetDefaultClientDataInfo()
                End If

                ' Four colours are converted here, including ChangeBackColor, which
                ' SetDefaultPgInfo does not convert.
                Using Cls_HtmlColor As New NSDHtmlColor
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor = Cls_HtmlColor.GetColor(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Str_InputTextBackColor)
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor = Cls_HtmlColor.GetColor(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Str_TextForColor)
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor = Cls_HtmlColor.GetColor(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Str_TitleForColor)
                    ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_ChangeBackColor = Cls_HtmlColor.GetColor(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Str_ChangeBackColor)
                End Using

            Catch ex As Exception

            End Try
        End Using

    End Sub

    '印刷するプリンタの設定
    Public BlnPub_PrintPreview_AutoZoom As Boolean = True
    Public SngPub_PrintPreview_Rate As Single = 1.0

    '指定しなかった場合はNothingにする
    Public ClsPub_Denpyou_PRunInfo() As NSDPrinterInfo.RunInfo = Nothing

    '入金伝票データ
    Public ClsPub_NyukinDenpyou_Header_Data As NSDSystemTable.NSDTbl_NyuukinDenpyou = Nothing
    ''' <summary>
    ''' Deposit voucher header and detail rows start as Nothing; the FileData pair below has the
    ''' same types and also starts empty.
    ''' </summary>
    Public ClsPub_NyukinDenpyou_Meisai_Data As NSDSystemTable.NSDTbl_NyuukinMeisai() = Nothing

    'ファイルデータ
    Public ClsPub_NyukinDenpyou_Header_FileData As NSDSystemTable.NSDTbl_NyuukinDenpyou = Nothing
    Public ClsPub_NyukinDenpyou_Meisai_FileData As NSDSystemTable.NSDTbl_NyuukinMeisai() = Nothing

End Module
