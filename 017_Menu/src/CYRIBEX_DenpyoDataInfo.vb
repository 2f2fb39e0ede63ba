' Saves and restores, as XML files, the state objects a slip PDF tool works with, and also
' resolves a picture file list and a settings folder. Each read method builds a path from a folder
' plus a fixed file name, or takes the path whole. If the file exists it deserializes into the
' caller's ByRef variable, or deletes the file when the restart flag is set. Every read and write
' runs in a loop that sleeps and retries on any exception, up to the shared retry count. Most
' methods swallow the last failure; only WriteInfo_DenpyouReadData passes it on to the caller.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization


Partial Public Class NSD_DenpyoDataInfo
    '伝票PDF作成ソフトウェアで使用する情報を記録する為のクラス

    Private CstClsStr_ReadDataInfoFileName As String = "D_ReadDataInfo"          'シリアライズデータを保存するファイル名
    ''' <summary>
    ''' Each file-name field is used by one read/write pair, so a write and a later read with the
    ''' same folder meet at the same file.
    ''' </summary>
    Private CstClsStr_ReadDataFileInfo_FileName As String = "D_ReadDataInfoFile" 'シリアライズデータを保存するファイル名
    Private CstClsStr_DenpyouReadInfo_SettingFileName As String = "D_ReadDataSettingInfo" 'シリアライズデータを保存するファイル名


    Public Const CstStrPub_DummyName As String = "ダミー"
    Public Const CstStrPub_DataCheck As String = "データ確認"


    ''' <summary>
    ''' PDF作成用のデータをXMLファイルから復元する
    ''' </summary>
    Public Sub ReadInfo_DenpyouReadData(ByVal StrVal_PathName As String, ByRef ClsRef_DReadDataInfo As CYRIBEX_Denpyo_ReadData_Info, ByVal BlnVal_RestStarting As Boolean, Optional ByVal BlnVal_SetPathFullPath As Boolean = False)
        ' On any failure, including a bad path, the outer Catch is empty, so the method returns
        ' normally. The caller must tell success from failure by the state of its ByRef variable.
        Try
            'パス＋CstClsStr_ReadDataInfoFileNameからシリアライズ情報を復元する

            Dim strFPath As String = StrVal_PathName

            ' When the flag is False, StrVal_PathName is a folder and the fixed name is appended.
            ' For example, "C:\work" becomes "C:\work\D_ReadDataInfo". When it is True, the caller
            ' has already supplied the file path.
            If BlnVal_SetPathFullPath = False Then
                strFPath += System.IO.Path.DirectorySeparatorChar + CstClsStr_ReadDataInfoFileName
            End If
            If System.IO.File.Exists(strFPath) = True Then
                ' A True restart flag means the stored state is discarded, not loaded. The file is
                ' deleted and the ByRef variable is left untouched.
                If BlnVal_RestStarting = False Then
                    Dim blnRetry As Boolean = False
                    Dim intRetryCount As Integer = 0
                    '2020/04/20 状態記録で突っ込んできた分
                    Do
                        blnRetry = False
                        Dim XmlDox As XmlDocument = Nothing
                        ' A fresh serializer is built on every pass, so each retry starts from a
                        ' clean object.
                        Dim serializer As XmlSerializer = New XmlSerializer(GetType(CYRIBEX_Denpyo_ReadData_Info))
                        Try
                            XmlDox = New XmlDocument()
                            ' XmlDocument drops insignificant whitespace unless this is True.
                            ' Keeping it means string values made of spaces or line breaks come
                            ' back as they were written.
                            XmlDox.PreserveWhitespace = True '2022/02/17 v7 この修正で動作確認済み
                            ' The file is loaded into a DOM first and then deserialized through an
                            ' XmlNodeReader on its root element, not streamed straight from disk.
                            XmlDox.Load(strFPath)

                            '保存したものを復元
                            Using StrmXmlReader As New System.Xml.XmlNodeReader(XmlDox.DocumentElement)
                                ' Right after this, Cls_Encode is rebuilt from the stored code
                                ' page, because the write method copies Cls_Encode.CodePage into
                                ' Int_CsvTextEncodePageNo before serializing. If GetEncoding
                                ' throws, the ByRef variable already holds the new object, yet the
                                ' pass still counts as failed and is retried.
                                ClsRef_DReadDataInfo = CType(serializer.Deserialize(StrmXmlReader), CYRIBEX_Denpyo_ReadData_Info)
                            End Using
                            '符号化オブジェクトの念のため復元
                            ClsRef_DReadDataInfo.Cls_Encode = System.Text.Encoding.GetEncoding(ClsRef_DReadDataInfo.Int_CsvTextEncodePageNo)
                        Catch ex As Exception
                            ' The count rises before the check, so the loop makes at most
                            ' IntPub_FileReadWriteRetryCount attempts in total. With a count of 3,
                            ' failures 1 and 2 sleep and retry, and failure 3 ends the loop.
                            intRetryCount += 1
                            If intRetryCount < IntPub_FileReadWriteRetryCount Then
                                'リトライカウントがリトライ回数に達していない
                                'リトライする
                                blnRetry = True
                                System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                            Else
                                'リトライしない
                            End If
                        Finally
                            If XmlDox Is Nothing Then
                                XmlDox = Nothing
                            End If
                        End Try
                        serializer = Nothing
                    Loop While blnRetry
                Else
                    ' The stored file is removed through CYRIBEXFile inside a Using block, so the
                    ' helper is disposed after the delete.
                    Using objCYRIBEXFile As New CYRIBEXFile
                        objCYRIBEXFile.DeleteFile(strFPath)
                    End Using
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' PDF作成用のデータをXMLファイルに保存する
    ''' </summary>
    Public Sub WriteInfo_DenpyouReadData(ByVal StrVal_PathName As String, ByRef ClsRef_DReadDataInfo As CYRIBEX_Denpyo_ReadData_Info, Optional ByVal BlnVal_SetPathFullPath As Boolean = False)
        ' The path is built exactly as in ReadInfo_DenpyouReadData, so the same folder argument
        ' writes the file that method reads.
        Try
            'パス＋CstClsStr_ReadDataInfoFileNameにシリアライズ情報を上書きする。

            Dim strFPath As String = StrVal_PathName
            If BlnVal_SetPathFullPath = False Then
                strFPath += System.IO.Path.DirectorySeparatorChar + CstClsStr_ReadDataInfoFileName
            End If
            Dim blnRetry As Boolean = False
            Dim intRetryCount As Integer = 0
            '2020/04/20 状態記録で突っ込んできた分
            Do
                blnRetry = False
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(CYRIBEX_Denpyo_ReadData_Info))
                Try
                    ' FileMode.Create truncates an existing file. A serialize that fails halfway
                    ' can leave a partial file, which the next attempt overwrites.
                    Using fs As New System.IO.FileStream(strFPath, System.IO.FileMode.Create)
                        '2017/12/18 シリアライズ前に復元用プロパティを更新する（ソースコード中に復元できる要素を設定されている場合の対策で追加してみる）
                        ClsRef_DReadDataInfo.Int_CsvTextEncodePageNo = ClsRef_DReadDataInfo.Cls_Encode.CodePage
                        ' Just before this, the code page number is refreshed from Cls_Encode,
                        ' because only the number is written to the XML. If Cls_Encode is Nothing,
                        ' the resulting exception is retried like any I/O error.
                        serializer.Serialize(fs, ClsRef_DReadDataInfo)
                        fs.Close()
                    End Using
                Catch ex As Exception
                    intRetryCount += 1
                    ' Unlike the other write methods, the last failure is rethrown here. The outer
                    ' Catch rethrows it again, so callers see the exception.
                    If intRetryCount < IntPub_FileReadWriteRetryCount Then
                        'リトライカウントがリトライ回数に達していない
                        'リトライする
                        blnRetry = True
                        System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                    Else
                        'リトライしない
                        Throw
                    End If
                End Try
                serializer = Nothing
            Loop While blnRetry
        Catch ex As Exception
            ' Errors from building the path also propagate from here, not just serialization
            ' errors.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' PDF作成用の読込ファイル情報をXMLファイルから復元する
    ''' </summary>
    Public Sub ReadInfo_DenpyouReadDataFileInfo(ByVal StrVal_PathName As String, ByRef ClsRef_DReadDataFileInfo As CYRIBEX_Denpyou_ReadDataFile_Info, ByVal BlnVal_RestStarting As Boolean, Optional ByVal BlnVal_SetPathFullPath As Boolean = False)
        ' Follows the same shape as ReadInfo_DenpyouReadData. The difference is that it
        ' deserializes straight from a read-only FileStream, with no DOM step and no whitespace
        ' setting.
        Try
            'パス＋CstClsStr_ReadDataFileInfo_FileNameからシリアライズ情報を復元する

            Dim strFPath As String = StrVal_PathName
            ' With the flag False, the D_ReadDataFileInfo name is appended to the folder, matching
            ' WriteInfo_DenpyouReadDataFileInfo.
            If BlnVal_SetPathFullPath = False Then
                strFPath += System.IO.Path.DirectorySeparatorChar + CstClsStr_ReadDataFileInfo_FileName
            End If
            If System.IO.File.Exists(strFPath) = True Then
                ' When restarting, the file is deleted instead of read, and the ByRef argument is
                ' left as passed in.
                If BlnVal_RestStarting = False Then
                    Dim blnRetry As Boolean = False
                    Dim intRetryCount As Integer = 0
                    '2020/04/20 状態記録で突っ込んできた分
                    Do
                        blnRetry = False
                        Dim serializer As XmlSerializer = New XmlSerializer(GetType(CYRIBEX_Denpyou_ReadDataFile_Info))
                        Try
                            Using fs As New System.IO.FileStream(strFPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                '保存したものを復元
                                If ClsRef_DReadDataFileInfo Is Nothing Then
                                    ' If the caller passed Nothing and deserialization then fails,
                                    ' the caller gets this empty instance back instead of Nothing.
                                    ' On success the instance is replaced on the next line.
                                    ClsRef_DReadDataFileInfo = New CYRIBEX_Denpyou_ReadDataFile_Info
                                End If
                                ClsRef_DReadDataFileInfo = CType(serializer.Deserialize(fs), CYRIBEX_Denpyou_ReadDataFile_Info)
                                fs.Close()
                            End Using
                        Catch ex As Exception
                            intRetryCount += 1
                            ' This uses the same attempt limit as the other loops. After the final
                            ' failure nothing is rethrown, and the outer Catch is empty.
                            If intRetryCount < IntPub_FileReadWriteRetryCount Then
                                'リトライカウントがリトライ回数に達していない
                                'リトライする
                                blnRetry = True
                                System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                            Else
                                'リトライしない
                            End If
                        End Try
                        serializer = Nothing
                    Loop While blnRetry
                Else
                    Using objCYRIBEXFile As New CYRIBEXFile
                        objCYRIBEXFile.DeleteFile(strFPath)
                    End Using
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' PDF作成用の読込ファイル情報をXMLファイルに保存する
    ''' </summary>
    Public Sub WriteInfo_DenpyouReadDataFileInfo(ByVal StrVal_PathName As String, ByVal ClsVal_DReadDataFileInfo As CYRIBEX_Denpyou_ReadDataFile_Info, Optional ByVal BlnVal_SetPathFullPath As Boolean = False)
        ' This writes ClsVal_DReadDataFileInfo to the same path the read method above uses.
        Try
            'パス＋CstClsStr_ReadDataFileInfo_FileNameにシリアライズ情報を上書きする。

            Dim strFPath As String = StrVal_PathName
            If BlnVal_SetPathFullPath = False Then
                strFPath += System.IO.Path.DirectorySeparatorChar + CstClsStr_ReadDataFileInfo_FileName
            End If
            Dim blnRetry As Boolean = False
            Dim intRetryCount As Integer = 0
            '2020/04/20 状態記録で突っ込んできた分
            Do
                blnRetry = False
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(CYRIBEX_Denpyou_ReadDataFile_Info))
                Try
                    ' Create mode overwrites on every attempt, so a retry replaces whatever a
                    ' failed pass left behind.
                    Using fs As New System.IO.FileStream(strFPath, System.IO.FileMode.Create)
                        serializer.Serialize(fs, ClsVal_DReadDataFileInfo)
                        fs.Close()
                    End Using
                Catch ex As Exception
                    intRetryCount += 1
                    ' After the last failed attempt the exception is dropped and the method
                    ' returns normally. The caller cannot tell from the call whether the file was
                    ' written.
                    If intRetryCount < IntPub_FileReadWriteRetryCount Then
                        'リトライカウントがリトライ回数に達していない
                        'リトライする
                        blnRetry = True
                        System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                    Else
                        'リトライしない
                    End If
                End Try
                serializer = Nothing
            Loop While blnRetry
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 伝票用画像ファイル名を取得する。
    ''' </summary>
    Public Function ReadDenpyouImageFileName() As String()
        ' The result stays Nothing when PicFile.xml is absent, or when every read attempt fails.
        Dim strFileNameList() As String = Nothing
        Try
            ' Both the list file and relative picture names are resolved against the folder of the
            ' running executable.
            Dim dinfo As New FileInfo(Windows.Forms.Application.ExecutablePath)
            '読込ファイルインスタンスからフルパスを取得して使用
            Dim strFPath As String = dinfo.Directory.FullName + System.IO.Path.DirectorySeparatorChar + "PicFile.xml"
            Dim clsPicFile As CYRIBEX_PicFileListInfo = Nothing
            If IO.File.Exists(strFPath) = True Then
                Dim blnRetry As Boolean = False
                Dim intRetryCount As Integer = 0
                '2020/04/20 状態記録で突っ込んできた分
                Do
                    blnRetry = False
                    Dim serializer As XmlSerializer = New XmlSerializer(GetType(CYRIBEX_PicFileListInfo))
                    Try
                        Using fs As New System.IO.FileStream(strFPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                            If clsPicFile Is Nothing Then
                                clsPicFile = New CYRIBEX_PicFileListInfo
                            End If
                            '保存したものを復元
                            clsPicFile = CType(serializer.Deserialize(fs), CYRIBEX_PicFileListInfo)
                            ' The array is cloned so the path rewriting below edits a separate
                            ' array. If Str_FileName is Nothing, the exception is treated like a
                            ' read failure and retried.
                            strFileNameList = CType(clsPicFile.Str_FileName.Clone, String())
                            fs.Close()
                        End Using
                    Catch ex As Exception
                        intRetryCount += 1
                        If intRetryCount < IntPub_FileReadWriteRetryCount Then
                            'リトライカウントがリトライ回数に達していない
                            'リトライする
                            blnRetry = True
                            System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                        Else
                            'リトライしない
                        End If
                    End Try
                    serializer = Nothing
                Loop While blnRetry
            End If
            ' Each entry is resolved in order. First it is checked as given; a relative name is
            ' then checked against the current directory by FileInfo. If that fails, it is checked
            ' against the executable folder.
            If Not strFileNameList Is Nothing Then
                For intWCnt As Integer = 0 To strFileNameList.Length - 1
                    Dim dinfoWork As New FileInfo(strFileNameList(intWCnt))
                    ' For example, "logo.png" that is missing from the current directory but
                    ' present beside the executable becomes "<exe folder>\logo.png". If neither
                    ' file exists, the entry is left unchanged.
                    If dinfoWork.Exists = False Then
                        Dim strDPath As String = dinfo.Directory.FullName + System.IO.Path.DirectorySeparatorChar + strFileNameList(intWCnt)
                        Dim dinfoWork2 As New FileInfo(strDPath)
                        If dinfoWork2.Exists = True Then
                            strFileNameList(intWCnt) = strDPath
                        End If
                    Else
                        ' An existing file is stored as its absolute path, so later callers do not
                        ' depend on the current directory.
                        strFileNameList(intWCnt) = dinfoWork.FullName
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        ' If an exception occurs partway through the loop, the array is returned with only its
        ' earlier entries resolved.
        Return strFileNameList
    End Function

    ''' <summary>
    ''' 伝票設定ファイル保管場所のフォルダー
    ''' </summary>
    Public Function Create_DenpyoSettingFileFolder(Optional BlnVal_CommonApplicationData As Boolean = True) As String
        ' Stays Nothing only if an exception occurs before the base folder is chosen. Later
        ' failures still return the built path.
        Dim strFolder As String = Nothing
        Try
            ' The system name falls back to the application name, and the company name falls back
            ' to the assembly name. This way no path segment is empty when they are unset.
            Dim strSystemName As String = Mdl_CYRIBEXSystemCommonInformation.StrPub_SystemName
            If String.IsNullOrEmpty(strSystemName) Then
                strSystemName = Mdl_FileFolder.GetAppName
            End If
            Dim strCompanyName As String = My.Application.Info.CompanyName
            If String.IsNullOrEmpty(strCompanyName) Then
                strCompanyName = My.Application.Info.AssemblyName
            End If
            ' The default True gives a machine-wide folder, such as C:\ProgramData on Windows.
            ' False gives the current user's roaming application data folder.
            If BlnVal_CommonApplicationData = True Then
                strFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
            Else
                strFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
            End If
            ' The result has the form <special folder>\<company>\<system>\SettingFileInfo.
            strFolder += System.IO.Path.DirectorySeparatorChar + strCompanyName + _
                                       System.IO.Path.DirectorySeparatorChar + strSystemName + _
                                       System.IO.Path.DirectorySeparatorChar + "SettingFileInfo"
            ' Any exception from creating the folder is swallowed, and the path is returned
            ' anyway.
            Mdl_FileFolder.CreateFolder(strFolder)
        Catch ex As Exception
        End Try
        Return strFolder
    End Function

    ''' <summary>
    ''' 指定された場所から伝票設定情報を読み込む
    ''' </summary>
    ''' <param name="BlnVal_RestStarting">伝票設定情報に関しては、復元しない</param>
    Public Sub ReadInfo_DenpyouSettingFileList(ByVal StrVal_PathName As String,
                                               ByRef ClsRef_List As CYRIBEX_DenpyouSettingFileListInfo,
                                               ByVal BlnVal_RestStarting As Boolean)
        ' The fixed file name is always appended here; this pair has no full-path option.
        Try
            'パス＋CstClsStr_DenpyouReadInfo_SettingFileNameからシリアライズ情報を復元する

            Dim strFPath As String = StrVal_PathName
            strFPath += System.IO.Path.DirectorySeparatorChar + CstClsStr_DenpyouReadInfo_SettingFileName
            If System.IO.File.Exists(strFPath) = True Then
                ' When restarting, settings are not restored: the file is deleted and ClsRef_List
                ' keeps its incoming value.
                If BlnVal_RestStarting = False Then
                    Dim blnRetry As Boolean = False
                    Dim intRetryCount As Integer = 0
                    '2020/04/20 状態記録で突っ込んできた分
                    Do
                        blnRetry = False
                        Dim serializer As XmlSerializer = New XmlSerializer(GetType(CYRIBEX_DenpyouSettingFileListInfo))
                        Try
                            Using fs As New System.IO.FileStream(strFPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                                If ClsRef_List Is Nothing Then
                                    ' As in the other readers, a caller passing Nothing gets an
                                    ' empty list object back if every deserialize attempt fails.
                                    ClsRef_List = New CYRIBEX_DenpyouSettingFileListInfo
                                End If
                                '保存したものを復元
                                ClsRef_List = CType(serializer.Deserialize(fs), CYRIBEX_DenpyouSettingFileListInfo)
                                fs.Close()
                            End Using
                        Catch ex As Exception
                            intRetryCount += 1
                            ' The attempt limit matches the other loops, and the final failure is
                            ' silently dropped.
                            If intRetryCount < IntPub_FileReadWriteRetryCount Then
                                'リトライカウントがリトライ回数に達していない
                                'リトライする
                                blnRetry = True
                                System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                            Else
                                'リトライしない
                            End If
                        End Try
                        serializer = Nothing
                    Loop While blnRetry
                Else
                    Using objCYRIBEXFile As New CYRIBEXFile
                        objCYRIBEXFile.DeleteFile(strFPath)
                    End Using
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 指定場所に伝票設定情報を書き込む
    ''' </summary>
    Public Sub WriteInfo_DenpyouSettingFileList(ByVal StrVal_PathName As String,
                                                ByVal ClsVal_List As CYRIBEX_DenpyouSettingFileListInfo)
        ' The path is built the same way as in ReadInfo_DenpyouSettingFileList, so both methods
        ' address the same D_ReadDataSettingInfo file.
        Try
            'パス＋CstClsStr_DenpyouReadInfo_SettingFileNameにシリアライズ情報を書き込む

            Dim strFPath As String = StrVal_PathName
            strFPath += System.IO.Path.DirectorySeparatorChar + CstClsStr_DenpyouReadInfo_SettingFileName
            Dim blnRetry As Boolean = False
            Dim intRetryCount As Integer = 0
            '2020/04/20 状態記録で突っ込んできた分
            Do
                blnRetry = False
                Dim serializer As XmlSerializer = New XmlSerializer(GetType(CYRIBEX_DenpyouSettingFileListInfo))
                Try
                    ' The file is overwritten on every attempt. A pass that fails is replaced by
                    ' the next one.
                    Using fs As New System.IO.FileStream(strFPath, System.IO.FileMode.Create)
                        serializer.Serialize(fs, ClsVal_List)
                        fs.Close()
                    End Using
                Catch ex As Exception
                    intRetryCount += 1
                    ' A failure on the last attempt is swallowed, so the caller receives no signal
                    ' that the settings were not saved.
                    If intRetryCount < IntPub_FileReadWriteRetryCount Then
                        'リトライカウントがリトライ回数に達していない
                        'リトライする
                        blnRetry = True
                        System.Threading.Thread.Sleep(IntPub_FileReadWriteRetryTime)
                    Else
                        'リトライしない
                    End If
                End Try
                serializer = Nothing
            Loop While blnRetry
        Catch ex As Exception

        End Try
    End Sub


End Class
