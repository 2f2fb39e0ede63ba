' Reads and writes search data for NSDDataFile: fixed-size search records, search keys split into
' linked branch blocks, a mirror table, and the file streams behind them.
' Write_CleateWriteSearchKeyData serializes a key object and cuts it into branches.
' Write_SearchKeyOneDataFile then gives each branch a record number, links the branches through
' before and after numbers, converts each one with ConvertWriteSearchDataInfoFile, and writes the
' first to the main search file and the rest to the sub file. GetSearchKeyOneDataRecodeList walks
' such a chain from its first record. Streams live in the shared ClsPrv_FileStream array indexed
' by file number, with open counts kept by OpenSearchFile and CloseSearchFile. Failures are
' reported through a False or Nothing result plus an error number set with SetErrorNo, which most
' methods first reset to success.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class NSDDataFile
    Implements IDisposable

    '検索は、同一データが発生した場合、登録順となります

#Region "インスタンス変数"
    '↓データ格納用ファイルストリーム
    '↓データ格納用ファイルストリームリスト
    '↓データファイルの開き方
    '↓データ格納用ファイルストリームクラスのカウンタ変数
    '↓検索情報の最大１データのブロックサイズ

    '↓構造体⇔バイト配列を変換する際のデータ再処理数

    '↓ファイルを処理毎に開くか・閉じるかの処理を行う

    '検索レコード情報の１レコードサイズ

    'Int64構造体サイズ
#End Region

#Region "検索情報管理"
#End Region

#Region "検索情報データ操作"

    ''' <summary>
    ''' 検索情報レコードの指定されたブロックを読み込み又は、書き込みを行います
    ''' </summary>
    ''' <param name="IntVal_ReadWrite"></param>
    ''' <param name="IntVal_FileNo"></param>
    ''' <param name="Int64Val_RecodeNo"></param>
    ''' <param name="Int64Val_ReadBlock"></param>
    ''' <param name="ByteRef_Data"></param>
    ''' <param name="BlnVal_ServerFile"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadWrite_SearchRecodeBlockData(ByVal IntVal_ReadWrite As NSD_FILE_READ_WRITE, _
                                                    ByVal IntVal_FileNo As NSD_FILE_NO, _
                                                    ByVal Int64Val_RecodeNo As Long, _
                                                    ByVal Int64Val_ReadBlock As Long, _
                                                    ByRef ByteRef_Data() As Byte, _
                                                    Optional ByVal BlnVal_ServerFile As Boolean = True) As Boolean
        '*******************************************************************
        'SearchInfoBlockData を読み込み又は、書き込みします
        '***ByteRef_Dataに関して***
        '*読込用*
        '引数に取得ファイルの先頭インデックス番号を持つ変数と格納用バイト配列を指定する
        'Remarks
        '*******************************************************************
        Dim FileStreamNo As NSD_FILE_NO
        ' Seeks to a 1-based record in the stream of the given file number, then either reads
        ' ReadBlock consecutive records into ByteRef_Data or writes the caller's whole array
        ' there, and may close the stream according to the open/close mode. It returns True only
        ' when the read or write finished; this method sets its own error number only when an
        ' exception is raised.
        Dim IntLoc_SearchRecodeInfo_RecodeSize As Integer
        Dim Int64Loc_SeekPos As Long

        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ReadWrite_SearchRecodeBlockData = False

        ' FileStreamNo is assigned before the Try because the Finally block also indexes the
        ' stream array with it.
        FileStreamNo = IntVal_FileNo

        Try
            ' Non-positive numbers leave at once, and number 1 lands in the Case 0, 1 branch,
            ' which does no I/O, so both return False; only numbers 2 and above touch a file.
            If IntVal_FileNo <= 0 Then
                Exit Try
            End If

            Select Case (IntVal_FileNo)
                Case 0, 1
                    'なにもしない
                Case Else

                    ' A stream already in the slot is reused; an empty slot is opened through
                    ' OpenFile_DataFile, and if that fails the method returns False.
                    If (ClsPrv_FileStream(FileStreamNo) Is Nothing = False) Then

                    ElseIf OpenFile_DataFile(FileStreamNo) = False Then
                        Exit Try
                    End If

                    IntLoc_SearchRecodeInfo_RecodeSize = IntPrv_SearchRecodeInfo_RecodeSize

                    ' Record numbers start at 1, so record n begins at (n - 1) times the record
                    ' size; with 64-byte records, record 3 starts at byte 128. Record 0 gives a
                    ' negative offset, which makes Seek throw and the method return False.
                    Int64Loc_SeekPos = (Int64Val_RecodeNo - 1) * IntLoc_SearchRecodeInfo_RecodeSize

                    ClsPrv_FileStream(FileStreamNo).Seek(Int64Loc_SeekPos, SeekOrigin.Begin)


                    Select Case (IntVal_ReadWrite)
                        Case NSD_FILE_READ_WRITE.FILE_READ

                            Dim ByteLoc_Data() As Byte '入れ物を作成
                            ' The buffer spans ReadBlock whole records: 64-byte records and 4
                            ' blocks give 256 bytes, indices 0 to 255. If the file ends sooner,
                            ' the unread tail keeps the zeros ReDim gave it.
                            ReDim ByteLoc_Data(IntLoc_SearchRecodeInfo_RecodeSize * Int64Val_ReadBlock - 1)

                            ClsPrv_FileStream(FileStreamNo).Read(ByteLoc_Data, 0, ByteLoc_Data.Length)

                            ' The caller gets a copy of the local buffer, so the array it passed
                            ' in is replaced rather than filled.
                            ByteRef_Data = ByteLoc_Data.Clone

                        Case NSD_FILE_READ_WRITE.FILE_WRITE

                            ' The write length comes from the caller's array, so an array two
                            ' records long overwrites two consecutive records from the seek
                            ' position; Flush runs before the Finally may close the stream.
                            ClsPrv_FileStream(FileStreamNo).Write(ByteRef_Data, 0, ByteRef_Data.Length)
                            ClsPrv_FileStream(FileStreamNo).Flush()

                    End Select

                    ReadWrite_SearchRecodeBlockData = True
                    Exit Try '念のため
            End Select

        Catch ex As Exception
            ' Any exception here, such as a failed seek, read or write, is reported through this
            ' error number, and the result stays False.
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_SEARCH_RECODE_BLOCK_DATA)
            Exit Try
        Finally
            'クライアントのみ処理終了後にクローズを行う
            'サーバーは常に開いた状態(but書き込み時はフラッシュを行う)
            Dim BlnType As Boolean = False

            ' NOT_CLIENT_CLOSE closes only when BlnVal_ServerFile is True, which is its default;
            ' OPEN_CLOSE always closes; any other mode leaves the stream open for the next call.
            Select Case IntPrv_EachTimeFileOpenClose
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_CLIENT_CLOSE
                    BlnType = BlnVal_ServerFile
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.OPEN_CLOSE
                    BlnType = True
            End Select

            ' The slot is cleared after Dispose so that the next call reopens the file through
            ' OpenFile_DataFile.
            If BlnType = True AndAlso ClsPrv_FileStream(FileStreamNo) Is Nothing = False Then
                ClsPrv_FileStream(FileStreamNo).Close()
                ClsPrv_FileStream(FileStreamNo).Dispose()
                ClsPrv_FileStream(FileStreamNo) = Nothing
            End If
        End Try

    End Function

#End Region

#Region "検索情報書き込み"

#Region "PrivateFunction"


    ''' <summary>
    ''' 検索情報レコードに登録されているブランチのデータを生成します。
    ''' </summary>
    ''' <param name="ClsRef_SearchArg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Write_CleateWriteSearchKeyData(ByRef ClsRef_SearchArg As NSD_SEARCH_ARGUMENT_INFO) As NSD_DATA_SearchDataInfo()
        ' Unpacks the search argument into its start key object, file info and search info index,
        ' and forwards them to the overload below, returning its result unchanged.
        Return Write_CleateWriteSearchKeyData(ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.FileInfo, ClsRef_SearchArg.SearchInfoNo)
    End Function

    ''' <summary>
    ''' 検索情報レコードに登録されているブランチのデータを生成します。
    ''' </summary>
    ''' <param name="ClsRef_Class"></param>
    ''' <param name="ClsVal_FileInfo"></param>
    ''' <param name="IntVal_SearchInfoNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Write_CleateWriteSearchKeyData(ByRef ClsRef_Class As Object, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_SearchInfoNo As Integer) As NSD_DATA_SearchDataInfo()
        ' Serializes the key object and splits the bytes into branch records whose payload fits
        ' one search-key block minus the block-info header. The branches are returned in order, or
        ' Nothing on any failure.
        Dim ByteLoc_All() As Byte

        Write_CleateWriteSearchKeyData = Nothing

        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ByteLoc_All = Nothing

            Dim IntLoc_MokuHyou As Integer                                                  '目標サイズ
            Dim IntLoc_All As Integer                                                       '全体サイズ

            Dim IntLoc_SearchDataList() As NSD_DATA_SearchDataInfo

            '1データのブランチ情報部のブロックサイズ－SearchDataBlockInfoのサイズを求める
            IntLoc_MokuHyou = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize - IntPrv_SearchDataBlockInfo_Size
            '生成するデータは基本的にSearchStartを元にする
            Dim Cls_NotMe(0) As Type
            ' The single entry in Cls_NotMe is passed to GetWriteData together with the key
            ' object; that call fills ByteLoc_All with the bytes to split, and a False result
            ' makes this function return Nothing.
            Cls_NotMe(0) = GetType(NSD_DATA_SearchKeyInfo)

            '基本データを生成する
            If GetWriteData(ClsRef_Class, Cls_NotMe, ByteLoc_All, 0) = False Then
                Exit Try
            End If

            '先に分割数を求める 大体ここでもかかる場合がある
            Dim IntLoc_DivCount As Integer
            Dim IntLoc_MoldNo As Integer

            Dim IntLoc_CopyedSize As Integer
            Dim IntLoc_SplitSize As Integer

            ' The branch count is the ceiling of total bytes over payload size. With a 100-byte
            ' block and a 44-byte header the payload is 56, so 130 bytes give 3 branches of 56, 56
            ' and 18 bytes. Zero bytes give zero branches and an empty array.
            IntLoc_DivCount = System.Math.Ceiling(ByteLoc_All.Length / IntLoc_MokuHyou)

            IntLoc_All = ByteLoc_All.Length
            IntLoc_CopyedSize = 0
            IntLoc_SplitSize = 0

            ReDim IntLoc_SearchDataList(IntLoc_DivCount - 1)

            For IntLoc_MoldNo = 0 To IntLoc_DivCount - 1
                ' Every branch is built from the key's Int64_RecodeNo. The cast throws if the
                ' object is not an NSD_DATA_SearchKeyInfo, which ends in this function's error
                ' number and a Nothing result.
                IntLoc_SearchDataList(IntLoc_MoldNo) = New NSD_DATA_SearchDataInfo(CType(ClsRef_Class, NSD_DATA_SearchKeyInfo).Int64_RecodeNo)

                With IntLoc_SearchDataList(IntLoc_MoldNo)

                    ' Each branch stores the full serialized length, while Int32_MyDataSize below
                    ' holds only that branch's own share.
                    .Cls_DataRecodeInfo.Int32_AllDataSize = ByteLoc_All.Length

                    ' Every branch takes a full payload except the last, which is cut down to the
                    ' bytes still left.
                    IntLoc_SplitSize = IntLoc_MokuHyou

                    If IntLoc_SplitSize > IntLoc_All Then
                        IntLoc_SplitSize = IntLoc_All
                    End If

                    If IntLoc_SplitSize > IntLoc_All Then
                        IntLoc_SplitSize = IntLoc_All
                    End If

                    'データブロックへデータをコピー
                    ReDim .Byte_Data(IntLoc_SplitSize - 1)

                    ' Copies from the running offset IntLoc_CopyedSize, so branch k receives the
                    ' bytes starting at k times the payload size.
                    System.Buffer.BlockCopy(ByteLoc_All, IntLoc_CopyedSize, .Byte_Data, 0, .Byte_Data.Length)

                    '自データサイズをセット
                    .Cls_DataRecodeInfo.Int32_MyDataSize = .Byte_Data.Length

                    ' After the last pass, IntLoc_CopyedSize equals the total length and
                    ' IntLoc_All is zero.
                    IntLoc_CopyedSize = IntLoc_CopyedSize + IntLoc_SplitSize
                    IntLoc_All = IntLoc_All - IntLoc_SplitSize
                End With
            Next

            Write_CleateWriteSearchKeyData = IntLoc_SearchDataList
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_WRITE_CLEATE_WRITE_SEARCH_KEY_DATA)
            Exit Try
        End Try

    End Function

    ''' <summary>
    ''' サーチキープロセス処理にて１ファイルへの書き込みを行う関数
    ''' </summary>
    ''' <param name="ClsRef_WriteData">作成されたデータ配列</param>
    ''' <param name="ClsVal_SearchArg">構造隊</param>
    ''' <param name="Int64Val_WriteSearckKeyRecodeNo">サーチキーレコードに書き込まれるレコード番号</param>
    ''' <param name="Int64Val_SourceDataRecodeNo">元データのレコード番号</param>
    ''' <returns>True/False</returns>
    ''' <remarks>検索情報の書き込みを行う</remarks>
    Private Function Write_SearchKeyOneDataFile(ByRef ClsRef_WriteData() As NSD_DATA_SearchDataInfo, _
                                                ByVal ClsVal_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                                ByVal Int64Val_WriteSearckKeyRecodeNo As Long, _
                                                ByVal Int64Val_SourceDataRecodeNo As Long) As Boolean
        '*******************************************************************
        '↓戻り値
        'ReadWrite_SearchKeyOneDataの戻り値

        'Remarks
        '*******************************************************************
        Dim ClsLoc_Fun_Temp01 As NSD_DATA_SearchDataRecodeInfo
        ' Assigns a record number to each branch, links the branches into a chain, gives all of
        ' them one chain ID, and writes them. The first branch goes to the main search file at the
        ' caller's record number, together with a mirror-table entry; the rest go to the sub file.
        ' Any failed write or exception returns False.
        Dim ClsLoc_Fun_Temp02 As NSD_DATA_SearchDataRecodeInfo
        Dim ClsLoc_Fun_Temp03 As NSD_DATA_SearchDataRecodeInfo
        'データデレート管理からおろした場合にダイナミック配列
        Dim Int64Loc_Fun_deLateManagementToRecode() As Long
        Dim IntLoc_Fun_deLateCount As Integer

        Dim IntLoc_Fun_i As Integer
        Dim Int64Loc_Fun_OneRecodeNo As Long

        Dim Int64Loc_Fun_LastRecodeNo As Long

        Dim ByteLoc_Write() As Byte


        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Write_SearchKeyOneDataFile = False
        Try
            'デレート管理からおろす
            Int64Loc_Fun_deLateManagementToRecode = Nothing
            IntLoc_Fun_deLateCount = 0
            ' The chain ID starts as the first branch's existing Int64_ID. Zero means there is no
            ' ID yet, and the linking loop below then supplies one.
            Int64Loc_Fun_LastRecodeNo = ClsRef_WriteData(0).Cls_DataRecodeInfo.Int64_ID

            ' Branch 0 always uses the caller's record number. Each later branch takes a freed
            ' sub-file number from DeleteManagement_GetRecodeNo, which also lowers the inactive
            ' count. When that call yields 0, the branch gets a new number from the incremented
            ' sub-record counter. Example: caller number 7, counter 10, nothing freed gives 7, 11,
            ' 12, and the counter ends at 12.
            For IntLoc_Fun_i = 0 To ClsRef_WriteData.Length - 1
                If IntLoc_Fun_i = 0 Then
                    Int64Loc_Fun_OneRecodeNo = Int64Val_WriteSearckKeyRecodeNo
                Else
                    Call DeleteManagement_GetRecodeNo(ClsVal_SearchArg.FileInfo, Int64Loc_Fun_OneRecodeNo)

                    If Int64Loc_Fun_OneRecodeNo = 0 Then
                        'デレート管理にデータがない
                        ClsPrv_Management_SearchFile.Int64_SearchSubDataCount += 1
                        Int64Loc_Fun_OneRecodeNo = ClsPrv_Management_SearchFile.Int64_SearchSubDataCount
                    Else
                        'デレート管理にデータあり
                        ClsPrv_Management_SearchFile.Int64_SearchSubDeActiveDataCount -= 1
                    End If
                End If

                ' The list grows by one per branch, so its length equals the branch count and
                ' index i belongs to branch i.
                ReDim Preserve Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_deLateCount)
                Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_deLateCount) = Int64Loc_Fun_OneRecodeNo
                IntLoc_Fun_deLateCount = IntLoc_Fun_deLateCount + 1

            Next

            '前後関係を書き込む
            For IntLoc_Fun_i = Int64Loc_Fun_deLateManagementToRecode.Length - 1 To 0 Step -1
                With ClsRef_WriteData(IntLoc_Fun_i).Cls_DataRecodeInfo
                    .Int64_BeforeRecodeNo = 0
                    .Int64_AfterRecodeNo = 0

                    If IntLoc_Fun_i = 0 Then
                        '先頭データ
                        ClsLoc_Fun_Temp01 = ClsRef_WriteData(IntLoc_Fun_i).Cls_DataRecodeInfo
                        If Int64Loc_Fun_deLateManagementToRecode.Length - 1 > IntLoc_Fun_i Then
                            ClsLoc_Fun_Temp01.Int64_AfterRecodeNo = Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_i + 1)
                        End If
                        ClsLoc_Fun_Temp01 = Nothing
                    ElseIf IntLoc_Fun_i = Int64Loc_Fun_deLateManagementToRecode.Length - 1 Then
                        '最終データ
                        ClsLoc_Fun_Temp02 = ClsRef_WriteData(IntLoc_Fun_i).Cls_DataRecodeInfo
                        If IntLoc_Fun_i > 0 Then
                            ClsLoc_Fun_Temp02.Int64_BeforeRecodeNo = Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_i - 1)
                        End If
                        ClsLoc_Fun_Temp02 = Nothing

                    Else
                        '途中データ
                        ClsLoc_Fun_Temp03 = ClsRef_WriteData(IntLoc_Fun_i).Cls_DataRecodeInfo
                        If IntLoc_Fun_i > 0 Then
                            ClsLoc_Fun_Temp03.Int64_BeforeRecodeNo = Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_i - 1)
                        End If

                        If Int64Loc_Fun_deLateManagementToRecode.Length - 1 > IntLoc_Fun_i Then
                            ClsLoc_Fun_Temp03.Int64_AfterRecodeNo = Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_i + 1)
                        End If
                        ClsLoc_Fun_Temp03 = Nothing
                    End If
                    ' The loop runs from the last index down, so a zero chain ID is replaced by
                    ' the last allocated number (12 in the example above). Every branch is then
                    ' stamped with that same ID.
                    If Int64Loc_Fun_LastRecodeNo = 0 Then
                        Int64Loc_Fun_LastRecodeNo = Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_i)
                    End If
                    ClsRef_WriteData(IntLoc_Fun_i).Cls_DataRecodeInfo.Int64_ID = Int64Loc_Fun_LastRecodeNo
                End With

            Next

            'デレート管理から落としたデータへの書き込み
            For IntLoc_Fun_i = 0 To Int64Loc_Fun_deLateManagementToRecode.Length - 1
                ' Each branch is converted into a fresh zero-filled buffer of exactly one
                ' search-key block.
                Erase ByteLoc_Write
                ReDim ByteLoc_Write(ClsVal_SearchArg.FileInfo.SearchInfo(ClsVal_SearchArg.SearchInfoNo).SearchKeyOneDataBlockSize - 1)
                'データをコンバートする
                Call ConvertWriteSearchDataInfoFile(ClsRef_WriteData(IntLoc_Fun_i), ByteLoc_Write)

                ' Only the first branch goes to the main search file and gets a mirror-table entry
                ' mapping the source record number to it. Writes made before a failure stay in the
                ' files, and the counter changes from the allocation loop have already been
                ' applied.
                If IntLoc_Fun_i = 0 Then
                    If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                               ClsVal_SearchArg.FileInfo.SearchFileNo, _
                                               ClsVal_SearchArg.FileInfo.SearchInfo(ClsVal_SearchArg.SearchInfoNo).SearchKeyOneDataBlockSize, _
                                               Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_i), _
                                               ByteLoc_Write, _
                                               True, _
                                               0) = False Then
                        Exit Try
                    End If

                    If WriteSearchMirrorTable(ClsVal_SearchArg.FileInfo, Int64Val_SourceDataRecodeNo, Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_i)) = False Then
                        Exit Try
                    End If
                Else

                    If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                   ClsVal_SearchArg.FileInfo.SearchSubFileNo, _
                                                   ClsVal_SearchArg.FileInfo.SearchInfo(ClsVal_SearchArg.SearchInfoNo).SearchKeyOneDataBlockSize, _
                                                   Int64Loc_Fun_deLateManagementToRecode(IntLoc_Fun_i), _
                                                   ByteLoc_Write, _
                                                   True, _
                                                   0) = False Then
                        Exit Try
                    End If
                End If
            Next

            Write_SearchKeyOneDataFile = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_WRITE_SEARCH_KEY_ONE_DATA_FILE)
            Exit Try
        End Try

    End Function

    ''' <summary>
    ''' 構造体をバイト配列に変換する関数
    ''' </summary>
    ''' <param name="ClsVal_SearchDataInfo">構造体</param>
    ''' <param name="ByteRef_Data">書き込むバイト配列</param>
    ''' <returns>True/False</returns>
    ''' <remarks>構造体をバイト配列に変換する</remarks>
    Private Function ConvertWriteSearchDataInfoFile(ByVal ClsVal_SearchDataInfo As NSD_DATA_SearchDataInfo, ByRef ByteRef_Data() As Byte) As Boolean
        ' Lays out one branch in the block. The Int64 source record, ID, before and after numbers
        ' go at offsets 0, 8, 16 and 24. Int32_AllDataSize, Int32_MyDataSize and Int32_UseData go
        ' at 32, 36 and 40. The payload starts at 44. BitConverter writes in the machine's byte
        ' order, and the target must hold 44 bytes plus the payload.
        Dim ByteLoc_Data() As Byte
        Dim ByteLoc_Data2() As Byte

        Dim IntLoc_Fun_SortCount As Integer

        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ConvertWriteSearchDataInfoFile = False

        Try
            ' The conversion is tried up to IntPrv_StructureToPtrRetryCount times, and success
            ' sets the count to 0 to stop. A count of 0 or less still runs the body once, because
            ' Do ... Loop Until tests after the body.
            IntLoc_Fun_SortCount = IntPrv_StructureToPtrRetryCount
            Do
                Try
                    ByteLoc_Data = Nothing
                    ByteLoc_Data2 = Nothing
                    'データブロックへデータをコピー

                    With ClsVal_SearchDataInfo.Cls_DataRecodeInfo
                        ByteLoc_Data = System.BitConverter.GetBytes(.Int64_SourceRecodeNo)
                        System.Buffer.BlockCopy(ByteLoc_Data, 0, ByteRef_Data, 0, ByteLoc_Data.Length)

                        ByteLoc_Data = System.BitConverter.GetBytes(.Int64_ID)
                        System.Buffer.BlockCopy(ByteLoc_Data, 0, ByteRef_Data, 8, ByteLoc_Data.Length)

                        ByteLoc_Data = System.BitConverter.GetBytes(.Int64_BeforeRecodeNo)
                        System.Buffer.BlockCopy(ByteLoc_Data, 0, ByteRef_Data, 16, ByteLoc_Data.Length)

                        ByteLoc_Data = System.BitConverter.GetBytes(.Int64_AfterRecodeNo)
                        System.Buffer.BlockCopy(ByteLoc_Data, 0, ByteRef_Data, 24, ByteLoc_Data.Length)

                        ByteLoc_Data2 = System.BitConverter.GetBytes(.Int32_AllDataSize)
                        System.Buffer.BlockCopy(ByteLoc_Data2, 0, ByteRef_Data, 32, ByteLoc_Data2.Length)

                        ByteLoc_Data2 = System.BitConverter.GetBytes(.Int32_MyDataSize)
                        System.Buffer.BlockCopy(ByteLoc_Data2, 0, ByteRef_Data, 36, ByteLoc_Data2.Length)

                        ByteLoc_Data2 = System.BitConverter.GetBytes(.Int32_UseData)
                        System.Buffer.BlockCopy(ByteLoc_Data2, 0, ByteRef_Data, 40, ByteLoc_Data2.Length)

                        '自データをコピー
                        System.Buffer.BlockCopy(ClsVal_SearchDataInfo.Byte_Data, 0, ByteRef_Data, 44, ClsVal_SearchDataInfo.Byte_Data.Length)
                    End With
                    IntLoc_Fun_SortCount = 0
                    ConvertWriteSearchDataInfoFile = True
                Catch ex As Exception
                    ' A failed attempt is swallowed here and retried; when every attempt fails,
                    ' the function returns False without setting an error number.
                    IntLoc_Fun_SortCount = IntLoc_Fun_SortCount - 1
                End Try
            Loop Until IntLoc_Fun_SortCount <= 0
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_WRITE_SEARCH_DATA_INFO_FILE)
            Exit Try
        End Try

    End Function

    ''' <summary>
    ''' 検索情報ミラーテーブルへの書き込みを行います。
    ''' </summary>
    ''' <param name="ClsVal_FileInfo"></param>
    ''' <param name="Int64Val_RecodeNo"></param>
    ''' <param name="IntVal_SearchKeyRecodeNo"></param>
    ''' <returns>True：書き込み成功/False：書き込み失敗</returns>
    ''' <remarks>検索情報ミラーテーブルへ書き込みを行う</remarks>
    Private Function WriteSearchMirrorTable(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal Int64Val_RecodeNo As Long, ByVal IntVal_SearchKeyRecodeNo As Long) As Boolean
        ' ClsVal_FileInfo ・・・ 対象ファイル情報
        ' Int64Val_RecodeNo ・・・ 対象レコード番号
        ' IntVal_SearchKeyRecodeNo ・・・ 検索サーチキーのレコード番号
        '*******************************************************************
        '戻り値
        'True：書き込み成功
        'False：書き込み失敗

        '機能
        '対象レコード番号の位置へ検索サーチキーのレコード番号を書き込む
        '*******************************************************************
        Dim Int64Loc_Data As Long
        ' Stores a search-key record number in the mirror file SearchFileNoM, in the 8-byte-wide
        ' slot of the given source record number.
        Dim Int64Loc_SeekPos As Long
        Dim ByteLoc_WriteData() As Byte

        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        WriteSearchMirrorTable = False

        Try
            ' Slots start at 1: with 8-byte entries, source record 5 is written at byte 32.
            Int64Loc_Data = (Int64Val_RecodeNo - 1) * IntPrv_Int64Size
            Int64Loc_SeekPos = Int64Loc_Data

            ' The SearchFileNoM stream is not opened here; an empty slot throws and returns False
            ' with this function's error number.
            ClsPrv_FileStream(ClsVal_FileInfo.SearchFileNoM).Seek(Int64Loc_SeekPos, SeekOrigin.Begin)
            ByteLoc_WriteData = ChangeInt64ToByteDim(New Long() {IntVal_SearchKeyRecodeNo}, 0)
            ClsPrv_FileStream(ClsVal_FileInfo.SearchFileNoM).Write(ByteLoc_WriteData, 0, ByteLoc_WriteData.Length)
            ClsPrv_FileStream(ClsVal_FileInfo.SearchFileNoM).Flush()

            WriteSearchMirrorTable = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_WRITE_SEARCH_MIRROR_TABLE)
            Exit Try
        End Try

    End Function

#End Region

#End Region

#Region "サーチキーデータ読込み"

#Region "PrivateFunction"
    ''' <summary>
    ''' サーチキーの１データ分のレコード一覧の読込みを行う
    ''' </summary>
    ''' <param name="ClsVal_FileInfo">ファイル情報</param>
    ''' <param name="IntVal_SearchInfoNo">検索情報番号</param>
    ''' <param name="Int64Val_ReadRecodeNo">読込み開始レコード番号</param>
    ''' <param name="Int64Ref_RecodeList">データブランチ一覧</param>
    ''' <param name="IntRef_RecodeMainOrSubList">データブランチ一覧のキーがMain・Sub(0/1)</param>
    ''' <returns></returns>
    ''' <remarks>サーチキーのナビゲーションを行う</remarks>
    Private Function GetSearchKeyOneDataRecodeList(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                                   ByVal IntVal_SearchInfoNo As Integer, _
                                                   ByVal Int64Val_ReadRecodeNo As Long, _
                                                   ByRef Int64Ref_RecodeList() As Long, _
                                                   ByRef IntRef_RecodeMainOrSubList() As Integer) As Boolean
        ' Walks one key's branch chain from a start record, following each header's after link
        ' until it reads 0. It returns the visited record numbers plus a parallel list that marks
        ' each one as main (0) or sub (1) file.
        Dim IntLoc_Fun_FileNumber As Integer
        Dim ByteLoc_Fun_Data() As Byte
        Dim Int64Loc_Fun_NowReadRecodeNo As Long
        Dim IntLoc_Fun_ReadSearckInfoSize As Integer
        Dim Int64Loc_Fun_Long() As Long
        Dim IntLoc_Fun_Int() As Integer
        Dim IntLoc_Fun_Counter As Integer
        Dim IntLoc_Fun_RetryCount As Integer

        Dim ClsLoc_SearchRecodeInfoKey As NSD_DATA_SearchDataRecodeInfo
        Dim IntPtrLoc_Fun_Data As IntPtr
        IntPtrLoc_Fun_Data = Nothing

        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        GetSearchKeyOneDataRecodeList = False
        Try
            Int64Loc_Fun_NowReadRecodeNo = Int64Val_ReadRecodeNo

            ' Both outputs are cleared first, so a failure leaves the caller with Nothing in each.
            Int64Ref_RecodeList = Nothing
            IntRef_RecodeMainOrSubList = Nothing

            Int64Loc_Fun_Long = Nothing
            IntLoc_Fun_Int = Nothing
            IntLoc_Fun_Counter = 0

            IntLoc_Fun_ReadSearckInfoSize = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize

            ' A start record of 0 ends the loop at once, and the function then returns True with
            ' both lists Nothing. Otherwise each pass reads one search-key block, and a failed
            ' read returns False.
            Do 'データブランチ一覧に対してデータレコードナビゲーションを行う
                'データがまだある場合、
                If Int64Loc_Fun_NowReadRecodeNo = 0 Then Exit Do

                ReDim Preserve Int64Loc_Fun_Long(IntLoc_Fun_Counter)
                ReDim Preserve IntLoc_Fun_Int(IntLoc_Fun_Counter)
                Int64Loc_Fun_Long(IntLoc_Fun_Counter) = Int64Loc_Fun_NowReadRecodeNo

                'データブランチ一覧に対してデータレコードナビゲーションを行う
                If IntLoc_Fun_Counter = 0 Then
                    ' Only the first record sits in the main search file; every later branch was
                    ' written to the sub file by Write_SearchKeyOneDataFile.
                    IntLoc_Fun_FileNumber = ClsVal_FileInfo.SearchFileNo
                    IntLoc_Fun_Int(IntLoc_Fun_Counter) = 0
                Else
                    IntLoc_Fun_FileNumber = ClsVal_FileInfo.SearchSubFileNo
                    IntLoc_Fun_Int(IntLoc_Fun_Counter) = 1
                End If
                IntLoc_Fun_Counter = IntLoc_Fun_Counter + 1

                'データブランチの情報部を読み込み、使用される「自レコード番号」をセットする()
                Erase ByteLoc_Fun_Data

                'データの読込み
                If ReadWrite_Data(NSD_FILE_READ_WRITE.FILE_READ, _
                                  IntLoc_Fun_FileNumber, _
                                  Int64Loc_Fun_NowReadRecodeNo, _
                                  ByteLoc_Fun_Data, _
                                  True, _
                                  IntLoc_Fun_ReadSearckInfoSize) = False Then
                    'データの読込み失敗の為抜ける
                    Exit Try
                End If

                ClsLoc_SearchRecodeInfoKey = Nothing
                IntLoc_Fun_RetryCount = IntPrv_StructureToPtrRetryCount
                IntPtrLoc_Fun_Data = Nothing
                ' The block header is unmarshalled by copying the bytes to unmanaged memory and
                ' calling PtrToStructure. The Finally frees that memory on every attempt, and the
                ' copy needs a read buffer at least one block long.
                Do
                    Try
                        IntPtrLoc_Fun_Data = Marshal.AllocHGlobal(IntLoc_Fun_ReadSearckInfoSize)
                        Marshal.Copy(ByteLoc_Fun_Data, 0, IntPtrLoc_Fun_Data, IntLoc_Fun_ReadSearckInfoSize)
                        ClsLoc_SearchRecodeInfoKey = CType(Marshal.PtrToStructure(IntPtrLoc_Fun_Data, GetType(NSD_DATA_SearchDataRecodeInfo)), NSD_DATA_SearchDataRecodeInfo)
                        IntLoc_Fun_RetryCount = 0
                    Catch ex As Exception
                        IntLoc_Fun_RetryCount = IntLoc_Fun_RetryCount - 1
                    Finally
                        If IntPtrLoc_Fun_Data <> IntPtr.Zero Then
                            Marshal.FreeHGlobal(IntPtrLoc_Fun_Data)
                            IntPtrLoc_Fun_Data = Nothing
                        End If
                    End Try
                Loop Until IntLoc_Fun_RetryCount <= 0

                ' The header's after link picks the next record; the last branch stores 0, which
                ' ends the walk.
                Int64Loc_Fun_NowReadRecodeNo = ClsLoc_SearchRecodeInfoKey.Int64_AfterRecodeNo

            Loop

            Int64Ref_RecodeList = Int64Loc_Fun_Long
            IntRef_RecodeMainOrSubList = IntLoc_Fun_Int
            GetSearchKeyOneDataRecodeList = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_KEY_ONE_DATA_RECODE_LIST)
            Exit Try
        End Try
    End Function
#End Region

#End Region

#Region "検索情報ファイル管理用"
    ''' <summary>
    ''' Raises the open count for the file number and, depending on the open style, makes sure its
    ''' slot holds a read/write stream for the path. Under StartOpen_EndClose it first tries to
    ''' reuse a stream already recorded in ClsPrv_FileStreamList for that number. Other styles only
    ''' change the count. Any exception returns False with an error number.
    ''' </summary>
    Private Function OpenSearchFile(ByVal IntVal_FileNo As NSD_FILE_NO, ByVal StrVal_FullPath As String, ByVal IntVal_No As Integer) As Boolean
        'データファイルを開く
        'Parameter
        'ファイル番号
        'StrVal_FullPath…フルパス
        'IntVal_No…格納ファイルのインデックスナンバー
        'Remarks

        Dim IntLoc_Fun_Count As Integer
        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        OpenSearchFile = False
        Try
            'OpenFileの数カウントアップ
            IntPrv_OpenFileStreamClassCounter(IntVal_FileNo) += 1


            ' The count is raised before any open, so it also counts calls whose open then throws;
            ' CloseSearchFile lowers the same count.
            Select Case (IntPrv_OpenStyle)
                ' Streams are opened with OpenOrCreate, read/write access, read/write sharing, an
                ' 8-byte buffer and the random-access hint. In this style, a stream already in the
                ' slot is kept whatever its path.
                Case NSD_DATA_OPEN_STYLE.EachTime_OpenClose
                    '一回ごとにへの読込み書き込み
                    If (ClsPrv_FileStream(IntVal_FileNo) Is Nothing = True) Then
                        'オープンされていない場合にのみオープンし、プロセス終了時にクローズする
                        ClsPrv_FileStream(IntVal_FileNo) = New FileStream(StrVal_FullPath, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite, 8, FileOptions.RandomAccess)
                    End If
                Case NSD_DATA_OPEN_STYLE.StartOpen_EndClose
                    'プロセス起動からプロセスが終了するまで開き続ける

                    Dim ClsLoc_FileStreamInfo As NSD_DataFile_FileStreamInfo = Nothing
                    Dim BlnLoc_Flg As Boolean = False
                    ' The slot is refreshed when it is empty or names another path. This
                    ' comparison is case-sensitive, while the list search below ignores case.
                    If (ClsPrv_FileStream(IntVal_FileNo) Is Nothing = True OrElse _
                        ClsPrv_FileStream(IntVal_FileNo).Name <> StrVal_FullPath) Then
                        'ファイルストリームがオープンされていない場合
                        'プロセス中にオープンしたファイルがあるかを調べ、
                        '同じファイルがある場合にそれを引き出し有効にする

                        If (ClsPrv_FileStreamList Is Nothing = False) Then
                            ' The list entry at this file number holds an FS array of earlier
                            ' streams, and a stream whose name matches is put into the slot
                            ' instead of opening the file again.
                            ClsLoc_FileStreamInfo = CType(ClsPrv_FileStreamList(IntVal_FileNo), NSD_DataFile_FileStreamInfo)
                            If (ClsLoc_FileStreamInfo.FS Is Nothing = False) Then

                                For IntLoc_Fun_Count = 0 To ClsLoc_FileStreamInfo.FS.Length - 1
                                    If ClsLoc_FileStreamInfo.FS(IntLoc_Fun_Count).Name.ToUpper = StrVal_FullPath.ToUpper Then
                                        ClsPrv_FileStream(IntVal_FileNo) = Nothing
                                        ClsPrv_FileStream(IntVal_FileNo) = ClsLoc_FileStreamInfo.FS(IntLoc_Fun_Count)
                                        BlnLoc_Flg = True
                                        Exit For
                                    End If
                                Next
                                If BlnLoc_Flg = False Then
                                    '同じファイルがなかった場合
                                    ClsPrv_FileStream(IntVal_FileNo) = Nothing
                                End If
                            Else
                                'プロセス中にオープンしたファイルが存在しない場合
                                ClsPrv_FileStream(IntVal_FileNo) = Nothing
                            End If

                        ElseIf (ClsPrv_FileStream(IntVal_FileNo) Is Nothing = False) Then
                            ' When there is no list, a stream for another path is closed before a
                            ' new one is opened.
                            ClsPrv_FileStream(IntVal_FileNo).Close()
                            ClsPrv_FileStream(IntVal_FileNo).Dispose()
                            ClsPrv_FileStream(IntVal_FileNo) = Nothing
                        End If

                    End If

                    ' A fresh stream is appended to the list entry's FS array, which grows by one;
                    ' with no list entry, the stream is kept only in the slot.
                    If (ClsPrv_FileStream(IntVal_FileNo) Is Nothing = True) Then
                        'オープンされていない場合にのみオープンし、プロセス終了時にクローズする
                        ClsPrv_FileStream(IntVal_FileNo) = New FileStream(StrVal_FullPath, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite, 8, FileOptions.RandomAccess)

                        Dim IntLoc_Index As Integer = 0
                        If (ClsLoc_FileStreamInfo Is Nothing = False AndAlso ClsLoc_FileStreamInfo.FS Is Nothing = False) Then
                            IntLoc_Index = ClsLoc_FileStreamInfo.FS.Length
                        End If
                        If (ClsLoc_FileStreamInfo Is Nothing = False) Then
                            ReDim Preserve ClsLoc_FileStreamInfo.FS(IntLoc_Index)
                            ClsLoc_FileStreamInfo.FS(IntLoc_Index) = ClsPrv_FileStream(IntVal_FileNo)
                        End If
                    End If
            End Select

            OpenSearchFile = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_FILE_NOT_OPEN)
            Exit Try
        End Try
    End Function

    ''' <summary>
    ''' Lowers the open count without going below 0 and closes the stream only when three things
    ''' hold: the count reaches 0, the style is not StartOpen_EndClose, and a stream exists. Two
    ''' opens need two closes, and under StartOpen_EndClose the stream stays open.
    ''' </summary>
    Private Function CloseSearchFile(ByVal IntVal_FileNo As NSD_FILE_NO) As Boolean
        'データファイルを閉じる
        'Parameter
        'ファイル番号
        'Remarks
        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        CloseSearchFile = False
        Try
            'OpenFileの数カウントダウン
            If (IntPrv_OpenFileStreamClassCounter(IntVal_FileNo) > 0) Then
                IntPrv_OpenFileStreamClassCounter(IntVal_FileNo) -= 1
            End If

            'カウンタが0で、開き続ける対象でない場合にのみクローズする
            If (IntPrv_OpenFileStreamClassCounter(IntVal_FileNo) = 0 AndAlso _
                IntPrv_OpenStyle <> NSD_DATA_OPEN_STYLE.StartOpen_EndClose AndAlso _
                ClsPrv_FileStream(IntVal_FileNo) Is Nothing = False) Then
                'オープンされている場合にのみクローズする
                ClsPrv_FileStream(IntVal_FileNo).Close()
                ClsPrv_FileStream(IntVal_FileNo).Dispose()
                ClsPrv_FileStream(IntVal_FileNo) = Nothing
            End If

            CloseSearchFile = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_FILE_NOT_CLOSE)
            Exit Try
        End Try
    End Function
#End Region

#Region "検索情報ファイルRead用"
    ''' <summary>
    ''' Reads the search record at IntVal_RecodeNo from SearchFileNoS, then loads the start and end
    ''' keys, in that order, through ReadSearchKeyTable using the record's start and end record
    ''' numbers. A failure at any step returns False, and outputs filled by earlier steps stay in
    ''' place.
    ''' </summary>
    Public Function ReadSearchKeyRecodeManagement(ByRef ClsRef_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                                  ByVal IntVal_RecodeNo As Long, _
                                                  ByRef ClsRef_SearchRecodeInfo As NSD_DATA_SearchRecodeInfo, _
                                                  ByRef ClsRef_Start_SearchKey As NSD_DATA_SearchKeyInfo, _
                                                  ByRef ClsRef_End_SearchKey As NSD_DATA_SearchKeyInfo, _
                                                  Optional ByVal BlnVal_SetObject As Boolean = True) As Boolean
        'サーチキーレコードに登録してある検索開始キーの読込み
        'Parameter

        'Remarks

        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ReadSearchKeyRecodeManagement = False

        Try
            '読込開始キーを読込む
            'SearchFileNoSにすべての情報が入っている
            If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_READ, _
                                          ClsRef_SearchArg.FileInfo.SearchFileNoS, _
                                          IntVal_RecodeNo, _
                                          ClsRef_SearchRecodeInfo, _
                                          True) = False Then
                Exit Try
            End If

            'スタートブランチ
            If ReadSearchKeyTable(ClsRef_SearchArg, _
                                  ClsRef_SearchRecodeInfo.Int64_StartRecodeNo, _
                                  ClsRef_Start_SearchKey, _
                                  BlnVal_SetObject) = False Then
                '失敗
                Exit Try
            End If

            'エンドブランチ
            If ReadSearchKeyTable(ClsRef_SearchArg, _
                                  ClsRef_SearchRecodeInfo.Int64_EndRecodeNo, _
                                  ClsRef_End_SearchKey, _
                                  BlnVal_SetObject) = False Then
                '失敗
                Exit Try
            End If

            ReadSearchKeyRecodeManagement = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_SEARCH_KEY_RECODE_MANAGEMENT)
            Exit Try
        End Try

    End Function
    ''' <summary>
    ''' Runs the same three steps as the overload above, but with the file info, search info and
    ''' index passed separately, and with its own error number on an exception.
    ''' </summary>
    Public Function ReadSearchKeyRecodeManagement(ByRef ClsRef_FileInfo As NSD_DataFileInfo, _
                                                  ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_INFO, _
                                                  ByVal IntVal_SearchInfoNo As Integer, _
                                                  ByVal IntVal_RecodeNo As Long, _
                                                  ByRef ClsRef_SearchRecodeInfo As NSD_DATA_SearchRecodeInfo, _
                                                  ByRef ClsRef_Start_SearchKey As NSD_DATA_SearchKeyInfo, _
                                                  ByRef ClsRef_End_SearchKey As NSD_DATA_SearchKeyInfo, _
                                                  Optional ByVal BlnVal_SetObject As Boolean = True) As Boolean
        'サーチキーレコードに登録してある検索開始キーの読込み
        'Parameter

        'Remarks

        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ReadSearchKeyRecodeManagement = False

        Try
            '読込開始キーを読込む
            'ClsRef_FileInfo.SearchFileNoSにすべての情報が入っている
            If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_READ, _
                                          ClsRef_FileInfo.SearchFileNoS, _
                                          IntVal_RecodeNo, _
                                          ClsRef_SearchRecodeInfo, _
                                          True) = False Then
                Exit Try
            End If

            'とりあえず自分のスタートブランチを全てロードする
            '自データをセットする
            'スタートブランチ
            If ReadSearchKeyTable(ClsRef_FileInfo, _
                                  ClsVal_SearchInfo, _
                                  IntVal_SearchInfoNo, _
                                  ClsRef_SearchRecodeInfo.Int64_StartRecodeNo, _
                                  ClsRef_Start_SearchKey, _
                                  BlnVal_SetObject) = False Then
                '失敗
                Exit Try
            End If

            'とりあえず自分のエンドブランチを全てロードする
            '自データをセットする
            'エンドブランチ
            If ReadSearchKeyTable(ClsRef_FileInfo, _
                                  ClsVal_SearchInfo, _
                                  IntVal_SearchInfoNo, _
                                  ClsRef_SearchRecodeInfo.Int64_EndRecodeNo, _
                                  ClsRef_End_SearchKey, _
                                  BlnVal_SetObject) = False Then
                '失敗
                Exit Try
            End If

            ReadSearchKeyRecodeManagement = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_SEARCH_KEY_RECODE_MANAGEMENT01)
            Exit Try
        End Try

    End Function


#End Region

#Region "定型使用関数"



    ''' <summary>
    ''' For each search info, finds the record number among the values of that info's SearchDataList
    ''' entry and removes the first match. It stops at the first list lacking the number and returns
    ''' False, and removals already made stay done. With no search infos it returns the default
    ''' False.
    ''' </summary>
    Private Function DeleteOneSearchInfoData(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                             ByVal Int64Val_RecodeNo As Long) As Boolean
        Dim IntLoc_Fun_Cou As Integer
        Dim IntLoc_Fun_DeleteLocation As Integer

        'エラーコード初期化
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            If (ClsVal_FileInfo.SearchInfo Is Nothing = False) Then
                With ClsVal_FileInfo
                    If (.SearchInfo Is Nothing = False) Then
                        For IntLoc_Fun_Cou = 0 To .SearchInfo.Length - 1
                            '一つの検索データで削除を試みる
                            IntLoc_Fun_DeleteLocation = ClsVal_FileInfo.SearchDataList(.SearchInfo(IntLoc_Fun_Cou).Index).IndexOfValue(Int64Val_RecodeNo)
                            If IntLoc_Fun_DeleteLocation <> -1 Then
                                ClsVal_FileInfo.SearchDataList(.SearchInfo(IntLoc_Fun_Cou).Index).RemoveAt(IntLoc_Fun_DeleteLocation)
                                DeleteOneSearchInfoData = True
                            Else
                                DeleteOneSearchInfoData = False
                                Exit Try
                            End If
                        Next
                    End If
                End With
            End If

        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DELETE_ONE_SEARCH_INFO_DATA)
            Exit Try
        End Try
    End Function
#End Region

End Class
