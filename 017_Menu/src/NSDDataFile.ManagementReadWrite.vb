' Stores and loads a data file's management counters, and the single header record of the
' management file, as fixed-size blocks of Int64 values in a FileStream. The public entry points
' open the management files and then call ReadWrite_Management or ReadWrite_ManagementRecode.
' Those methods seek to a record, read or write it inside a lock-retry loop, and convert between
' the byte block and the info class through the private Convert helpers. The streams live in the
' shared ClsPrv_FileStream array, and the open/close mode field decides whether they are released
' at the end of each call. Each method returns False on failure, records the cause through
' SetErrorNo, and clears that error number to success on entry.
Option Strict On
Option Explicit On

Imports System.IO

Partial Public Class NSDDataFile
    Implements IDisposable
#Region "クラス変数"
#End Region

#Region "ロック再試行"
#End Region

#Region "ファイルを都度開閉"
#End Region

#Region "管理情報の内容"
    ''' <summary>管理情報のサイズ</summary>
    ''' <summary>管理情報の項目数</summary>
    ''' <summary>管理情報レコード情報の項目数</summary>
#End Region
#Region "管理情報の読込"
    ''' <summary>
    ''' 管理情報の読込
    ''' </summary>
    ''' <param name="IntVal_FileNo">読込ファイル番号</param>
    ''' <param name="ClsRef_Management">読み込んだデータを保持するクラス</param>
    ''' <returns>True:成功</returns>
    ''' <remarks>引数で受け取ったクラスにデータを入れて、Trueを返す</remarks>
    Public Function Read_OneManagement(IntVal_FileNo As NSD_FILE_NO,
                                    ByRef ClsRef_Management As NSD_DATA_ManagementInfo,
                                    Optional IntVal_Kind As NSD_FILE_MANAGEMENT_KIND = NSD_FILE_MANAGEMENT_KIND.KIND_SERVER) As Boolean
        '返値初期化
        Read_OneManagement = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' Exit Try jumps straight to Finally, so the management file is closed even when opening
        ' or reading fails, and the result stays False.
        Try
            'ファイルオープン
            If OpenFile_Management() = False Then
                Exit Try
            End If

            '読込クラスリスト用ワーク変数作成
            Dim ClsWork_Management_Server As New NSD_DATA_ManagementInfo
            ' The two fresh work objects receive the server and client results. The caller's
            ' reference is replaced only after ReadWrite_Management has returned True, so a failed
            ' read leaves ClsRef_Management as it was.
            Dim ClsWork_Management_Client As New NSD_DATA_ManagementInfo
            ' The record slot comes from this file number's entry in ClsPrv_FileInfo, cast to a
            ' management record kind. Passing STATE_SERVER limits the call to the server
            ' management file.
            If ReadWrite_Management(NSD_FILE_READ_WRITE.FILE_READ,
                                    CType(ClsPrv_FileInfo(IntVal_FileNo).FileNo, NSD_FILE_MANAGEMENT_RECODE_INFO),
                                     NSD_FILE_STATE.STATE_SERVER,
                                     ClsWork_Management_Server,
                                     ClsWork_Management_Client) = False Then Exit Try
            ' IntVal_Kind only chooses which work object replaces the caller's reference. Any kind
            ' other than these two leaves ClsRef_Management unchanged, yet the method still
            ' returns True.
            Select Case IntVal_Kind
                Case NSD_FILE_MANAGEMENT_KIND.KIND_SERVER
                    '読込クラスにワーク変数を設定
                    ClsRef_Management = ClsWork_Management_Server
                Case NSD_FILE_MANAGEMENT_KIND.KIND_CLIANT
                    '読込クラスにワーク変数を設定
                    ClsRef_Management = ClsWork_Management_Client
            End Select

            '返値設定
            Read_OneManagement = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_ONE_MANAGEMENT)
        Finally
            '管理情報クローズ
            CloseFile_Management()
        End Try
    End Function
#End Region
#Region "管理情報の書込"
    ''' <summary>
    ''' 管理情報の書込
    ''' </summary>
    ''' <param name="IntVal_FileNo">書込ファイル番号</param>
    ''' <param name="ClsVal_Management">書込データを持つクラス</param>
    ''' <returns>True:成功</returns>
    ''' <remarks></remarks>
    Public Function Write_OneManagement(IntVal_FileNo As NSD_FILE_NO,
                                ClsVal_Management As NSD_DATA_ManagementInfo,
                                Optional IntVal_Kind As NSD_FILE_MANAGEMENT_KIND = NSD_FILE_MANAGEMENT_KIND.KIND_SERVER) As Boolean
        '返値初期化
        Write_OneManagement = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' Follows the same sequence as Read_OneManagement: open, delegate to ReadWrite_Management,
        ' and close in Finally. One object is passed as both the server and client argument; with
        ' STATE_SERVER only the first is converted and written, at the slot given by this file
        ' number's ClsPrv_FileInfo entry.
        Try
            'ファイルオープン
            If OpenFile_Management() = False Then
                Exit Try
            End If

            '管理ファイルの書き込み
            If ReadWrite_Management(NSD_FILE_READ_WRITE.FILE_WRITE,
                                    CType(ClsPrv_FileInfo(IntVal_FileNo).FileNo, NSD_FILE_MANAGEMENT_RECODE_INFO),
                                NSD_FILE_STATE.STATE_SERVER,
                                ClsVal_Management,
                                ClsVal_Management) = False Then Exit Try

            '返値設定
            Write_OneManagement = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_ONE_MANAGEMENT)
        Finally
            '管理情報クローズ
            CloseFile_Management()
        End Try
    End Function
#End Region


#Region "管理情報共通処理"
#Region "管理情報(ByKind)の読込・書込"
    ''' <summary>
    ''' 管理情報の読込・書込
    ''' </summary>
    ''' <param name="IntVal_ReadWrite">読込:0 書込:1</param>
    ''' <param name="ClsRef_Management">読込/書込する管理情報</param>
    ''' <param name="ClsRef_ClientManagement">読込/書込する管理情報(QRC)</param>
    ''' <returns>True:成功</returns>
    ''' <remarks></remarks>
    Public Function ReadWrite_Management(IntVal_ReadWrite As NSD_FILE_READ_WRITE,
                    IntVal_RecodeKind As NSD_FILE_MANAGEMENT_RECODE_INFO,
                    IntVal_State As NSD_FILE_STATE,
                    ByRef ClsRef_Management As NSD_DATA_ManagementInfo,
                    ByRef ClsRef_ClientManagement As NSD_DATA_ManagementInfo) As Boolean
        '返値初期化
        ReadWrite_Management = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' Handles one record position in up to two files, the server management file and the
        ' client management file. Both files use the same record size and offset, so one record
        ' kind addresses the matching slot in each.
        Try
            Dim BlnLocal_Err As Boolean = False 'エラーがあったかのワーク変数

            ' Record kinds are 1-based. Zero or a negative value would give a negative seek
            ' offset, so it is rejected with ERR_NOT_READ_WRITE_RECODE_NO before any file is
            ' touched.
            If IntVal_RecodeKind <= 0 Then
                SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_NOT_READ_WRITE_RECODE_NO)
                Exit Try
            End If

            '処理するレコードのサイズ
            Dim IntLocal_RecodeSize As Integer = IntPrv_ManagementInfo_RecodeSize
            ' The offset is (kind - 1) × record size; for example, kind 3 starts at twice the
            ' record size, right after records 1 and 2. CInt throws if the product leaves the
            ' Integer range, and that exception lands in the outer Catch.
            Dim IntLocal_RecodePosition As Integer = CInt((IntVal_RecodeKind - 1) * IntLocal_RecodeSize)

            '処理をI/Fに合わせて実行
            Dim BlnLocal_ProcessFile() As Boolean = Nothing
            ' Holds two flags, one per file, indexed in the loop below directly by the
            ' NSD_FILE_STATE value of the counter.
            ReDim BlnLocal_ProcessFile(1)
            ' STATE_SERVER processes only the server file and STATE_CLIENT only the client file.
            ' Any other state processes both.
            Select Case IntVal_State
                Case NSD_FILE_STATE.STATE_SERVER
                    BlnLocal_ProcessFile(0) = True
                    BlnLocal_ProcessFile(1) = False
                Case NSD_FILE_STATE.STATE_CLIENT
                    BlnLocal_ProcessFile(0) = False
                    BlnLocal_ProcessFile(1) = True
                Case Else
                    BlnLocal_ProcessFile(0) = True
                    BlnLocal_ProcessFile(1) = True
            End Select
            ' The server file is always handled before the client file. When both are processed
            ' and the client side fails, the server record may already have been written.
            For IntCnt_File As NSD_FILE_STATE = NSD_FILE_STATE.STATE_SERVER To NSD_FILE_STATE.STATE_CLIENT
                '処理するファイル番号
                Dim FileNoValue As NSD_FILE_NO
                Select Case IntCnt_File
                    Case NSD_FILE_STATE.STATE_SERVER
                        FileNoValue = NSD_FILE_NO.File_Management
                    Case NSD_FILE_STATE.STATE_CLIENT
                        FileNoValue = NSD_FILE_NO.File_ClientManagement
                End Select


                ' A skipped file is neither opened nor seeked, so with STATE_SERVER the client
                ' stream slot is left as it was.
                If BlnLocal_ProcessFile(IntCnt_File) Then

                    'ファイルオープン
                    If ClsPrv_FileStream(FileNoValue) Is Nothing Then
                        ' Reopening covers a stream released by an earlier call's Finally. A
                        ' failed open ends the call with False.
                        If (OpenFile_Management() = False) Then Exit Try
                    End If
                    ' The position is set before every read or write because the stream can stay
                    ' open between calls and be left anywhere by an earlier one.
                    ClsPrv_FileStream(FileNoValue).Seek(IntLocal_RecodePosition, SeekOrigin.Begin)

                    Select Case IntVal_ReadWrite
                        Case NSD_FILE_READ_WRITE.FILE_READ
                            '読込の場合の処理
                            Dim ByteLocal_Read As Byte() = New Byte(0 To (IntLocal_RecodeSize - 1)) {}
                            ' The number of attempts is the retry count + 1. With
                            ' IntPrv_LockRetryCount = 2 the counter starts at 3. Two IOExceptions
                            ' drop it to 2 and then 1, with a sleep after each; a third drops it
                            ' to 0 and ends with the lock error. That makes three tries and two
                            ' waits.
                            Dim IntLocal_LockRetryCnt As Integer = IntPrv_LockRetryCount + 1
                            'レコードレベルロックの場合必要レコード数回分リード試行
                            Do
                                ' Only an IOException is treated as a lock conflict and retried.
                                ' Any other exception stops the loop at once and records the
                                ' not-lock read error.
                                Try
                                    ClsPrv_FileStream(FileNoValue).Read(ByteLocal_Read, 0, ByteLocal_Read.Length)
                                    '成功したら抜け
                                    Exit Do
                                Catch e As IOException
                                    'ロックされていた
                                    IntLocal_LockRetryCnt -= 1
                                Catch ex As Exception
                                    SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_READ_NOT_LOCK_ERR)
                                    BlnLocal_Err = True
                                    Exit Do
                                End Try

                                'ロックリトライ
                                If IntLocal_LockRetryCnt <= 0 Then
                                    'リトライアウト
                                    SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_READ_LOCK_ERR)
                                    BlnLocal_Err = True
                                    Exit Do
                                Else
                                    'リトライタイマー
                                    If IntPrv_LockRetryTime > 0 Then Threading.Thread.Sleep(IntPrv_LockRetryTime)
                                End If
                            Loop
                            'エラーの場合はexit try
                            If BlnLocal_Err Then Exit Try
                            'データを変換
                            Dim IoInt64_Data() As Int64 = ChangeByteToInt64Dim(ByteLocal_Read, IntPrv_ManagementInfo_FieldCount)
                            ' The decoded Int64 fields go to the server or client object according
                            ' to which file was just read. In a both-files call, the two objects
                            ' are therefore filled from their own files.
                            Select Case IntCnt_File
                                Case NSD_FILE_STATE.STATE_SERVER
                                    ConvertReadManagementData(IoInt64_Data, ClsRef_Management)
                                Case NSD_FILE_STATE.STATE_CLIENT
                                    ConvertReadManagementData(IoInt64_Data, ClsRef_ClientManagement)
                                Case Else
                            End Select
                        ' The write path converts first and writes afterwards. A conversion error
                        ' leaves ByteLocal_Write as Nothing, and the Write call then throws into
                        ' the retry loop's general Catch.
                        Case NSD_FILE_READ_WRITE.FILE_WRITE
                            '書込の場合の処理

                            '書き込むデータ作成
                            Dim ByteLocal_Write() As Byte = Nothing
                            ' The byte block is built per file, so the server and client files
                            ' receive different contents when two different objects are passed.
                            Select Case IntCnt_File
                                Case NSD_FILE_STATE.STATE_SERVER
                                    ConvertWriteManagementData(ClsRef_Management, ByteLocal_Write)
                                Case NSD_FILE_STATE.STATE_CLIENT
                                    ConvertWriteManagementData(ClsRef_ClientManagement, ByteLocal_Write)
                                Case Else
                            End Select
                            ' Follows the same retry rule as the read path: IntPrv_LockRetryCount
                            ' + 1 write attempts, with a pause of IntPrv_LockRetryTime
                            ' milliseconds between them when that value is positive.
                            Dim IntLocal_LockRetryCnt As Integer = IntPrv_LockRetryCount + 1
                            'データを書く
                            Do
                                Try
                                    ' Writes the whole converted block starting at the record
                                    ' offset set by the Seek above.
                                    ClsPrv_FileStream(FileNoValue).Write(ByteLocal_Write, 0, ByteLocal_Write.Length)
                                    '成功したら抜け
                                    Exit Do
                                Catch e As IOException
                                    'ロックされていた
                                    IntLocal_LockRetryCnt -= 1
                                Catch ex As Exception
                                    SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_WRITE_NOT_LOCK_ERR)
                                    BlnLocal_Err = True
                                    Exit Do
                                End Try

                                'ロックリトライ
                                If IntLocal_LockRetryCnt <= 0 Then
                                    'リトライアウト
                                    SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_WRITE_LOCK_ERR)
                                    BlnLocal_Err = True
                                    Exit Do
                                Else
                                    'リトライタイマー
                                    If IntPrv_LockRetryTime > 0 Then Threading.Thread.Sleep(IntPrv_LockRetryTime)
                                End If
                            Loop
                            'エラーの場合はexit try
                            If BlnLocal_Err Then Exit Try
                        Case Else
                            'それ以外
                    End Select

                End If

            Next

            '返値設定
            ReadWrite_Management = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT)
        Finally
            'ファイルを閉じて良いか確認
            Select Case IntPrv_EachTimeFileOpenClose
                ' OPEN_CLOSE releases both management streams after every call, on success or
                ' failure. Setting the slots to Nothing makes the next call reopen them.
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.OPEN_CLOSE
                    For IntCnt_File As NSD_FILE_STATE = NSD_FILE_STATE.STATE_SERVER To NSD_FILE_STATE.STATE_CLIENT
                        Dim FileNoValue As NSD_FILE_NO
                        Select Case IntCnt_File
                            Case NSD_FILE_STATE.STATE_SERVER
                                FileNoValue = NSD_FILE_NO.File_Management
                            Case NSD_FILE_STATE.STATE_CLIENT
                                FileNoValue = NSD_FILE_NO.File_ClientManagement
                        End Select
                        '関数の最後で毎回ファイルを閉じるモード
                        ClsPrv_FileStream(FileNoValue).Close()
                        ClsPrv_FileStream(FileNoValue).Dispose()
                        ClsPrv_FileStream(FileNoValue) = Nothing
                    Next
                ' NOT_CLIENT_CLOSE releases only the stream in slot 0 and keeps the other stream
                ' open across calls. Any other mode leaves every stream open.
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_CLIENT_CLOSE
                    '通常はサーバのファイルのみ閉じる
                    ClsPrv_FileStream(0).Close()
                    ClsPrv_FileStream(0).Dispose()
                    ClsPrv_FileStream(0) = Nothing
                Case Else
            End Select
        End Try
    End Function
    ''' <summary>
    ''' 管理情報の読込・書込(変換)
    ''' </summary>
    ''' <param name="IntVal_Data">Int64配列</param>
    ''' <param name="ClsRef_Data">変換データを保持するクラス</param>
    ''' <returns>True:成功</returns>
    ''' <remarks></remarks>
    Private Function ConvertReadManagementData(IntVal_Data() As Int64,
                                               ByRef ClsRef_Data As NSD_DATA_ManagementInfo) As Boolean
        '返値初期化
        ConvertReadManagementData = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' The field order is the record layout. Indexes 0 to 8 must match
        ' ConvertWriteManagementData exactly, or the counts would be stored into the wrong
        ' members. An array shorter than nine elements raises an exception, which is recorded as
        ' ERR_CONVERT_READ_MANAGEMENT_DATA.
        Try
            With ClsRef_Data
                .Int64_NativeDataCount = IntVal_Data(0)
                .Int64_DataCount = IntVal_Data(1)
                .Int64_ActiveDataCount = IntVal_Data(2)
                .Int64_DeActiveNativeDataCount = IntVal_Data(3)
                .Int64_IDCount = IntVal_Data(4)

                .Int64_DataUseCount = IntVal_Data(5)
                .Int64_DataStopCount = IntVal_Data(6)
                .Int64_DataDeleteCount = IntVal_Data(7)
                .Int64_NoCount = IntVal_Data(8)
            End With

            '返値設定
            ConvertReadManagementData = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_READ_MANAGEMENT_DATA)
        Finally
        End Try
    End Function
    ''' <summary>
    ''' 管理情報の読込・書込(変換)
    ''' </summary>
    ''' <param name="ClsVal_Data">変換データを持つクラス</param>
    ''' <param name="ByteRef_Data">変換データのbyte配列</param>
    ''' <returns>True:成功</returns>
    ''' <remarks></remarks>
    Private Function ConvertWriteManagementData(ClsVal_Data As NSD_DATA_ManagementInfo,
                                                ByRef ByteRef_Data() As Byte) As Boolean
        '返値初期化
        ConvertWriteManagementData = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' The array is sized by IntPrv_ManagementInfo_FieldCount, and slots 0 to 8 are filled. Any
        ' extra slots stay zero. A count below nine makes the assignment throw, which sets the
        ' error number and leaves ByteRef_Data unassigned.
        Try
            'Int64配列作成
            Dim IntLocal_Int64(0 To (IntPrv_ManagementInfo_FieldCount - 1)) As Int64
            With ClsVal_Data 'データ変換 クラス => Int64
                IntLocal_Int64(0) = .Int64_NativeDataCount
                IntLocal_Int64(1) = .Int64_DataCount
                IntLocal_Int64(2) = .Int64_ActiveDataCount
                IntLocal_Int64(3) = .Int64_DeActiveNativeDataCount
                IntLocal_Int64(4) = .Int64_IDCount

                IntLocal_Int64(5) = .Int64_DataUseCount
                IntLocal_Int64(6) = .Int64_DataStopCount
                IntLocal_Int64(7) = .Int64_DataDeleteCount
                IntLocal_Int64(8) = .Int64_NoCount
            End With
            ' Passes the record size minus one, the same upper index the read paths give their
            ' buffers through New Byte(0 To size - 1).
            ByteRef_Data = ChangeInt64ToByteDim(IntLocal_Int64, IntPrv_ManagementInfo_RecodeSize - 1)

            '返値設定
            ConvertWriteManagementData = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_WRITE_MANAGEMENT_DATA)
        Finally
        End Try
    End Function
#End Region
#End Region

#Region "管理情報レコード情報の処理　共通処理"
#Region "管理情報レコード情報の読込・書込"
    ''' <summary>
    ''' 管理情報レコード情報の読込・書込
    ''' </summary>
    ''' <param name="IntVal_ReadWrite">読込:0 書込:1</param>
    ''' <param name="ClsRef_ManagementRecode">読込/書込する管理情報レコード情報</param>
    ''' <returns>True:成功</returns>
    ''' <remarks>NSD_FILE_MANAGEMENT.NSD_MANの処理</remarks>
    Public Function ReadWrite_ManagementRecode(IntVal_ReadWrite As NSD_FILE_READ_WRITE,
                    ByRef ClsRef_ManagementRecode As NSD_DATA_ManagementRecodeInfo) As Boolean
        '返値初期化
        ReadWrite_ManagementRecode = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' Reads or writes the single header block at offset 0 of the server management file
        ' through the shared stream. It uses the same open, retry and close rules as
        ' ReadWrite_Management.
        Try
            Dim BlnLocal_Err As Boolean = False 'エラーがあったかのワーク変数

            '処理するレコードのサイズ
            Dim IntLocal_RecodeSize As Integer = IntPrv_ManagementInfo_RecodeSize
            ' The header always sits at position 0. Its length is the management record size,
            ' while only IntPrv_ManagementRecodeInfo_FieldCount values are decoded from it.
            Dim IntLocal_RecodePosition As Integer = 0

            '処理するファイル番号
            Dim FileNoValue As NSD_FILE_NO = NSD_FILE_NO.File_Management
            'ファイルオープン
            If ClsPrv_FileStream(FileNoValue) Is Nothing Then
                If (OpenFile_Management() = False) Then Exit Try
            End If
            ' The seek is needed because a stream kept open by the open/close mode can sit at the
            ' end of an earlier record.
            ClsPrv_FileStream(FileNoValue).Seek(IntLocal_RecodePosition, SeekOrigin.Begin)

            Select Case IntVal_ReadWrite
                Case NSD_FILE_READ_WRITE.FILE_READ
                    '読込の場合の処理
                    Dim ByteLocal_Read As Byte() = New Byte(0 To (IntLocal_RecodeSize - 1)) {}
                    ' The number of attempts is IntPrv_LockRetryCount + 1; for example, a count of
                    ' 0 gives one try and no wait before the lock error.
                    Dim IntLocal_LockRetryCnt As Integer = IntPrv_LockRetryCount + 1
                    'レコードレベルロックの場合必要レコード数回分リード試行
                    Do
                        Try
                            ClsPrv_FileStream(FileNoValue).Read(ByteLocal_Read, 0, ByteLocal_Read.Length)
                            '成功したら抜け
                            Exit Do
                        Catch e As IOException
                            'ロックされていた
                            IntLocal_LockRetryCnt -= 1
                        Catch ex As Exception
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_READ_NOT_LOCK_ERR)
                            BlnLocal_Err = True
                            Exit Do
                        End Try

                        'ロックリトライ
                        If IntLocal_LockRetryCnt <= 0 Then
                            'リトライアウト
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_READ_LOCK_ERR)
                            BlnLocal_Err = True
                            Exit Do
                        Else
                            'リトライタイマー
                            If IntPrv_LockRetryTime > 0 Then Threading.Thread.Sleep(IntPrv_LockRetryTime)
                        End If
                    Loop
                    'エラーの場合はexit try
                    If BlnLocal_Err Then Exit Try
                    'データを変換
                    Dim IoInt64_Data() As Int64 = ChangeByteToInt64Dim(ByteLocal_Read, IntPrv_ManagementRecodeInfo_FieldCount)
                    '変換データクラス => 管理情報レコード情報
                    ConvertReadManagementRecodeData(IoInt64_Data, ClsRef_ManagementRecode)
                ' The write path converts the header to bytes first. The block then overwrites the
                ' start of the file.
                Case NSD_FILE_READ_WRITE.FILE_WRITE
                    '書込の場合の処理

                    '書き込むデータ作成
                    Dim ByteLocal_Write() As Byte = Nothing
                    '管理情報レコード情報 => 変換データByte
                    ConvertWriteManagementRecodeData(ClsRef_ManagementRecode, ByteLocal_Write)
                    Dim IntLocal_LockRetryCnt As Integer = IntPrv_LockRetryCount + 1
                    'データを書く
                    Do
                        Try
                            ClsPrv_FileStream(FileNoValue).Write(ByteLocal_Write, 0, ByteLocal_Write.Length)
                            '成功したら抜け
                            Exit Do
                        Catch e As IOException
                            'ロックされていた
                            IntLocal_LockRetryCnt -= 1
                        Catch ex As Exception
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_WRITE_NOT_LOCK_ERR)
                            BlnLocal_Err = True
                            Exit Do
                        End Try

                        'ロックリトライ
                        If IntLocal_LockRetryCnt <= 0 Then
                            'リトライアウト
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_WRITE_LOCK_ERR)
                            BlnLocal_Err = True
                            Exit Do
                        Else
                            'リトライタイマー
                            If IntPrv_LockRetryTime > 0 Then Threading.Thread.Sleep(IntPrv_LockRetryTime)
                        End If
                    Loop
                    'エラーの場合はexit try
                    If BlnLocal_Err Then Exit Try
                Case Else
                    'それ以外
            End Select

            '返値設定
            ReadWrite_ManagementRecode = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT)
        Finally
            'ファイルを閉じる
            Select Case IntPrv_EachTimeFileOpenClose
                ' OPEN_CLOSE closes only the server management stream here, because this method
                ' never opens the client file.
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.OPEN_CLOSE
                    Dim FileNoValue As NSD_FILE_NO = NSD_FILE_NO.File_Management
                    'データファイルを閉じる
                    ClsPrv_FileStream(FileNoValue).Close()
                    ClsPrv_FileStream(FileNoValue).Dispose()
                    ClsPrv_FileStream(FileNoValue) = Nothing

                ' As in ReadWrite_Management, this mode releases only slot 0, and any other mode
                ' keeps the stream open for the next call.
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_CLIENT_CLOSE
                    '通常はサーバのファイルのみ閉じる
                    ClsPrv_FileStream(0).Close()
                    ClsPrv_FileStream(0).Dispose()
                    ClsPrv_FileStream(0) = Nothing
                Case Else
            End Select
        End Try
    End Function
    ''' <summary>
    ''' 管理情報レコード情報の読込・書込
    ''' </summary>
    ''' <param name="IntVal_ReadWrite">読込:0 書込:1</param>
    ''' <param name="ClsRef_ManagementRecode">読込/書込する管理情報レコード情報</param>
    ''' <param name="StrVal_FilePath">ファイルフルパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadWrite_ManagementRecode(IntVal_ReadWrite As NSD_FILE_READ_WRITE,
                    ByRef ClsRef_ManagementRecode As NSD_DATA_ManagementRecodeInfo,
                    StrVal_FilePath As String) As Boolean
        '返値初期化
        ReadWrite_ManagementRecode = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' Declared outside Try so that Finally can close it. It stays Nothing if the constructor
        ' throws, and Finally then skips the close.
        Dim ClsLocal_FileStream As FileStream = Nothing
        ' Works on a file named by path through its own stream, independent of ClsPrv_FileStream
        ' and of the open/close mode. That stream is released before the method returns.
        Try
            Dim BlnLocal_Err As Boolean = False 'エラーがあったかのワーク変数

            '処理するレコードのサイズ
            Dim IntLocal_RecodeSize As Integer = IntPrv_ManagementInfo_RecodeSize
            Dim IntLocal_RecodePosition As Integer = 0

            'ファイルオープン
            ClsLocal_FileStream = New FileStream(StrVal_FilePath, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite, 8, IO.FileOptions.RandomAccess)

            ' OpenOrCreate and FileShare.ReadWrite mean a missing file is created empty and other
            ' handles may hold the same file. With an empty file, a read returns no bytes and the
            ' zero-filled buffer is decoded.
            ClsLocal_FileStream.Seek(IntLocal_RecodePosition, SeekOrigin.Begin)

            Select Case IntVal_ReadWrite
                Case NSD_FILE_READ_WRITE.FILE_READ
                    '読込の場合の処理
                    Dim ByteLocal_Read As Byte() = New Byte(0 To (IntLocal_RecodeSize - 1)) {}
                    ' Uses the same count as the shared-stream variant: IntPrv_LockRetryCount + 1
                    ' tries, with IntPrv_LockRetryTime between them when that value is positive.
                    Dim IntLocal_LockRetryCnt As Integer = IntPrv_LockRetryCount + 1
                    'レコードレベルロックの場合必要レコード数回分リード試行
                    Do
                        Try
                            ClsLocal_FileStream.Read(ByteLocal_Read, 0, ByteLocal_Read.Length)
                            '成功したら抜け
                            Exit Do
                        Catch e As IOException
                            'ロックされていた
                            IntLocal_LockRetryCnt -= 1
                        Catch ex As Exception
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_READ_NOT_LOCK_ERR)
                            BlnLocal_Err = True
                            Exit Do
                        End Try

                        'ロックリトライ
                        If IntLocal_LockRetryCnt <= 0 Then
                            'リトライアウト
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_READ_LOCK_ERR)
                            BlnLocal_Err = True
                            Exit Do
                        Else
                            'リトライタイマー
                            If IntPrv_LockRetryTime > 0 Then Threading.Thread.Sleep(IntPrv_LockRetryTime)
                        End If
                    Loop
                    'エラーの場合はexit try
                    If BlnLocal_Err Then Exit Try
                    'データを変換
                    Dim IoInt64_Data() As Int64 = ChangeByteToInt64Dim(ByteLocal_Read, IntPrv_ManagementRecodeInfo_FieldCount)
                    '変換データクラス => 管理情報レコード情報
                    ConvertReadManagementRecodeData(IoInt64_Data, ClsRef_ManagementRecode)
                ' The header is converted to bytes before the loop, so each retry writes the same
                ' block.
                Case NSD_FILE_READ_WRITE.FILE_WRITE
                    '書込の場合の処理

                    '書き込むデータ作成
                    Dim ByteLocal_Write() As Byte = Nothing
                    '管理情報レコード情報 => 変換データByte
                    ConvertWriteManagementRecodeData(ClsRef_ManagementRecode, ByteLocal_Write)
                    Dim IntLocal_LockRetryCnt As Integer = IntPrv_LockRetryCount + 1
                    'データを書く
                    Do
                        Try
                            ClsLocal_FileStream.Write(ByteLocal_Write, 0, ByteLocal_Write.Length)
                            '成功したら抜け
                            Exit Do
                        Catch e As IOException
                            'ロックされていた
                            IntLocal_LockRetryCnt -= 1
                        Catch ex As Exception
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_WRITE_NOT_LOCK_ERR)
                            BlnLocal_Err = True
                            Exit Do
                        End Try

                        'ロックリトライ
                        If IntLocal_LockRetryCnt <= 0 Then
                            'リトライアウト
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT_WRITE_LOCK_ERR)
                            BlnLocal_Err = True
                            Exit Do
                        Else
                            'リトライタイマー
                            If IntPrv_LockRetryTime > 0 Then Threading.Thread.Sleep(IntPrv_LockRetryTime)
                        End If
                    Loop
                    'エラーの場合はexit try
                    If BlnLocal_Err Then Exit Try
                Case Else
                    'それ以外
            End Select

            '返値設定
            ReadWrite_ManagementRecode = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_MANAGEMENT)
        Finally
            'ファイルを閉じる
            If ClsLocal_FileStream IsNot Nothing Then
                ' Runs on success and failure alike, so the handle opened by this call is released
                ' before returning.
                ClsLocal_FileStream.Close()
                ClsLocal_FileStream.Dispose()
                ClsLocal_FileStream = Nothing
            End If
        End Try
    End Function
#End Region
#Region "管理情報の変換"
    ''' <summary>
    ''' 管理情報とbyte配列の相互変換
    ''' </summary>
    ''' <param name="BlnVal_ManagementToByte">True:管理情報 => byte配列 False:byte配列 => 管理情報</param>
    ''' <param name="ClsRef_Management">変換する管理情報</param>
    ''' <param name="ByteRef_Data">変換するbyte配列</param>
    ''' <returns>True:成功</returns>
    ''' <remarks></remarks>
    Public Function Convert_ManagementInfo(BlnVal_ManagementToByte As Boolean,
                                           ByRef ClsRef_Management As NSD_DATA_ManagementInfo,
                                           ByRef ByteRef_Data() As Byte) As Boolean
        '返値初期化
        Convert_ManagementInfo = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' A public converter with no file access. It reuses the private read and write helpers, so
        ' its bytes have the same layout as the management records in the files.
        Try
            Select Case BlnVal_ManagementToByte
                ' The byte-to-info direction decodes IntPrv_ManagementInfo_FieldCount values from
                ' ByteRef_Data into ClsRef_Management.
                Case False
                    'byte配列 => 管理情報
                    Dim IoInt64_Data() As Int64 = ChangeByteToInt64Dim(ByteRef_Data, IntPrv_ManagementInfo_FieldCount)
                    ConvertReadManagementData(IoInt64_Data, ClsRef_Management)
                ' The info-to-byte direction replaces ByteRef_Data with a newly built block.
                Case True
                    '管理情報 => byte配列
                    ConvertWriteManagementData(ClsRef_Management, ByteRef_Data)
            End Select

            '返値設定
            Convert_ManagementInfo = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_MANAGEMENTINFO)
        Finally
        End Try
    End Function
#End Region
#Region "管理情報レコード情報の変換"
    ''' <summary>
    ''' 管理情報レコード情報の読込・書込（変換）
    ''' </summary>
    ''' <param name="IntVal_Int64">Int64配列</param>
    ''' <param name="ClsRef_Data">変換データを保持するクラス</param>
    ''' <returns>True:成功</returns>
    ''' <remarks></remarks>
    Private Function ConvertReadManagementRecodeData(IntVal_Int64() As Int64,
                                                     ByRef ClsRef_Data As NSD_DATA_ManagementRecodeInfo) As Boolean
        '返値初期化
        ConvertReadManagementRecodeData = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' Seven header fields in fixed order. Indexes 0 to 6 must stay aligned with
        ' ConvertWriteManagementRecodeData.
        Try
            With ClsRef_Data
                .Int64_Version_Major = IntVal_Int64(0)
                .Int64_Version_Minor = IntVal_Int64(1)
                .Int64_Version_Build = IntVal_Int64(2)
                .Int64_MaxClientCount = IntVal_Int64(3)
                .Int64_MaxUserCount = IntVal_Int64(4)
                .Int64_UsedWriteDate = IntVal_Int64(5)
                .Int64_UsedDate = IntVal_Int64(6)
            End With


            '返値設定
            ConvertReadManagementRecodeData = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_READ_MANAGEMENT_DATA)
        Finally
        End Try
    End Function
    ''' <summary>
    ''' 管理情報レコード情報の読込・書込（変換）
    ''' </summary>
    ''' <param name="ClsVal_Data">変換データを持つクラス</param>
    ''' <param name="ByteRef_Data">変換データのbyte配列</param>
    ''' <returns>True:成功</returns>
    ''' <remarks></remarks>
    Private Function ConvertWriteManagementRecodeData(ClsVal_Data As NSD_DATA_ManagementRecodeInfo,
                                                      ByRef ByteRef_Data() As Byte) As Boolean
        '返値初期化
        ConvertWriteManagementRecodeData = False
        'エラーNo初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' Fills IntPrv_ManagementRecodeInfo_FieldCount slots, while the byte block is sized from
        ' the management record size, the same length the header read buffers use.
        Try
            'Int64配列作成
            Dim IntLocal_Int64(0 To (IntPrv_ManagementRecodeInfo_FieldCount - 1)) As Int64
            With ClsVal_Data 'データ変換 クラス => Int64
                IntLocal_Int64(0) = .Int64_Version_Major
                IntLocal_Int64(1) = .Int64_Version_Minor
                IntLocal_Int64(2) = .Int64_Version_Build
                IntLocal_Int64(3) = .Int64_MaxClientCount
                IntLocal_Int64(4) = .Int64_MaxUserCount
                IntLocal_Int64(5) = .Int64_UsedWriteDate
                IntLocal_Int64(6) = .Int64_UsedDate
            End With
            ' Uses the same upper index as ConvertWriteManagementData, so header and management
            ' blocks are passed the same length.
            ByteRef_Data = ChangeInt64ToByteDim(IntLocal_Int64, IntPrv_ManagementInfo_RecodeSize - 1)

            '返値設定
            ConvertWriteManagementRecodeData = True

        Catch ex As Exception
            '例外
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_WRITE_MANAGEMENT_DATA)
        Finally
        End Try
    End Function
#End Region
#End Region

End Class
