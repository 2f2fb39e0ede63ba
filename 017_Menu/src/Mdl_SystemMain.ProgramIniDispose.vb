' Saves the program settings as up to three XML files, reads and writes the slip style settings
' file, checks that the main data folder exists and that client use is allowed, releases the
' module-level objects at shutdown, and offers to launch the program whose path GetKanriPgPathName
' returns. WriteProgramIni writes the main settings file, then the system info file under
' Str_SystemDataFolder, then the client file whose path comes from GetClientFileName. The slip
' style read and write both build their path from the shared ClsPub_PgInfo. IsSetOkMainDataFolder
' configures the shared ClsPub_PG_AnyClient, which Pg_End_Dispose later disposes along with the
' other shared objects. Each method except GetCCheckFileName catches every exception and returns
' without reporting it.
Option Explicit On

Imports SyneLin.NSDFile

Partial Module Mdl_SystemMain
    ' 概要:プログラム設定（パスなど）ファイル書込み
    Public Sub WriteProgramIni(ByVal ClsVal_PgInfo As ClsSystemMain.NSDPgInfo,
                               Optional ByVal StrVal_PgInfoFileName As String = Nothing,
                               Optional ByVal StrVal_SystemInfoFileName As String = Nothing,
                               Optional ByVal BlnVal_ClientOnly As Boolean = False)
        ' Writes the files in a fixed order: the main settings file, then the system info file,
        ' then the client file. Each write has its own retry loop, so a file that still fails
        ' after its retries does not stop the later ones. An exception outside those loops ends
        ' the method silently, and the caller gets no error.
        Try
            Dim StrW_FileName As String

            ' A null or empty argument falls back to the module-wide default name, so callers may
            ' pass Nothing to use the usual location.
            If (String.IsNullOrEmpty(StrVal_PgInfoFileName) = True) Then
                StrW_FileName = Mdl_Common.StrPub_ProgramIniFileName
            Else
                StrW_FileName = StrVal_PgInfoFileName
            End If
            ' The folder is the part of the file name before the last separator. With no separator
            ' there is no folder part, and no folder is created.
            Dim StrW_Folder As String = StrW_FileName
            ' For example, "Conf\Pg.xml" splits at index 4 and gives the folder "Conf". A name
            ' ending in a separator would give its own path minus that separator.
            Dim IntW_Index As Integer = StrW_Folder.LastIndexOf(System.IO.Path.DirectorySeparatorChar)
            If (IntW_Index <> -1) Then
                StrW_Folder = StrW_Folder.Substring(0, IntW_Index)
            Else
                StrW_Folder = String.Empty
            End If
            ' Only this first file's folder is created on demand. The system info and client files
            ' are written into folders that must already exist, or their writes fail and end up
            ' retrying.
            If (String.IsNullOrEmpty(StrW_Folder) = False) AndAlso (System.IO.Directory.Exists(StrW_Folder) = False) Then
                System.IO.Directory.CreateDirectory(StrW_Folder)
            End If

            '***プログラム設定ファイル書込み
            Dim XmlW_Serial As System.Xml.Serialization.XmlSerializer = Nothing
            ' With BlnVal_ClientOnly set, the main settings file is left untouched, but the system
            ' info and client files below are still written.
            If (BlnVal_ClientOnly = False) Then
                Dim BlnW_Retry As Boolean = False
                Dim IntW_Retry As Integer = 0
                ' Retry rule: every failed attempt increments IntW_Retry, and another attempt
                ' follows only while the count is below IntPub_FileReadWriteRetryCount. With a
                ' count of 3, failures bring the counter to 1 (retry), then 2 (retry), then 3
                ' (stop), so there are at most three attempts. A count of 1 or less allows a
                ' single attempt. A successful write leaves BlnW_Retry False and ends the loop.
                Do
                    BlnW_Retry = False
                    XmlW_Serial = New System.Xml.Serialization.XmlSerializer(GetType(Menu.ClsSystemMain.NSDPgInfo))
                    Try
                        ' FileMode.Create replaces any existing file, so a failed attempt can
                        ' leave it truncated until a later attempt succeeds.
                        Using FsW_Stream = New System.IO.FileStream(StrW_FileName, System.IO.FileMode.Create)
                            XmlW_Serial.Serialize(FsW_Stream, ClsVal_PgInfo)
                            FsW_Stream.Close()
                        End Using
                    Catch ex As Exception
                        ' Any exception counts toward the retries, not only a locked file, so a
                        ' serialization error also waits IntPub_FileReadWriteRetryTime
                        ' milliseconds (Thread.Sleep) between attempts before giving up.
                        IntW_Retry += 1
                        If (IntW_Retry < IntPub_FileReadWriteRetryCount) Then
                            BlnW_Retry = True
                            System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                        End If
                    End Try
                    XmlW_Serial = Nothing
                Loop While (BlnW_Retry = True)
            End If

            ' The system info file is written only when both the data folder and a file name are
            ' given. If either is missing, this step is skipped with no error.
            If (String.IsNullOrEmpty(ClsVal_PgInfo.Str_SystemDataFolder) = False) Then
                If (String.IsNullOrEmpty(StrVal_SystemInfoFileName) = False) Then
                    ' The separator is added only when it is missing. For example, the folder
                    ' "Data" plus name "Sys.xml" gives "Data\Sys.xml", and "Data\" gives the same
                    ' result.
                    StrW_FileName = ClsVal_PgInfo.Str_SystemDataFolder
                    If (StrW_FileName.EndsWith(System.IO.Path.DirectorySeparatorChar) = False) Then
                        StrW_FileName &= System.IO.Path.DirectorySeparatorChar
                    End If
                    StrW_FileName &= StrVal_SystemInfoFileName

                    Dim BlnW_Retry As Boolean = False
                    Dim IntW_Retry As Integer = 0
                    Do
                        BlnW_Retry = False
                        XmlW_Serial = New System.Xml.Serialization.XmlSerializer(GetType(Menu.ClsSystemMain.NSDPgSystemInfo))
                        Try
                            Using FsW_Stream = New System.IO.FileStream(StrW_FileName, System.IO.FileMode.Create)
                                ' Only the nested Cls_SystemInfo object goes into this file, not
                                ' the whole NSDPgInfo.
                                XmlW_Serial.Serialize(FsW_Stream, ClsVal_PgInfo.Cls_SystemInfo)
                                FsW_Stream.Close()
                            End Using
                        Catch ex As Exception
                            IntW_Retry += 1
                            If (IntW_Retry < IntPub_FileReadWriteRetryCount) Then
                                BlnW_Retry = True
                                System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                            End If
                        End Try
                        XmlW_Serial = Nothing
                    Loop While (BlnW_Retry = True)
                End If
            End If

            ' GetClientFileName returns Nothing when no client data folder is set. In that case
            ' the check below skips the client file entirely.
            StrW_FileName = Mdl_LowLevelFunction.CloneStringValue(GetClientFileName(ClsVal_PgInfo))
            If (String.IsNullOrEmpty(StrW_FileName) = False) Then
                Dim BlnW_Retry As Boolean = False
                Dim IntW_Retry As Integer = 0
                Do
                    BlnW_Retry = False
                    XmlW_Serial = New System.Xml.Serialization.XmlSerializer(GetType(Menu.ClsSystemMain.NSDPgSystemCliantInfo))
                    Try
                        Using FsW_Stream = New System.IO.FileStream(StrW_FileName, System.IO.FileMode.Create)
                            ' The client file holds only the object two levels down,
                            ' Cls_SystemInfo.Cls_SystemCliantInfo. If Cls_SystemInfo is Nothing,
                            ' the resulting exception goes through the same retry loop as a file
                            ' error.
                            XmlW_Serial.Serialize(FsW_Stream, ClsVal_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo)
                            FsW_Stream.Close()
                        End Using
                    Catch ex As Exception
                        IntW_Retry += 1
                        If (IntW_Retry < IntPub_FileReadWriteRetryCount) Then
                            BlnW_Retry = True
                            System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                        End If
                    End Try
                    XmlW_Serial = Nothing
                Loop While (BlnW_Retry = True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' 概要:アクセスファイルパス取得
    ' 戻り値:取得できたパス
    '   NULL＝取得できなかった
    Public Function GetClientFileName(ByVal ClsVal_PgInfo As ClsSystemMain.NSDPgInfo) As String
        ' The result stays Nothing unless a client folder is set, and also when an exception is
        ' caught, so callers must check for Nothing or empty before using the path.
        Dim StrW_FileName As String = Nothing
        Try
            ' The result is the client data folder plus the module's fixed client file name, with
            ' one separator between them. For example, "Cli" becomes "Cli\" followed by
            ' StrMdl_ClientFileName.
            If (String.IsNullOrEmpty(ClsVal_PgInfo.Str_SystemClientDataFolder) = False) Then
                StrW_FileName = ClsVal_PgInfo.Str_SystemClientDataFolder
                If (StrW_FileName.EndsWith(System.IO.Path.DirectorySeparatorChar) = False) Then
                    StrW_FileName &= System.IO.Path.DirectorySeparatorChar
                End If
                StrW_FileName &= StrMdl_ClientFileName
                ' The function returns its value by assigning to the function name. Without this
                ' assignment the caller would get Nothing even when a folder is set.
                GetClientFileName = StrW_FileName
            End If
        Catch ex As Exception
        End Try
    End Function

    ' 概要:伝票スタイル情報読込
    Public Sub ReadDenpyouStyleInfo(ByRef ClsRef_DenpyouStyleInfo As ClsSystemMain.NSDDenpyouStyleInfo)
        Try
            ' The path comes from the shared ClsPub_PgInfo, not from a parameter, so ClsPub_PgInfo
            ' must be loaded before this call. If it is Nothing, the resulting exception is caught
            ' and nothing is read.
            Dim StrW_PrinterInfoPath As String = ClsPub_PgInfo.Str_SystemPrinterInfoFolder
            If (String.IsNullOrEmpty(StrW_PrinterInfoPath) = False) Then
                If (StrW_PrinterInfoPath.EndsWith(System.IO.Path.DirectorySeparatorChar) = False) Then
                    StrW_PrinterInfoPath &= System.IO.Path.DirectorySeparatorChar
                End If
                StrW_PrinterInfoPath &= StrMdl_PrinterInfoFileName

                ' The style object is passed ByRef and handed on to ReadXmlFile along with its
                ' type. When the printer info folder is empty, the caller's object is left exactly
                ' as it was.
                Using ClsW_File = New NSDFile.NSDXmlFile
                    Call ClsW_File.ReadXmlFile(StrW_PrinterInfoPath, GetType(ClsSystemMain.NSDDenpyouStyleInfo), ClsRef_DenpyouStyleInfo)
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' 概要:伝票スタイル情報書込
    Public Sub WriteDenpyouStyleInfo(ByVal ClsVal_DenpyouStyleInfo As ClsSystemMain.NSDDenpyouStyleInfo)
        Try
            ' As with the read, nothing is written when the printer info folder is not set.
            Dim StrW_PrinterInfoPath As String = ClsPub_PgInfo.Str_SystemPrinterInfoFolder
            If (String.IsNullOrEmpty(StrW_PrinterInfoPath) = True) Then
                Exit Sub
            End If
            If (StrW_PrinterInfoPath.EndsWith(System.IO.Path.DirectorySeparatorChar) = False) Then
                StrW_PrinterInfoPath &= System.IO.Path.DirectorySeparatorChar
            End If
            ' The path is built exactly as in ReadDenpyouStyleInfo, so a write followed by a read
            ' uses the same file.
            StrW_PrinterInfoPath &= StrMdl_PrinterInfoFileName

            Using ClsW_File = New NSDFile.NSDXmlFile
                Call ClsW_File.WriteXmlFile(StrW_PrinterInfoPath, GetType(ClsSystemMain.NSDDenpyouStyleInfo), ClsVal_DenpyouStyleInfo)
            End Using
        Catch ex As Exception
        End Try
    End Sub

#Region "設定ファイル登録確認関数"
    ' 概要:プログラム設定ファイル登録確認
    ' 戻り値:OK/NG(True/False)
    Public Function IsSetOkMainDataFolder(ByVal ClsVal_PgInfo As ClsSystemMain.NSDPgInfo,
                                          Optional ByVal BlnVal_KanriPg As Boolean = False,
                                          Optional ByRef IntRef_OkClient As NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE = NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) As Boolean
        ' False is the result on every early exit and on any exception outside the inner Try.
        IsSetOkMainDataFolder = False
        Try
            ' An empty data folder setting returns False without touching IntRef_OkClient, which
            ' then keeps the caller's value (STYLE_NoCheck by default).
            If (String.IsNullOrEmpty(ClsVal_PgInfo.Str_SystemDataFolder) = False) Then
                Using ClsW_NSDFile = New NSDFile
                    ' A folder that is set but not found by IsFolder also returns False before any
                    ' client check.
                    If (ClsW_NSDFile.IsFolder(ClsVal_PgInfo.Str_SystemDataFolder) = False) Then
                        Exit Function
                    End If
                End Using

                Try
                    With ClsPub_PG_AnyClient
                        Using ClsW_File As New NSDFile
                            ' The client check file is the data folder, with a separator ensured,
                            ' plus the name GetCCheckFileName also returns.
                            .ClientFile = ClsW_File.AddLastDirectorySeparatorChar(ClsVal_PgInfo.Str_SystemDataFolder) & StrMdl_ProgramName_KanriC
                        End Using
                        ' A priority value of 0 is raised to 1, so the client check always sees at
                        ' least one allowed client.
                        .UsedClientCount = ClsPub_PG_RUN_INFO.Int32_Priority02
                        If (.UsedClientCount = 0) Then
                            .UsedClientCount = 1
                        End If
                        ' When the client check fails, the result is STYLE_NotUseClient. An
                        ' ordinary caller gets False. A caller that sets BlnVal_KanriPg gets past
                        ' this and still receives True, so the management program can run even
                        ' when this check fails.
                        If (.IsOkClient() = False) Then
                            IntRef_OkClient = NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NotUseClient
                            If (BlnVal_KanriPg = False) Then
                                Exit Function
                            End If
                        Else
                            IntRef_OkClient = NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_OkClient
                        End If
                    End With
                Catch ex As Exception
                End Try

                IsSetOkMainDataFolder = True
            End If
        Catch ex As Exception
        End Try
    End Function

    ' 概要:C系チェックファイル名取得関数
    ' 戻り値:ファイル名、または、NULL
    Public Function GetCCheckFileName() As String
        ' Returns the same module-level name that IsSetOkMainDataFolder appends to the data
        ' folder.
        GetCCheckFileName = StrMdl_ProgramName_KanriC
    End Function
#End Region

    ' 概要:プログラム終了処理
    Public Sub Pg_End_Dispose()
        ' Every release is guarded by an IsNot Nothing check and followed by setting the field to
        ' Nothing, so a second call finds nothing left to do. All steps share one Try, so an
        ' exception from any Dispose skips every release after it, including ClsPub_DataFile at
        ' the end.
        Try
            Dim IntW_Row As Integer = 0
            '***複数クライアント確認用クラス廃棄
            If (ClsPub_PG_AnyClient IsNot Nothing) Then
                ' This is the object that IsSetOkMainDataFolder configures, so calling that check
                ' after shutdown would fail inside its own Try.
                ClsPub_PG_AnyClient.Dispose()
                ClsPub_PG_AnyClient = Nothing
            End If


            '***PBPS確認用クラスの廃棄
            If (ClsPub_NSDPBPS IsNot Nothing) Then
                ClsPub_NSDPBPS.Dispose()
                ClsPub_NSDPBPS = Nothing
            End If

            '***フォントの廃棄
            If (ClsPub_AllFont IsNot Nothing) Then
                ' ClsPub_AllFont is only dropped, not disposed, unlike ClsPub_CheckFont just
                ' below.
                ClsPub_AllFont = Nothing
            End If

            If (ClsPub_CheckFont IsNot Nothing) Then
                ClsPub_CheckFont.Dispose()
                ClsPub_CheckFont = Nothing
            End If

            '***プログラム用情報保存クラス廃棄
            If (ClsPub_PgInfo IsNot Nothing) Then
                ' After this point ReadDenpyouStyleInfo and WriteDenpyouStyleInfo can no longer
                ' build their path, because both read ClsPub_PgInfo.
                ClsPub_PgInfo = Nothing
            End If

            '***伝票設定ファイルリストの廃棄
            If (ClsPub_DenpyouSettingFileList IsNot Nothing) Then
                ClsPub_DenpyouSettingFileList = Nothing
            End If

            '***プログラム実行伝票情報配列の廃棄
            If (ClsPub_Denpyou_PRunInfo IsNot Nothing) Then
                ' Each slot is cleared before the array itself is dropped. IntW_Row is reused as
                ' the index by every loop in this method.
                For IntW_Row = 0 To ClsPub_Denpyou_PRunInfo.Length - 1
                    ClsPub_Denpyou_PRunInfo(IntW_Row) = Nothing
                Next
                ClsPub_Denpyou_PRunInfo = Nothing
            End If

            If (ClsPub_SystemTableWrite IsNot Nothing) Then
                With ClsPub_SystemTableWrite
                    .Dispose()
                End With
                ClsPub_SystemTableWrite = Nothing
            End If

            '***請求書用イメージクラスの廃棄
            If (ClsPub_PgImage IsNot Nothing) Then
                With ClsPub_PgImage
                    .Dispose()
                End With
                ClsPub_PgImage = Nothing
            End If

            '***伝票印刷クラスの廃棄
            If (ClsPub_DenpyouPrint IsNot Nothing) Then
                With ClsPub_DenpyouPrint
                    .Dispose()
                End With
                ClsPub_DenpyouPrint = Nothing
            End If

            '***伝票スタイル情報の廃棄
            If (ClsPub_DenpyouStyleInfo IsNot Nothing) Then
                With ClsPub_DenpyouStyleInfo
                    ' The style number and the folder slots are cleared inside the object before
                    ' the shared reference itself is set to Nothing.
                    If (.IntCls_DenpyouStyleNo IsNot Nothing) Then
                        .IntCls_DenpyouStyleNo = Nothing
                    End If

                    If (.StrCls_DenpyouPrinterInfoFolder IsNot Nothing) Then
                        For IntW_Row = 0 To .StrCls_DenpyouPrinterInfoFolder.Length - 1
                            .StrCls_DenpyouPrinterInfoFolder(IntW_Row) = Nothing
                        Next
                    End If

                End With
                ClsPub_DenpyouStyleInfo = Nothing
            End If

            '***テーブル廃棄
            If (ClsPub_Table IsNot Nothing) Then
                ' The shared table is disposed before it is dropped, in the same way as the print
                ' and image objects above.
                With ClsPub_Table
                    .Dispose()
                End With
                ClsPub_Table = Nothing
            End If

            '***書き込みテーブルの廃棄
            If (ClsPub_SystemTableWrite IsNot Nothing) Then
                With ClsPub_SystemTableWrite
                    .Dispose()
                End With
                ClsPub_SystemTableWrite = Nothing
            End If


            ' Each sales slip variant follows the same four steps: dispose its main object, drop
            ' the header data, clear each detail data row and drop that array, then do the same
            ' for the header and detail file data. The same steps repeat for the Hyakaten02, Kagu,
            ' Kashi, Gyousai, TypeC, TypeE, Sports and Turnaround variants below.
            If (ClsPub_UriageDenpyou_Hyakaten01 IsNot Nothing) Then
                ClsPub_UriageDenpyou_Hyakaten01.Dispose()
                ClsPub_UriageDenpyou_Hyakaten01 = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Hyakaten01_Data IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Hyakaten01_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Hyakaten01_FileData IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Hyakaten01_FileData = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData = Nothing
            End If

            ' Same release steps as the first variant. An empty detail array skips its loop,
            ' because the upper bound is -1.
            If (ClsPub_UriageDenpyou_Hyakaten02 IsNot Nothing) Then
                ClsPub_UriageDenpyou_Hyakaten02.Dispose()
                ClsPub_UriageDenpyou_Hyakaten02 = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Hyakaten02_Data IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Hyakaten02_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Hyakaten02_FileData IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Hyakaten02_FileData = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData = Nothing
            End If

            ' Same release steps for the Kagu variant's object and its data and file data arrays.
            If (ClsPub_UriageDenpyou_Kagu IsNot Nothing) Then
                ClsPub_UriageDenpyou_Kagu.Dispose()
                ClsPub_UriageDenpyou_Kagu = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Kagu_Data IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Kagu_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Kagu_Data IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Kagu_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Kagu_Data(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Kagu_Data(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Kagu_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Kagu_FileData IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Kagu_FileData = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Kagu_FileData IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Kagu_FileData.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Kagu_FileData(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Kagu_FileData(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Kagu_FileData = Nothing
            End If

            ' Same release steps for the Kashi variant.
            If (ClsPub_UriageDenpyou_Kashi IsNot Nothing) Then
                ClsPub_UriageDenpyou_Kashi.Dispose()
                ClsPub_UriageDenpyou_Kashi = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Kashi_Data IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Kashi_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Kashi_Data IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Kashi_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Kashi_Data(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Kashi_Data(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Kashi_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Kashi_FileData IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Kashi_FileData = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Kashi_FileData IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Kashi_FileData.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Kashi_FileData(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Kashi_FileData(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Kashi_FileData = Nothing
            End If

            ' Same release steps for the Gyousai variant.
            If (ClsPub_UriageDenpyou_Gyousai IsNot Nothing) Then
                ClsPub_UriageDenpyou_Gyousai.Dispose()
                ClsPub_UriageDenpyou_Gyousai = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Gyousai_Data IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Gyousai_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Gyousai_Data IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Gyousai_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Gyousai_Data(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Gyousai_Data(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Gyousai_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Gyousai_FileData IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Gyousai_FileData = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Gyousai_FileData IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Gyousai_FileData.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Gyousai_FileData(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Gyousai_FileData(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Gyousai_FileData = Nothing
            End If

            ' Same release steps for the TypeC variant.
            If (ClsPub_UriageDenpyou_TypeC IsNot Nothing) Then
                ClsPub_UriageDenpyou_TypeC.Dispose()
                ClsPub_UriageDenpyou_TypeC = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_TypeC_Data IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_TypeC_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_TypeC_Data IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_TypeC_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_TypeC_Data(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_TypeC_Data(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_TypeC_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_TypeC_FileData IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_TypeC_FileData = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_TypeC_FileData IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_TypeC_FileData.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_TypeC_FileData(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_TypeC_FileData(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_TypeC_FileData = Nothing
            End If

            ' Same release steps for the TypeE variant.
            If (ClsPub_UriageDenpyou_TypeE IsNot Nothing) Then
                ClsPub_UriageDenpyou_TypeE.Dispose()
                ClsPub_UriageDenpyou_TypeE = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_TypeE_Data IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_TypeE_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_TypeE_Data IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_TypeE_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_TypeE_Data(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_TypeE_Data(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_TypeE_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_TypeE_FileData IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_TypeE_FileData = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_TypeE_FileData IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_TypeE_FileData.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_TypeE_FileData(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_TypeE_FileData(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_TypeE_FileData = Nothing
            End If

            ' Same release steps for the Sports variant.
            If (ClsPub_UriageDenpyou_Sports IsNot Nothing) Then
                ClsPub_UriageDenpyou_Sports.Dispose()
                ClsPub_UriageDenpyou_Sports = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Sports_Data IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Sports_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Sports_Data IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Sports_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Sports_Data(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Sports_Data(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Sports_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Sports_FileData IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Sports_FileData = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Sports_FileData IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Sports_FileData.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Sports_FileData(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Sports_FileData(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Sports_FileData = Nothing
            End If

            ' Same release steps for the Turnaround variant, the last of the sales slip groups.
            If (ClsPub_UriageDenpyou_Turnaround IsNot Nothing) Then
                ClsPub_UriageDenpyou_Turnaround.Dispose()
                ClsPub_UriageDenpyou_Turnaround = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Turnaround_Data IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Turnaround_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Turnaround_Data IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Turnaround_Data.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Turnaround_Data(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Turnaround_Data(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Turnaround_Data = Nothing
            End If
            If (ClsPub_UriageDenpyou_Header_Turnaround_FileData IsNot Nothing) Then
                ClsPub_UriageDenpyou_Header_Turnaround_FileData = Nothing
            End If
            If (ClsPub_UriageDenpyou_Meisai_Turnaround_FileData IsNot Nothing) Then
                For IntW_Row = 0 To ClsPub_UriageDenpyou_Meisai_Turnaround_FileData.Length - 1
                    If (ClsPub_UriageDenpyou_Meisai_Turnaround_FileData(IntW_Row) IsNot Nothing) Then
                        ClsPub_UriageDenpyou_Meisai_Turnaround_FileData(IntW_Row) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Turnaround_FileData = Nothing
            End If


            '***ファイルの廃棄
            If (ClsPub_DataFile IsNot Nothing) Then
                ' The shared data file is released last, so every step above still runs while it
                ' is open.
                ClsPub_DataFile.Dispose()
                ClsPub_DataFile = Nothing
            End If

        Catch ex As Exception
        End Try
    End Sub

    ' 概要:管理台帳登録プログラムを起動する
    ' 戻り値:なし
    Public Sub RunKanriPg(Optional ByVal IntVal_SetDataFolderMsgNo As Integer = 0)
        ' Shows a message explaining that the data folder must be registered first. If the launch
        ' path is known, it asks before starting that program; otherwise it only informs the user.
        Try
            Dim StrW_Path As String = GetKanriPgPathName()
            Dim StrW_Msg As String = Nothing
            ' Message number 0 starts with the line saying the data folder is not set, and 1
            ' starts empty. Any other number leaves StrW_Msg as Nothing, which the VB &=
            ' concatenation below treats as an empty string.
            Select Case (IntVal_SetDataFolderMsgNo)
                Case (0)
                    'データ用フォルダーが設定されていません。
                    StrW_Msg = "データ用フォルダーが設定されていません。" & vbCrLf
                Case (1)
                    StrW_Msg = ""
            End Select
            ' A non-empty path gives a Yes/No prompt with a warning icon. A missing path gives an
            ' OK-only message with a stop icon and nothing is launched.
            If (String.IsNullOrEmpty(StrW_Path) = False) Then
                StrW_Msg &= "管理台帳登録で先にデータ用フォルダーを登録後に起動してください。" & vbCrLf
                StrW_Msg &= vbCrLf
                StrW_Msg &= "管理台帳登録を起動します。" & vbCrLf
                StrW_Msg &= "よろしいですか？"
                If (NSDMsgBox(StrW_Msg, MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing) = DialogResult.Yes) Then
                    ' The program is started without waiting for it, and this method returns right
                    ' away. A failed start is caught and ignored.
                    System.Diagnostics.Process.Start(StrW_Path)
                End If
            Else
                StrW_Msg &= "管理台帳登録で先にデータ用フォルダーを登録後に起動してください。"
                NSDMsgBox(StrW_Msg, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing)
            End If

        Catch ex As Exception
        End Try
    End Sub
End Module
