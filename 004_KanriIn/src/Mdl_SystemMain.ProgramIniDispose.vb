' Saves, loads and releases the module's shared program settings. WriteProgramIni serializes one
' NSDPgInfo into up to three XML files: the program info file, the system info file under
' Str_SystemDataFolder, and the client info file whose path GetClientFileName builds from
' Str_SystemClientDataFolder. Each of those writes is retried after a pause. ReadDenpyouStyleInfo
' and WriteDenpyouStyleInfo build their path from the global ClsPub_PgInfo, so they only reach a
' file before Pg_End_Dispose sets that global to Nothing. IsSetOkMainDataFolder checks the data
' folder and configures the shared ClsPub_PG_AnyClient, and each method except GetCCheckFileName
' swallows its exceptions, so failure shows only as unchanged state, a Nothing or a False.
Option Explicit On

Imports SyneLin


Imports System.Threading

Imports System.Xml.Serialization

Imports System.IO
Partial Module Mdl_SystemMain
    ''' <summary>
    ''' Writes up to three XML files in a fixed order: program info, then system info, then client
    ''' info. Each write has its own retry loop, and a write that still fails after its last retry
    ''' is dropped silently before the next one starts. The caller gets no signal of success or
    ''' failure.
    ''' </summary>
    Public Sub WriteProgramIni(ClsVal_PgInfo As ClsSystemMain.NSDPgInfo, _
                               Optional StrVal_PgInfoFileName As String = Nothing, _
                               Optional StrVal_SystemInfoFileName As String = Nothing, _
                               Optional BlnVal_ClientOnly As Boolean = False)
        Try
            Dim StrInfoFileName As String
            Dim IntChar As Integer

            ' A Nothing or empty argument falls back to the module-wide StrPub_ProgramIniFileName,
            ' so callers can omit the first path.
            StrInfoFileName = StrVal_PgInfoFileName
            If String.IsNullOrEmpty(StrInfoFileName) = True Then
                StrInfoFileName = StrPub_ProgramIniFileName
            End If
            'フォルダー名作成
            Dim StrDirectoryName As String
            StrDirectoryName = StrInfoFileName
            ' The folder is everything before the last separator. For example, "C:\App\Pg.xml"
            ' gives "C:\App", while a bare "Pg.xml" has no separator and gives an empty string.
            IntChar = StrDirectoryName.LastIndexOf(Path.DirectorySeparatorChar)
            If IntChar <> -1 Then
                StrDirectoryName = StrDirectoryName.Substring(0, IntChar)
            Else
                StrDirectoryName = String.Empty
            End If
            'フォルダー作成
            If String.IsNullOrEmpty(StrDirectoryName) = False AndAlso Directory.Exists(StrDirectoryName) = False Then
                Directory.CreateDirectory(StrDirectoryName)
            End If

            Dim serializer As XmlSerializer = Nothing
            ' BlnVal_ClientOnly = True skips only the program info file. The system info file
            ' below is still written whenever both its folder and its file name are given.
            If BlnVal_ClientOnly = False Then
                '書き込み
                Dim BlnRetry As Boolean = False
                Dim IntRetryCount As Integer = 0
                ' The loop repeats only while BlnRetry is set, and only the Catch sets it, so a
                ' successful write ends the loop after one pass.
                Do '【１】ＸＭＬファイル書き込み
                    BlnRetry = False
                    'シリアライズする列挙体を指定して XmlSerializer オブジェクトを作成する
                    'シリアライズするオブジェクトの型を指定する
                    serializer = New XmlSerializer(GetType(ClsSystemMain.NSDPgInfo))
                    '書き込むファイルを開く
                    Try
                        '閉じるために using ステートメントを使用する
                        Using fs As New FileStream(StrInfoFileName, FileMode.Create)
                            'シリアル化し、XML ファイルに保存する
                            serializer.Serialize(fs, ClsVal_PgInfo)
                            '閉じる
                            fs.Close()
                        End Using
                    Catch ex As Exception
                        ' The counter limits the total number of attempts. With
                        ' IntPub_FileReadWriteRetryCount = 3, failures 1 and 2 give counts 1 and
                        ' 2, both below 3, so the write is retried. Failure 3 gives a count of 3,
                        ' which ends the loop after three attempts. A setting of 0 or 1 allows a
                        ' single attempt.
                        IntRetryCount += 1
                        If IntRetryCount < IntPub_FileReadWriteRetryCount Then
                            BlnRetry = True
                            ' The pause gives another process holding the file time to release it
                            ' before the next FileMode.Create attempt, which recreates the file
                            ' from empty.
                            Thread.Sleep(IntPub_FileReadWriteRetryTime)
                        End If
                    Finally
                    End Try
                    ' A new XmlSerializer is built on every attempt, so no serializer state
                    ' carries over from a failed pass.
                    serializer = Nothing
                Loop While BlnRetry
            End If
            ' The system info file is written only when the data folder is set and the caller
            ' passed a system info file name. If either is Nothing or empty, this block is skipped
            ' entirely.
            If String.IsNullOrEmpty(ClsVal_PgInfo.Str_SystemDataFolder) = False AndAlso _
                    String.IsNullOrEmpty(StrVal_SystemInfoFileName) = False Then
                StrInfoFileName = ClsVal_PgInfo.Str_SystemDataFolder
                ' A separator is added only when it is missing. For example, "D:\Data" with
                ' "Sys.xml" becomes "D:\Data\Sys.xml", and "D:\Data\" is not doubled.
                If StrInfoFileName.EndsWith(Path.DirectorySeparatorChar) = False Then
                    StrInfoFileName = StrInfoFileName & Path.DirectorySeparatorChar
                End If
                StrInfoFileName = StrInfoFileName & StrVal_SystemInfoFileName
                'システムデータのみデータ更新時のみ書き込み
                Dim BlnRetry As Boolean = False
                Dim IntRetryCount As Integer = 0
                Do '【１】ＸＭＬファイル書き込み
                    BlnRetry = False
                    'シリアライズする列挙体を指定して XmlSerializer オブジェクトを作成する
                    'シリアライズするオブジェクトの型を指定する
                    serializer = New XmlSerializer(GetType(ClsSystemMain.NSDPgSystemInfo))
                    '書き込むファイルを開く
                    Try
                        '閉じるために using ステートメントを使用する
                        Using fs As New FileStream(StrInfoFileName, FileMode.Create)
                            'シリアル化し、XML ファイルに保存する
                            serializer.Serialize(fs, ClsVal_PgInfo.Cls_SystemInfo)
                            '閉じる
                            fs.Close()
                        End Using
                    Catch ex As Exception
                        ' The retry rule matches the first loop and shares the
                        ' IntPub_FileReadWriteRetryCount and IntPub_FileReadWriteRetryTime
                        ' settings, but the counter is a fresh local, so failures of the first
                        ' file do not use up attempts here.
                        IntRetryCount += 1
                        If IntRetryCount < IntPub_FileReadWriteRetryCount Then
                            BlnRetry = True
                            Thread.Sleep(IntPub_FileReadWriteRetryTime)
                        End If
                    Finally
                    End Try
                    ' Only Cls_SystemInfo is serialized here, typed as NSDPgSystemInfo, not the
                    ' whole NSDPgInfo object.
                    serializer = Nothing
                Loop While BlnRetry
            End If
            'クライアント設定ファイル書き込み
            StrInfoFileName = CloneStringValue(GetClientFileName(ClsVal_PgInfo))
            ' GetClientFileName returns Nothing when Str_SystemClientDataFolder is unset, so no
            ' client file is written in that case. BlnVal_ClientOnly does not affect this step.
            If String.IsNullOrEmpty(StrInfoFileName) = False Then
                Dim BlnRetry As Boolean = False
                Dim IntRetryCount As Integer = 0
                Do '【１】ＸＭＬファイル書き込み
                    BlnRetry = False
                    'シリアライズする列挙体を指定して XmlSerializer オブジェクトを作成する
                    'シリアライズするオブジェクトの型を指定する
                    serializer = New XmlSerializer(GetType(ClsSystemMain.NSDPgSystemCliantInfo))
                    '書き込むファイルを開く
                    Try
                        '閉じるために using ステートメントを使用する
                        Using fs As New FileStream(StrInfoFileName, FileMode.Create)
                            'シリアル化し、XML ファイルに保存する
                            serializer.Serialize(fs, ClsVal_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo)
                            '閉じる
                            fs.Close()
                        End Using
                    Catch ex As Exception
                        ' The same count-and-sleep retry is used for the nested
                        ' Cls_SystemCliantInfo object. A Nothing Cls_SystemInfo raises inside the
                        ' outer Try, which swallows it and ends the method.
                        IntRetryCount += 1
                        If IntRetryCount < IntPub_FileReadWriteRetryCount Then
                            BlnRetry = True
                            Thread.Sleep(IntPub_FileReadWriteRetryTime)
                        End If
                    Finally
                    End Try
                    serializer = Nothing
                Loop While BlnRetry
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the client info path by joining Str_SystemClientDataFolder and StrMdl_ClientFileName.
    ''' WriteProgramIni calls it to decide whether a client file is written at all.
    ''' </summary>
    Public Function GetClientFileName(ClsVal_PgInfo As ClsSystemMain.NSDPgInfo) As String
        Dim StrReturn As String = Nothing
        Try
            ' With an unset client folder the result stays Nothing. A Nothing ClsVal_PgInfo raises
            ' inside the Try, which also leaves the result Nothing.
            If String.IsNullOrEmpty(ClsVal_PgInfo.Str_SystemClientDataFolder) = False Then
                Dim StrInfoFileName As String = ClsVal_PgInfo.Str_SystemClientDataFolder
                If StrInfoFileName.EndsWith(Path.DirectorySeparatorChar) = False Then
                    StrInfoFileName = StrInfoFileName & Path.DirectorySeparatorChar
                End If
                ' For example, the folder "E:\Cl" becomes "E:\Cl\" followed by
                ' StrMdl_ClientFileName. A folder that already ends with a separator gets no
                ' second one.
                StrInfoFileName = StrInfoFileName & StrMdl_ClientFileName
                StrReturn = StrInfoFileName
            End If
        Catch ex As Exception
        End Try
        ' The result is assigned once, after the Try, so both the unset case and the exception
        ' case return the same Nothing.
        GetClientFileName = StrReturn
    End Function

    ''' <summary>
    ''' Loads the style info into the caller's variable through NSDFile.NSDXmlFile.ReadXmlFile,
    ''' which receives the ByRef argument.
    ''' </summary>
    Public Sub ReadDenpyouStyleInfo(ByRef ClsRef_DenpyouStyleInfo As ClsSystemMain.NSDDenpyouStyleInfo)
        Try
            ' The folder comes from the global ClsPub_PgInfo, not from a parameter. If
            ' Pg_End_Dispose has already set that global to Nothing, the member access raises and
            ' the Catch ends the read with no effect.
            Dim StrDenpyouStyleIniFileName As String = ClsPub_PgInfo.Str_SystemPrinterInfoFolder
            ' When the printer info folder is unset, ReadXmlFile is never called and
            ' ClsRef_DenpyouStyleInfo keeps whatever the caller passed in.
            If String.IsNullOrEmpty(StrDenpyouStyleIniFileName) = False Then
                If StrDenpyouStyleIniFileName.EndsWith(Path.DirectorySeparatorChar) = False Then
                    StrDenpyouStyleIniFileName = StrDenpyouStyleIniFileName & Path.DirectorySeparatorChar
                End If
                StrDenpyouStyleIniFileName = StrDenpyouStyleIniFileName & StrMdl_PrinterInfoFileName

                ' The Using block disposes the NSDXmlFile helper even when the read throws. That
                ' exception is then absorbed by the outer Catch, so the caller cannot tell a
                ' failed read from a skipped one.
                Using ClsXmlFile As New NSDFile.NSDXmlFile
                    ClsXmlFile.ReadXmlFile(StrDenpyouStyleIniFileName, GetType(ClsSystemMain.NSDDenpyouStyleInfo), ClsRef_DenpyouStyleInfo)
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' As with the read, nothing is written when the printer info folder is not set.
    ''' </summary>
    Public Sub WriteDenpyouStyleInfo(ClsVal_DenpyouStyleInfo As ClsSystemMain.NSDDenpyouStyleInfo)
        ' The same global folder is used as in ReadDenpyouStyleInfo, so this write depends on
        ' ClsPub_PgInfo still being set. Exceptions are swallowed and the caller gets no result.
        Try
            Dim StrDenpyouStyleIniFileName As String = ClsPub_PgInfo.Str_SystemPrinterInfoFolder
            If String.IsNullOrEmpty(StrDenpyouStyleIniFileName) = True Then
                Exit Sub
            End If
            If StrDenpyouStyleIniFileName.EndsWith(Path.DirectorySeparatorChar) = False Then
                StrDenpyouStyleIniFileName = StrDenpyouStyleIniFileName & Path.DirectorySeparatorChar
            End If
            ' The path is built the same way as in ReadDenpyouStyleInfo (folder, a separator if
            ' missing, then StrMdl_PrinterInfoFileName), so a file written here is the one the
            ' read method loads. The folder is not created here.
            StrDenpyouStyleIniFileName = StrDenpyouStyleIniFileName & StrMdl_PrinterInfoFileName

            Using ClsXmlFile As New NSDFile.NSDXmlFile
                ClsXmlFile.WriteXmlFile(StrDenpyouStyleIniFileName, GetType(ClsSystemMain.NSDDenpyouStyleInfo), ClsVal_DenpyouStyleInfo)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when Str_SystemDataFolder is set and IsFolder confirms it. It also points
    ''' ClsPub_PG_AnyClient at the client program in that folder and reports the outcome of the
    ''' client check through IntRef_OkClient. That argument keeps its incoming value, by default
    ''' STYLE_NoCheck, when the function returns before the check.
    ''' </summary>
    Public Function IsSetOkMainDataFolder(ClsVal_PgInfo As ClsSystemMain.NSDPgInfo, _
                                          Optional BlnVal_KanriPg As Boolean = False, _
                                          Optional ByRef IntRef_OkClient As NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE = NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck) As Boolean
        Dim BlnReturn As Boolean = False
        Try
            ' Both early exits happen before BlnReturn is set, so an unset or missing data folder
            ' returns False and leaves ClsPub_PG_AnyClient unchanged.
            If String.IsNullOrEmpty(ClsVal_PgInfo.Str_SystemDataFolder) = True Then
                Exit Function '価格マスタ入力フォルダー保存先未設定
            Else
                Using ClsFile As New NSDFile
                    If ClsFile.IsFolder(ClsVal_PgInfo.Str_SystemDataFolder) = False Then
                        Exit Function '価格マスタ入力フォルダー保存先フォルダー不存在
                    End If
                End Using
            End If
            ' This inner Try absorbs any exception from configuring or checking
            ' ClsPub_PG_AnyClient. Execution then continues to BlnReturn = True, so such a failure
            ' still reports the folder as usable, and IntRef_OkClient may be left unset by this
            ' block.
            Try
                With ClsPub_PG_AnyClient
                    '共有クライアントプログラムファイル名設定
                    Using ClsFile As New NSDFile
                        ' ClientFile is the data folder with one trailing separator, followed by
                        ' StrMdl_ProgramName_KanriC, the same bare name that GetCCheckFileName
                        ' returns.
                        .ClientFile = ClsFile.AddLastDirectorySeparatorChar(ClsVal_PgInfo.Str_SystemDataFolder) & StrMdl_ProgramName_KanriC
                    End Using
                    '最大使用クライアントプログラム数設定
                    .UsedClientCount = ClsPub_PG_RUN_INFO.Int32_Priority02
                    ' UsedClientCount comes from ClsPub_PG_RUN_INFO.Int32_Priority02, and a zero
                    ' there is raised to 1. For example, 0 gives 1 and 5 stays 5, so the client
                    ' check never runs with a limit of zero.
                    If .UsedClientCount = 0 Then
                        .UsedClientCount = 1
                    End If

                    ' A failed IsOkClient always sets STYLE_NotUseClient first. What happens next
                    ' depends on BlnVal_KanriPg.
                    If .IsOkClient() = False Then
                        IntRef_OkClient = NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NotUseClient
                        ' With BlnVal_KanriPg = True the empty branch falls through to a True
                        ' result even though the client check failed. Callers must read
                        ' IntRef_OkClient to see the difference.
                        If BlnVal_KanriPg = True Then
                        Else
                            ' With BlnVal_KanriPg = False a failed client check returns False, the
                            ' same result as a missing data folder.
                            Exit Function
                        End If
                    Else
                        ' STYLE_OkClient is reported only when IsOkClient passes.
                        IntRef_OkClient = NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_OkClient
                    End If
                End With
            Catch ex As Exception
                'ネットワークパスワード不存在
            End Try

            ' This line is reached when the folder checks pass and either the client check passed,
            ' BlnVal_KanriPg allowed a failed check, or the inner Catch absorbed an exception.
            BlnReturn = True
        Catch ex As Exception
        End Try
        Return BlnReturn
    End Function

    ''' <summary>
    ''' Returns only the bare program name, with no folder, unlike the full path that
    ''' IsSetOkMainDataFolder assigns to ClientFile.
    ''' </summary>
    Public Function GetCCheckFileName() As String
        GetCCheckFileName = StrMdl_ProgramName_KanriC
    End Function

    ''' <summary>
    ''' Releases the module-level objects at program end. Each field is checked for Nothing,
    ''' disposed where it has a Dispose call, and then set to Nothing, so a second call finds
    ''' everything cleared and does nothing. All steps share one Try, so an exception from any
    ''' Dispose skips every later step and leaves those fields set.
    ''' </summary>
    Public Sub Pg_End_Dispose()
        Dim IntArrayCount As Integer
        Try
            IntArrayCount = 0

            'プログラム終了処理
            If Not ClsPub_PG_AnyClient Is Nothing Then
                ' ClsPub_PG_AnyClient, configured by IsSetOkMainDataFolder, is released first. A
                ' later IsSetOkMainDataFolder call would then fail inside its inner Catch and
                ' still return True.
                ClsPub_PG_AnyClient.Dispose()
                ClsPub_PG_AnyClient = Nothing
            End If
            If Not ClsPub_NSDPBPS Is Nothing Then
                ClsPub_NSDPBPS.Dispose()
                ClsPub_NSDPBPS = Nothing
            End If
            ' ClsPub_AllFont is only set to Nothing and not disposed, unlike ClsPub_CheckFont
            ' below.
            If Not ClsPub_AllFont Is Nothing Then
                ClsPub_AllFont = Nothing
            End If
            If Not ClsPub_CheckFont Is Nothing Then
                ClsPub_CheckFont.Dispose()
                ClsPub_CheckFont = Nothing
            End If
            ' After this, ReadDenpyouStyleInfo and WriteDenpyouStyleInfo can no longer build their
            ' path and do nothing.
            If Not ClsPub_PgInfo Is Nothing Then
                ClsPub_PgInfo = Nothing
            End If
            If Not ClsPub_DenpyouSettingFileList Is Nothing Then
                ClsPub_DenpyouSettingFileList = Nothing
            End If
            ' Each element is cleared before the array reference itself, and the array loops run 0
            ' to Length - 1, so an empty array simply skips its loop.
            If Not ClsPub_Denpyou_PRunInfo Is Nothing Then
                For IntArrayCount = 0 To ClsPub_Denpyou_PRunInfo.Length - 1
                    ClsPub_Denpyou_PRunInfo(IntArrayCount) = Nothing
                Next
                ClsPub_Denpyou_PRunInfo = Nothing
            End If
            ' ClsPub_SystemTableWrite is checked again after ClsPub_Table. Because this block sets
            ' it to Nothing, the later check finds Nothing when this block has run.
            If Not ClsPub_SystemTableWrite Is Nothing Then
                ClsPub_SystemTableWrite.Dispose()
                ClsPub_SystemTableWrite = Nothing
            End If
            If Not ClsPub_PgImage Is Nothing Then
                ClsPub_PgImage.Dispose()
                ClsPub_PgImage = Nothing
            End If
            If Not ClsPub_DenpyouPrint Is Nothing Then
                ClsPub_DenpyouPrint.Dispose()
                ClsPub_DenpyouPrint = Nothing
            End If
            ' Before ClsPub_DenpyouStyleInfo is dropped, its style number member is cleared and
            ' each entry of its printer folder array is set to Nothing.
            If Not ClsPub_DenpyouStyleInfo Is Nothing Then
                If Not ClsPub_DenpyouStyleInfo.IntCls_DenpyouStyleNo Is Nothing Then
                    ClsPub_DenpyouStyleInfo.IntCls_DenpyouStyleNo = Nothing
                End If
                If Not ClsPub_DenpyouStyleInfo.StrCls_DenpyouPrinterInfoFolder Is Nothing Then
                    For IntArrayCount = 0 To ClsPub_DenpyouStyleInfo.StrCls_DenpyouPrinterInfoFolder.Length - 1
                        ClsPub_DenpyouStyleInfo.StrCls_DenpyouPrinterInfoFolder(IntArrayCount) = Nothing
                    Next
                End If
                ClsPub_DenpyouStyleInfo = Nothing
            End If
            If Not ClsPub_Table Is Nothing Then
                ClsPub_Table.Dispose()
                ClsPub_Table = Nothing
            End If
            If Not ClsPub_SystemTableWrite Is Nothing Then
                ClsPub_SystemTableWrite.Dispose()
                ClsPub_SystemTableWrite = Nothing
            End If
            ' Each handler below follows the same order: dispose the handler, drop its Header
            ' Data, clear and drop its Meisai Data array, drop its Header FileData, then clear and
            ' drop its Meisai FileData array. Only the handler itself is disposed.
            If Not ClsPub_UriageDenpyou_Hyakaten01 Is Nothing Then
                ClsPub_UriageDenpyou_Hyakaten01.Dispose()
                ClsPub_UriageDenpyou_Hyakaten01 = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Hyakaten01_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Hyakaten01_Data = Nothing
            End If
            ' Array elements are checked for Nothing before clearing, so arrays with gaps are
            ' handled the same as full ones.
            If Not ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Hyakaten01_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Hyakaten01_FileData Is Nothing Then
                ClsPub_UriageDenpyou_Header_Hyakaten01_FileData = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Hyakaten01_FileData = Nothing
            End If

            ' The Hyakaten02 group repeats the same dispose-then-clear sequence on its own fields.
            If Not ClsPub_UriageDenpyou_Hyakaten02 Is Nothing Then
                ClsPub_UriageDenpyou_Hyakaten02.Dispose()
                ClsPub_UriageDenpyou_Hyakaten02 = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Hyakaten02_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Hyakaten02_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Hyakaten02_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Hyakaten02_FileData Is Nothing Then
                ClsPub_UriageDenpyou_Header_Hyakaten02_FileData = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Hyakaten02_FileData = Nothing
            End If

            ' The Kagu group follows the same sequence, so a new group added here should keep that
            ' order.
            If Not ClsPub_UriageDenpyou_Kagu Is Nothing Then
                ClsPub_UriageDenpyou_Kagu.Dispose()
                ClsPub_UriageDenpyou_Kagu = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Kagu_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Kagu_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Kagu_Data Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Kagu_Data.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Kagu_Data(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Kagu_Data(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Kagu_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Kagu_FileData Is Nothing Then
                ClsPub_UriageDenpyou_Header_Kagu_FileData = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Kagu_FileData Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Kagu_FileData.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Kagu_FileData(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Kagu_FileData(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Kagu_FileData = Nothing
            End If

            ' The Kashi group follows the same sequence.
            If Not ClsPub_UriageDenpyou_Kashi Is Nothing Then
                ClsPub_UriageDenpyou_Kashi.Dispose()
                ClsPub_UriageDenpyou_Kashi = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Kashi_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Kashi_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Kashi_Data Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Kashi_Data.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Kashi_Data(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Kashi_Data(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Kashi_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Kashi_FileData Is Nothing Then
                ClsPub_UriageDenpyou_Header_Kashi_FileData = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Kashi_FileData Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Kashi_FileData.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Kashi_FileData(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Kashi_FileData(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Kashi_FileData = Nothing
            End If

            ' The Gyousai group follows the same sequence.
            If Not ClsPub_UriageDenpyou_Gyousai Is Nothing Then
                ClsPub_UriageDenpyou_Gyousai.Dispose()
                ClsPub_UriageDenpyou_Gyousai = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Gyousai_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Gyousai_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Gyousai_Data Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Gyousai_Data.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Gyousai_Data(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Gyousai_Data(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Gyousai_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Gyousai_FileData Is Nothing Then
                ClsPub_UriageDenpyou_Header_Gyousai_FileData = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Gyousai_FileData Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Gyousai_FileData.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Gyousai_FileData(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Gyousai_FileData(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Gyousai_FileData = Nothing
            End If

            ' The TypeC group follows the same sequence.
            If Not ClsPub_UriageDenpyou_TypeC Is Nothing Then
                ClsPub_UriageDenpyou_TypeC.Dispose()
                ClsPub_UriageDenpyou_TypeC = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_TypeC_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_TypeC_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_TypeC_Data Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_TypeC_Data.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_TypeC_Data(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_TypeC_Data(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_TypeC_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_TypeC_FileData Is Nothing Then
                ClsPub_UriageDenpyou_Header_TypeC_FileData = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_TypeC_FileData Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_TypeC_FileData.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_TypeC_FileData(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_TypeC_FileData(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_TypeC_FileData = Nothing
            End If

            ' The TypeE group follows the same sequence.
            If Not ClsPub_UriageDenpyou_TypeE Is Nothing Then
                ClsPub_UriageDenpyou_TypeE.Dispose()
                ClsPub_UriageDenpyou_TypeE = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_TypeE_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_TypeE_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_TypeE_Data Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_TypeE_Data.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_TypeE_Data(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_TypeE_Data(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_TypeE_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_TypeE_FileData Is Nothing Then
                ClsPub_UriageDenpyou_Header_TypeE_FileData = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_TypeE_FileData Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_TypeE_FileData.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_TypeE_FileData(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_TypeE_FileData(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_TypeE_FileData = Nothing
            End If

            ' The Sports group follows the same sequence.
            If Not ClsPub_UriageDenpyou_Sports Is Nothing Then
                ClsPub_UriageDenpyou_Sports.Dispose()
                ClsPub_UriageDenpyou_Sports = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Sports_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Sports_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Sports_Data Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Sports_Data.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Sports_Data(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Sports_Data(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Sports_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Sports_FileData Is Nothing Then
                ClsPub_UriageDenpyou_Header_Sports_FileData = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Sports_FileData Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Sports_FileData.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Sports_FileData(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Sports_FileData(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Sports_FileData = Nothing
            End If

            ' The Turnaround group is the last handler group released before ClsPub_DataFile.
            If Not ClsPub_UriageDenpyou_Turnaround Is Nothing Then
                ClsPub_UriageDenpyou_Turnaround.Dispose()
                ClsPub_UriageDenpyou_Turnaround = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Turnaround_Data Is Nothing Then
                ClsPub_UriageDenpyou_Header_Turnaround_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Turnaround_Data Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Turnaround_Data.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Turnaround_Data(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Turnaround_Data(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Turnaround_Data = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Header_Turnaround_FileData Is Nothing Then
                ClsPub_UriageDenpyou_Header_Turnaround_FileData = Nothing
            End If
            If Not ClsPub_UriageDenpyou_Meisai_Turnaround_FileData Is Nothing Then
                For IntArrayCount = 0 To ClsPub_UriageDenpyou_Meisai_Turnaround_FileData.Length - 1
                    If Not ClsPub_UriageDenpyou_Meisai_Turnaround_FileData(IntArrayCount) Is Nothing Then
                        ClsPub_UriageDenpyou_Meisai_Turnaround_FileData(IntArrayCount) = Nothing
                    End If
                Next
                ClsPub_UriageDenpyou_Meisai_Turnaround_FileData = Nothing
            End If

            ' ClsPub_DataFile is disposed last, after every handler group, and only if no earlier
            ' step threw.
            If Not ClsPub_DataFile Is Nothing Then
                ClsPub_DataFile.Dispose()
                ClsPub_DataFile = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

End Module
