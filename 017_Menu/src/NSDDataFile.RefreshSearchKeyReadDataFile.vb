' Writes one named field into every header record of a slip and stores those records and their
' search entries under the management lock. It also rebuilds a data file's search keys by deleting
' the key files and rescanning every record, and reads records back into objects, optionally
' following link IDs stored in the first record into further files. The write and rebuild paths
' open the management file and lock it on a file number; files are closed and the lock released in
' Finally. Records are split into fixed-size blocks by Write_CleateWriteData and passed back with
' their blocks to ConnectionData. Failures surface as a False result plus the error number set
' with SetErrorNo, which most methods reset to success on entry. Rebuild progress goes out through
' SearchKeyRefreshOneData, whose info object is checked for a stop flag before each record.
Partial Public Class NSDDataFile
    Implements IDisposable

    ''' <summary>
    ''' Raised by RefreshSearchKey once for each record it reads, deleted or not, with the shared
    ''' progress info whose finished count already includes that record.
    ''' </summary>
    Public Event SearchKeyRefreshOneData As SearchKeyRefreshOneDataEventHandler

    ''' <summary>
    ''' 全てのデータ項目を書き込み、その後、全てのデータ項目を外部ファイルから読み込みクラス項目に再設定する
    ''' </summary>
    ''' <param name="ClsRef_DenpyouDataInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Write_DenpyouHeaderOneFiledData(ByRef ClsRef_DenpyouDataInfo As NSD_DENPYOU_DATA_STYLE_INFO, _
                                                    ByVal StrVal_FieldName As String, _
                                                    ByVal ObjVal_Value As Object) As Boolean
        Dim BlnRtn As Boolean = False
        Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' Set only after Lock_Management succeeds, so Finally releases only a lock this call
        ' actually took.
        Dim BlnLock As Boolean = False
        ' Read in Finally, so it must hold a valid file number before anything can fail; it stays
        ' 0 if the header list cannot be read.
        Dim IntMngNo As Integer = 0

        Try

            ' The first header file's number selects the management lock. Every header data file
            ' is closed in Finally.
            IntMngNo = CType(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0), Integer)

            ''データファイルを開く
            If Me.OpenFile_Management = True Then
                ' Every header file must open before the lock is taken; one failure abandons the
                ' write with False, and Finally still closes the whole list.
                For LngCnt0 As Integer = 0 To ClsRef_DenpyouDataInfo.Int_HeaderFileNo.Length - 1
                    If Me.OpenFile_DataFile(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(LngCnt0)) = False Then GoTo LNEXT
                Next


                ''ロック！
                If Me.Lock_Management(ClsPrv_FileInfo(IntMngNo).FileNo) = True Then
                    BlnLock = True

                    Dim IntCopyInfoNo As Integer = 0
                    ' Called while the lock is held, so nothing else can change the header data
                    ' between this read and the writes below; IntCopyInfoNo is later reused as the
                    ' per-header style number.
                    Call Me.Read_DenpyouFile(ClsRef_DenpyouDataInfo, IntCopyInfoNo, NSD_DENPYOU_READ_STYLE.STYLE_HEADER)

                    Dim IntSetCount As Integer = 0
                    ''いくつセットするのかを確認する 2012/04/13 Add
                    IntSetCount = ClsRef_DenpyouDataInfo.Cls_HeaerData.Length

                    ''読み込み前のクラスを保管
                    Dim ObjClass() As Object = CType(ClsRef_DenpyouDataInfo.Cls_HeaerData.Clone, Object())

                    ' A slip with no record numbers gets a zero-filled array, and a zero number
                    ' sends each header down the insert path instead of the update path.
                    If ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo Is Nothing Then
                        ReDim ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntSetCount)
                    End If
                    ' This is the same array object as Int64_HeaderRecodeNo, not a copy, so the ID
                    ' stamped on each block is the header's current record number.
                    Dim Int64_NowWriteNo() As Long = ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo
                    Dim Int32_NowWriteChangeCount() As Integer = Nothing
                    ' Change counts go into a new array and are copied to the slip only after the
                    ' loop finishes, so an exit partway through leaves the slip's stored counts as
                    ' they were.
                    ReDim Int32_NowWriteChangeCount(ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo.Length - 1)
                    ' Both entries stay USE_UNKNOWN and the same array is passed to
                    ' Write_OneDataFile for every header.
                    Dim UseKind(1) As NSD_DATA_USE_KIND
                    UseKind(0) = NSD_DATA_USE_KIND.USE_UNKNOWN
                    UseKind(1) = NSD_DATA_USE_KIND.USE_UNKNOWN

                    For LngCnt1 As Integer = 0 To ClsRef_DenpyouDataInfo.Cls_HeaerData.Length - 1

                        ''セットされる値を書き込み用クラスにセットする 2012/04/13 Add
                        Dim objField As System.Reflection.FieldInfo = ClsRef_DenpyouDataInfo.Cls_HeaerData(LngCnt1).GetType.GetField(StrVal_FieldName)
                        If objField IsNot Nothing Then
                            Dim ObjNewValue As Object = Me.GetValue_SettingFieldValue(objField, ObjVal_Value)
                            objField.SetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(LngCnt1), ObjNewValue)
                        End If

                        ''書き込みデータを作成！
                        IntCopyInfoNo = ClsRef_DenpyouDataInfo.Int_DenpyouHeaderDataStyleNo(LngCnt1)
                        ' If building fails this is Nothing, and the next use of its Length throws
                        ' into the Catch, so the call returns False.
                        Dim ClsWriteData() As NSD_DATA_DataInfo = Me.Write_CleateWriteData(ClsRef_DenpyouDataInfo.Cls_HeaerData(LngCnt1), Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(LngCnt1)), IntCopyInfoNo)

                        ''挿入するのか？
                        If Int64_NowWriteNo IsNot Nothing Then
                            For LngCnt2 As Integer = 0 To ClsWriteData.Length - 1
                                ' Every block of one record carries the same ID; for a new header
                                ' this is 0.
                                ClsWriteData(LngCnt2).Cls_DataRecodeInfo.Int64_ID = Int64_NowWriteNo(LngCnt1)
                            Next
                        End If

                        ''現在の書き込みデータNoが0でない時は更新である
                        If ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(LngCnt1) <> 0 Then
                            ' Example: a stored count of 4 becomes 5. Inserted headers keep 0 in
                            ' the new array.
                            Int32_NowWriteChangeCount(LngCnt1) = ClsRef_DenpyouDataInfo.Int32_HeaderChangeCount(LngCnt1) + 1

                            ''int.Maxは回させる！
                            If Int32_NowWriteChangeCount(LngCnt1) = Int32.MaxValue Then
                                ' Example: a stored count of Int32.MaxValue - 1 becomes MaxValue
                                ' and wraps to 1, so the count cycles through 1 to MaxValue - 1.
                                Int32_NowWriteChangeCount(LngCnt1) = 1
                            End If

                            ''ここは全て同じ
                            For LngCnt2 As Integer = 0 To ClsWriteData.Length - 1
                                ' Every block of the record gets the same change count.
                                ClsWriteData(LngCnt2).Cls_DataRecodeInfo.Int32_ChangeCount = Int32_NowWriteChangeCount(LngCnt1)
                            Next

                        End If


                        ' The record-number element is passed by reference, so any number
                        ' Write_OneDataFile assigns there is the number AddOneSearchInfoData
                        ' receives below.
                        If Me.Write_OneDataFile(ClsWriteData, Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(LngCnt1)), UseKind, ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(LngCnt1)) = True Then

                            ''読む込んだデータをクラスに指定する
                            If Me.ConnectionData(Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(LngCnt1)), _
                                                 ClsWriteData, _
                                                 ClsRef_DenpyouDataInfo.Cls_HeaerData(LngCnt1), _
                                                 IntCopyInfoNo) = True Then
                            Else
                                ' A failed reconnect ends the write with False; headers already
                                ' written stay written.
                                GoTo LNEXT ''エラー
                            End If

                            ''FDBに書き込みデータ領域の管理配列に管理データをセットする
                            If Me.AddOneSearchInfoData(Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(LngCnt1)),
                                                       ClsRef_DenpyouDataInfo.Cls_HeaerData(LngCnt1),
                                                       ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(LngCnt1)) = True Then
                            Else
                                ' A failed index update also ends the write; any remaining headers
                                ' are not written.
                                GoTo LNEXT ''エラー
                            End If

                        End If

                    Next

                    ' Zero entries here belong to headers that were inserted rather than updated.
                    ClsRef_DenpyouDataInfo.Int32_HeaderChangeCount = Int32_NowWriteChangeCount
                    BlnRtn = True

                End If

            End If

' Every early exit lands here with BlnRtn still False, and Finally then releases the lock and
' closes the files.
LNEXT:

        Catch ex As Exception

        Finally

            If BlnLock = True Then
                ' The lock is released before the data files and the management file are closed.
                Call Me.UnLock_Management(ClsPrv_FileInfo(IntMngNo).FileNo)
            End If

            If ClsRef_DenpyouDataInfo.Int_HeaderFileNo IsNot Nothing Then
                For LngCnt3 As Integer = 0 To ClsRef_DenpyouDataInfo.Int_HeaderFileNo.Length - 1
                    Call Me.CloseFile_DataFile(CType(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(LngCnt3), NSD_FILE_NO))
                Next
            Else
                ' Without a header list, file number 0 from IntMngNo is closed instead.
                Call Me.CloseFile_DataFile(CType(IntMngNo, NSD_FILE_NO))
            End If
            Call Me.CloseFile_Management()

        End Try


        Return BlnRtn
    End Function


    ''' <summary>
    ''' 指定されたデータファイルの検索キー更新モードを実施する
    ''' </summary>
    ''' <param name="IntVal_FileNo">データファイルNo</param>
    ''' <param name="IntVal_SearchKeyNo">検索キーNo</param>
    ''' <param name="IntVal_ErrNo">エラー情報を設定する用</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RefreshSearchKey(ByVal IntVal_FileNo As NSD_FILE_NO, ByVal IntVal_SearchKeyNo As Integer, ByRef IntVal_ErrNo As NSD_DATAFILE_ERROR_NO) As Boolean
        Dim BlnRtn As Boolean = False
        Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Dim BlnLock As Boolean = False

        ' Files that keep search keys in memory leave through Exit Try at once, returning False
        ' without setting an error number.
        Try

            ''メモリー検索キー情報を保持する場合、この処理は無効
            If Me.ClsPrv_FileInfo(IntVal_FileNo).IsMemorySearch = True Then Exit Try

            ''データファイルを開く
            Try

                ' This inner Try reports ERR_REFRESH_SEARCH_KEY1 and always releases the lock and
                ' closes the management file. The outer Try reports ERR_REFRESH_SEARCH_KEY.
                If Me.OpenFile_Management = True Then

                    ''ロック！
                    If Me.Lock_Management(Me.ClsPrv_FileInfo(IntVal_FileNo).FileNo) = True Then
                        BlnLock = True

                        Dim IntStartNo As Integer = 0 ''開始する検索キーNo
                        Dim IntEndNo As Integer = 0  ''終了する検索キーNo

                        With Me.ClsPrv_FileInfo(IntVal_FileNo)

                            ' By default the range covers every search key of the file; for
                            ' example, with three keys it is 0 to 2.
                            IntEndNo = .SearchInfo.Length - 1
                            Dim BlnNotDeleteManage As Boolean = True ''Trueの時検索管理ファイルも削除する
                            ' Any value other than -1 narrows the range to that single key and
                            ' keeps its management file. Example: 1 rebuilds only key 1. With -1,
                            ' every key's management file is deleted too.
                            If IntVal_SearchKeyNo <> -1 Then
                                IntStartNo = IntVal_SearchKeyNo
                                IntEndNo = IntVal_SearchKeyNo
                                BlnNotDeleteManage = False
                            End If


                            ''検索キーファイルをすべて削除する
                            For LngCnt4 As Integer = IntStartNo To IntEndNo
                                ' A failed deletion abandons the rebuild with False; the finishing
                                ' code still releases the lock.
                                If Me.DeleteSearchFileAll(Me.ClsPrv_FileInfo(IntVal_FileNo), .SearchInfo(LngCnt4), BlnNotDeleteManage) = False Then GoTo LNEXT

                                ''存在していた片方消して片方残るのは非効率なので
                                ''ここで検索キーまるごと消す
                                If BlnNotDeleteManage = False Then

                                    With Me.ClsPrv_FileInfo(IntVal_FileNo)
                                        ' Only in single-key mode: the kept management file is
                                        ' reopened so one of its records can be reset.
                                        Dim StrPrv_WorkDirectoryPath As String = .Folder & Me.StrPrv_DirectorySeparatorChar & .SearchInfo(LngCnt4).SearchManagementFileName

                                        Try
                                            ' Record LngCnt4 + 1 is overwritten with a new
                                            ' NSD_DATA_SearchManagementInfo; key 0 uses record 1.
                                            If Me.OpenSearchFile(.SearchManagementFileNo, StrPrv_WorkDirectoryPath, LngCnt4) = False Then GoTo LNEXT
                                            ''検索管理ファイルに管理データを設定する
                                            Dim ClsData As New NSD_DATA_SearchManagementInfo
                                            Call Me.ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_WRITE, .SearchManagementFileNo, CType(LngCnt4 + 1, NSD_FILE_MANAGEMENT_RECODE_INFO), ClsData)

                                        Catch ex As Exception
                                        Finally
                                            ' The search file is closed even if opening or writing
                                            ' throws; such exceptions are caught here and the loop
                                            ' moves on to the next key.
                                            Call Me.CloseSearchFile(.SearchManagementFileNo)
                                        End Try


                                    End With

                                End If

                            Next

                        End With

                        ''管理情報を取得
                        ''FFDの処理番号Noを一時退避
                        Dim Management As New NSD_DATA_ManagementInfo
                        Dim ServerManagement As New NSD_DATA_ManagementInfo
                        ' Management.Int64_DataCount, read in server state, sets how many records
                        ' the scan visits.
                        Call Me.ReadWrite_Management(NSD_FILE_READ_WRITE.FILE_READ, Me.ClsPrv_FileInfo(IntVal_FileNo).FileNo, NSD_FILE_STATE.STATE_SERVER, Management, ServerManagement)


                        Dim BlnIsDelete As Boolean = False ''trueの時削除データ
                        Dim ClsRefreshInfo As New NSD_DATA_RefreshSearchKeyInfo
                        ' The total is given to event handlers with each progress report.
                        ClsRefreshInfo.Int64_AllDataCount = Management.Int64_DataCount

                        ' Records are numbered from 1, so a count of 3 reads records 1, 2 and 3; a
                        ' count of 0 skips the loop and the call still returns True.
                        For LngCnt6 As Long = 0 To Management.Int64_DataCount - 1

                            ' The stop flag on the info passed to event handlers is checked before
                            ' each record; once set, the rebuild ends with ERR_USER_STOP and
                            ' False.
                            If ClsRefreshInfo.Bln_Stop = True Then
                                Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_USER_STOP)
                                GoTo LNEXT
                            End If

                            ' Counted before the read, so deleted records also advance the
                            ' progress.
                            ClsRefreshInfo.Int64_FinishProcessCount += 1

                            ''削除されているデータの時次へ
                            BlnIsDelete = False
                            Dim ClsReadData() As NSD_DATA_DataInfo = Nothing
                            If Me.LowRead_OneDataFile(ClsReadData, Me.ClsPrv_FileInfo(IntVal_FileNo), LngCnt6 + 1, BlnIsDelete) = False Then


                                ' A read failure is reported through the caller's IntVal_ErrNo,
                                ' not through SetErrorNo.
                                IntVal_ErrNo = NSD_DATAFILE_ERROR_NO.ERR_READ_FILE
                                GoTo LNEXT
                            End If

                            If BlnIsDelete = True Then
                                ''削除されていたデータなのでイベントだけを呼び出す
                                RaiseEvent SearchKeyRefreshOneData(Me, ClsRefreshInfo)
                            Else
                                ''存在するデータだ
                                Dim ClsNewData As Object = Nothing
                                Dim ChangeCount As Integer = 0
                                ' When FileClass is an array with more than one element,
                                ' ConnectionData gets -1 instead of 0. Example: two elements give
                                ' UBound 1, so -1 is passed; one element or a non-array keeps 0.
                                If ClsPrv_FileInfo(IntVal_FileNo).FileClass Is Nothing = False AndAlso IsArray(ClsPrv_FileInfo(IntVal_FileNo).FileClass) = True AndAlso UBound(CType(ClsPrv_FileInfo(IntVal_FileNo).FileClass, Array)) > 0 Then
                                    ChangeCount = -1
                                End If
                                ' ClsNewData starts as Nothing and is passed with the blocks just
                                ' read.
                                If Me.ConnectionData(Me.ClsPrv_FileInfo(IntVal_FileNo), ClsReadData, ClsNewData, ChangeCount) = False Then GoTo LNEXT ''エラー

                                ' The record is added under its record number, to the key chosen
                                ' by IntVal_SearchKeyNo (-1 for every key).
                                If Me.AddFileOneSearchInfoData(Me.ClsPrv_FileInfo(IntVal_FileNo), ClsNewData, LngCnt6 + 1, IntVal_SearchKeyNo) = False Then GoTo LNEXT

                                ''イベントを発生
                                RaiseEvent SearchKeyRefreshOneData(Me, ClsRefreshInfo)

                            End If

                        Next

                        ' Reached only when every record has been read and indexed.
                        BlnRtn = True

                    End If

                End If

            Catch ex As Exception
                Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_REFRESH_SEARCH_KEY1)
            Finally

                If BlnLock = True Then
                    Call Me.UnLock_Management(ClsPrv_FileInfo(IntVal_FileNo).FileNo)
                End If
                Call Me.CloseFile_Management()


            End Try

' Early exits from the inner Try arrive here after its Finally has already run.
LNEXT:
        Catch ex As Exception
            Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_REFRESH_SEARCH_KEY)
        End Try

        Return BlnRtn
    End Function


    ''' <summary>
    ''' 検索キーファイルをすべて削除する
    ''' </summary>
    ''' <param name="ClsVal_FileInfo"></param>
    ''' <param name="ClsVal_SearchInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DeleteSearchFileAll(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, ByVal BlnVal_DeleteSearchManagementFile As Boolean) As Boolean
        Dim BlnRtn As Boolean = False
        Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            Dim StrPrv_WorkDirectoryPath As String = Nothing
            Dim LngCnt5 As Integer = 0

            With ClsVal_FileInfo

                ' Counter values 0 to 6 select the management, search, link, sub, sub-delete, M
                ' and S files, each under the data file's folder; value 7 ends the loop with True.
                Do
                    Dim BlnNotDelete As Boolean = False ''trueの時削除しない
                    Select Case LngCnt5
                        Case 0
                            ' Only the management file can be skipped, when
                            ' BlnVal_DeleteSearchManagementFile is False.
                            BlnNotDelete = CBool(Not BlnVal_DeleteSearchManagementFile)
                            StrPrv_WorkDirectoryPath = .Folder & Me.StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchManagementFileName
                        Case 1
                            StrPrv_WorkDirectoryPath = .Folder & Me.StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchFileName
                        Case 2
                            StrPrv_WorkDirectoryPath = .Folder & Me.StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchLinkFileName
                        Case 3
                            StrPrv_WorkDirectoryPath = .Folder & Me.StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchSubFileName
                        Case 4
                            StrPrv_WorkDirectoryPath = .Folder & Me.StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchSubDeleteFileName
                        Case 5
                            StrPrv_WorkDirectoryPath = .Folder & Me.StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchFileNameM
                        Case 6
                            StrPrv_WorkDirectoryPath = .Folder & Me.StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchFileNameS
                        Case Else
                            BlnRtn = True
                            GoTo LNEXT
                    End Select

                    ' The first failed DeleteFile stops the sequence with False, so files later in
                    ' the order stay in place.
                    If BlnNotDelete = False AndAlso Me.DeleteFile(StrPrv_WorkDirectoryPath) = False Then GoTo LNEXT
                    LngCnt5 += 1
                Loop

LNEXT:
            End With

        Catch ex As Exception
            ' On an exception BlnRtn is still False, so the caller abandons the rebuild.
            Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DELETE_FILE)
        End Try

        Return BlnRtn
    End Function


    ''' <summary>
    ''' 1レコード分の書き込みデータ
    ''' </summary>
    ''' <param name="ClsRef_Class"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Write_CleateWriteData(ByRef ClsRef_Class As Object, _
                                           ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                           Optional ByVal IntVal_DataTypeNo As Integer = 0) As NSD_DATA_DataInfo()

        Dim ClsRtn() As NSD_DATA_DataInfo = Nothing
        Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)


        Try

            ''保存用データを作成
            Dim ByteData() As Byte = Nothing

            ''1ブロック分保存するデータの容量を算出
            Dim IntDataBodySize As Integer = ClsVal_FileInfo.OneDataBlockSize - Me.IntPrv_DataBlockInfo_Size

            If String.IsNullOrEmpty(ClsVal_FileInfo.LastWriteDayFieldName) = False Then
                ''書き込み日付を自動で設定
                Dim objField As System.Reflection.FieldInfo = ClsRef_Class.GetType.GetField(ClsVal_FileInfo.LastWriteDayFieldName)
                ' The object itself is stamped with the current time before it is serialized, so
                ' the stamp is part of the written bytes and stays on the caller's object.
                If objField IsNot Nothing Then objField.SetValue(ClsRef_Class, Now)
            End If

            ' The object becomes one byte array, according to the file type and data style number;
            ' on False, ClsRtn stays Nothing.
            If Me.GetWriteData(ClsRef_Class, ClsVal_FileInfo.FileType, ByteData, IntVal_DataTypeNo) = True Then
                ''全体のデータ数を算出
                ''ブロック数
                Dim IntBlockCount As Integer = CInt(System.Math.Ceiling(ByteData.Length / IntDataBodySize))

                ''ブロック分、データを分割して設定を行う
                Dim IntAllSize As Integer = ByteData.Length '残りの全体の大きさ
                Dim IntReadLen As Integer = 0 '現在の読込み位置
                Dim IntBlockSize As Integer = 0 '現在の書き込みサイズ

                Dim ClsData() As NSD_DATA_DataInfo = Nothing
                ReDim ClsData(IntBlockCount - 1)

                For LngCnt0 As Integer = 0 To IntBlockCount - 1
                    ' Every block records the size of the whole record as well as the size of its
                    ' own part.
                    ClsData(LngCnt0) = New NSD_DATA_DataInfo

                    With ClsData(LngCnt0)

                        ''全体の書き込みバイト数分設定する
                        .Cls_DataRecodeInfo.Int32_AllDataSize = ByteData.Length

                        ''書き込み量分を算出
                        IntBlockSize = IntDataBodySize
                        ' Only the last block can be shorter. In the example above the sizes are
                        ' 480, 480 and 40.
                        If IntBlockSize > IntAllSize Then IntBlockSize = IntAllSize
                        ReDim .Byte_Data(IntBlockSize - 1)

                        ''書き込み量分データをコピー
                        System.Buffer.BlockCopy(ByteData, IntReadLen, .Byte_Data, 0, .Byte_Data.Length)

                        ''元データの全体のデータ量を現在の書き込み分差し引く
                        .Cls_DataRecodeInfo.Int32_MyDataSize = .Byte_Data.Length
                        ' The read offset and the remaining size move together, so the blocks
                        ' cover the data in order without overlap.
                        IntReadLen += IntBlockSize
                        IntAllSize -= IntBlockSize

                    End With

                Next

                ClsRtn = ClsData
            End If

        Catch ex As Exception
            Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_WRITE_CLEATE_WRITE_DATA)
        End Try

        Return ClsRtn
    End Function

    Public Function Read_DataFile() As Boolean
        ' This overload never reads anything and always returns False.
        Return False
    End Function

    ' ''' <summary>
    ' ''' 全てのデータ項目を外部ファイルから読み込みクラス項目に再設定する
    ' ''' </summary>
    ' ''' <returns></returns>
    ' ''' <remarks></remarks>
    Public Function Read_DataFile(ByRef ClsRef_Class As Object, ByRef Int32Ref_ChangeCount As Integer, ByVal IntVal_FileNo As NSD_FILE_NO, ByVal Int64Val_ReadRecodeNo As Long, Optional ByRef Int64Ref_ID As Long() = Nothing) As Boolean
        Dim BlnRtn As Boolean = False
        Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' The single object and file number are wrapped in one-element arrays for the array
            ' overload; the object is copied back only on success.
            Dim ClsArry_Class As Object() = Nothing
            Dim IntFileNoArry() As NSD_FILE_NO = Nothing

            ReDim ClsArry_Class(0)
            ReDim IntFileNoArry(0)

            ClsArry_Class(0) = ClsRef_Class
            IntFileNoArry(0) = IntVal_FileNo
            BlnRtn = Me.Read_DataFile(ClsArry_Class, Int32Ref_ChangeCount, IntFileNoArry, Int64Val_ReadRecodeNo, Int64Ref_ID)

            If BlnRtn = True Then
                ClsRef_Class = ClsArry_Class(0)
            End If


        Catch ex As Exception
            Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_DATA_FILE)
        End Try

        Return BlnRtn
    End Function

    ' ''' <summary>
    ' ''' 全てのデータ項目を外部ファイルから読み込みクラス項目に再設定する
    ' ''' </summary>
    ' ''' <returns></returns>
    ' ''' <remarks></remarks>
    Public Function Read_DataFile(ByRef ClsRef_Class As Object(), ByRef Int32Ref_ChangeCount As Integer, ByVal IntVal_FileNo As NSD_FILE_NO(), ByVal Int64Val_ReadRecodeNo As Long, Optional ByRef Int64Ref_ID As Long() = Nothing) As Boolean
        Dim BlnRtn As Boolean = False
        Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' Record number 0 means nothing has been stored yet, so it returns False while the
            ' error number stays at success.
            If Int64Val_ReadRecodeNo = 0 Then GoTo LNEXT 'データ未作成情報のためエラーではない

            ' The ID array is reallocated, replacing any array the caller passed in, with one slot
            ' per file.
            ReDim Int64Ref_ID(IntVal_FileNo.Length - 1)

            ''読み込み
            For LngCnt0 As Integer = 0 To IntVal_FileNo.Length - 1

                ''一件のレコードを読み込む
                Dim ClsDataInfo() As NSD_DATA_DataInfo = Nothing

                ' The same record number is read from every file, and a single change-count
                ' variable is passed to every read.
                If Me.Read_OneDataFile(ClsDataInfo, Int32Ref_ChangeCount, Me.ClsPrv_FileInfo(IntVal_FileNo(LngCnt0)), Int64Val_ReadRecodeNo, NSD_MASTER_READ_STYLE.ALL, NSD_MASTERDATA_DELETE_STYLE.OK_DATA) = False Then
                    GoTo LNEXT
                End If

                ''データをクラスに設定する
                If Me.ConnectionData(Me.ClsPrv_FileInfo(IntVal_FileNo(LngCnt0)), ClsDataInfo, ClsRef_Class(LngCnt0), 0) = False Then GoTo LNEXT
                ' The first block's ID stands for the whole record.
                Int64Ref_ID(LngCnt0) = ClsDataInfo(0).Cls_DataRecodeInfo.Int64_ID


            Next

            BlnRtn = True
LNEXT:
        Catch ex As Exception
            Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_DATA_FILE01)
        End Try

        Return BlnRtn
    End Function



    ' ''' <summary>
    ' ''' 全てのデータ項目を外部ファイルから読み込みクラス項目に再設定する
    ' ''' </summary>
    ' ''' <returns></returns>
    ' ''' <remarks></remarks>
    Public Function Read_DataFile(ByRef ClsRef_Class As Object(), ByRef Int32Ref_ChangeCount As Integer(), ByVal IntVal_FileNo As NSD_FILE_NO(), ByVal Int64Val_ReadRecodeNo As Long, _
                                  Optional ByRef Int64Ref_ID As Long() = Nothing, _
                                  Optional ByRef Int64Ref_ReadRecodeNo As Long() = Nothing, _
                                  Optional ByVal IntVal32_LinkDataIDInfo As Integer() = Nothing) As Boolean

        Dim BlnRtn As Boolean = False
        Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            '２０１３／１／４  関連項目読み込み追加対応
            Dim LngCnt0 As Integer
            ' The output arrays must cover both the file list and the largest link index plus one.
            ' Example: three files and link info {0, 4} give IntMaxCount 5, so six slots.
            Dim IntMaxCount As Integer = IntVal_FileNo.Length - 1

            If IntVal32_LinkDataIDInfo Is Nothing = False Then
                For LngCnt As Integer = 0 To IntVal32_LinkDataIDInfo.Length - 1
                    If IntMaxCount < IntVal32_LinkDataIDInfo(LngCnt) + 1 Then
                        IntMaxCount = IntVal32_LinkDataIDInfo(LngCnt) + 1
                    End If
                Next
            End If

            ' These ReDims replace whatever arrays the caller passed and zero every slot.
            ReDim Int32Ref_ChangeCount(IntMaxCount)
            ReDim Int64Ref_ID(IntMaxCount)
            ReDim Int64Ref_ReadRecodeNo(IntMaxCount)

            ' The first file is read at the given number; later files take numbers from the first
            ' object's link-ID field.
            Dim Int64_NowReadDetailRecodeNo As Long = Int64Val_ReadRecodeNo
            Dim Int64_LinkDataID() As Long = Nothing


            ''読み込み
            For LngCnt0 = 0 To IntVal_FileNo.Length - 1

                '読み込みIDの位置を求める
                Dim IntReadNo As Integer = Me.GetReadIDIndex(LngCnt0, IntVal32_LinkDataIDInfo)

                ' A zero number skips this file, leaving its object unchanged and its output slots
                ' at zero.
                If Int64_NowReadDetailRecodeNo <> 0 Then

                    ''一件のレコードを読み込む
                    Dim ClsDataInfo() As NSD_DATA_DataInfo = Nothing

                    If Me.Read_OneDataFile(ClsDataInfo, Int32Ref_ChangeCount(IntReadNo), Me.ClsPrv_FileInfo(IntVal_FileNo(LngCnt0)), Int64_NowReadDetailRecodeNo, NSD_MASTER_READ_STYLE.ALL, NSD_MASTERDATA_DELETE_STYLE.OK_DATA) = False Then
                        GoTo LNEXT
                    End If


                    ''データをクラスに設定する
                    If Me.ConnectionData(Me.ClsPrv_FileInfo(IntVal_FileNo(LngCnt0)), ClsDataInfo, ClsRef_Class(LngCnt0), 0) = False Then GoTo LNEXT

                    Int64Ref_ReadRecodeNo(IntReadNo) = Int64_NowReadDetailRecodeNo
                    Int64Ref_ID(IntReadNo) = ClsDataInfo(0).Cls_DataRecodeInfo.Int64_ID

                End If

                ' The link IDs become available only after the first file's object is filled,
                ' which is why they are read here.
                If LngCnt0 = 0 Then
                    ''データを元に関連ファイルから設定データID情報を取得する
                    Dim StrFieldInfo As String = Me.ClsPrv_FileInfo(IntVal_FileNo(0)).LinkDataIDFieldName
                    If String.IsNullOrEmpty(StrFieldInfo) = False Then

                        ''一度クラスからセットしているデータIDを取り出す。
                        Dim objField As System.Reflection.FieldInfo = ClsRef_Class(0).GetType.GetField(StrFieldInfo)
                        If objField IsNot Nothing Then
                            ' If the file has no link field name or the object lacks that field,
                            ' later files are read at the same record number as the first.
                            Int64_LinkDataID = CType(objField.GetValue(ClsRef_Class(0)), Int64())
                        End If
                    End If

                End If

                ' Not done after the last file, since no further file follows.
                If Int64_LinkDataID Is Nothing = False AndAlso LngCnt0 <> IntVal_FileNo.Length - 1 Then

                    'ファイルとの配列と、取得するデータの配列の位置が違うときは補正する。
                    If IntVal32_LinkDataIDInfo Is Nothing = False Then
                        ' With link info, the next file's number is taken from index link(next) +
                        ' 1 of the ID array. Example: with link info {0, 2}, the second file uses
                        ' Int64_LinkDataID(3).
                        Int64_NowReadDetailRecodeNo = Int64_LinkDataID(IntVal32_LinkDataIDInfo(LngCnt0 + 1) + 1)

                    Else
                        ' Without link info, file n + 1 uses element n + 1; past the end of the ID
                        ' array it gets 0, which skips that file.
                        If LngCnt0 + 1 <= Int64_LinkDataID.Length - 1 Then
                            Int64_NowReadDetailRecodeNo = Int64_LinkDataID(LngCnt0 + 1)
                        Else
                            Int64_NowReadDetailRecodeNo = 0
                        End If

                    End If

                End If

            Next

            BlnRtn = True
LNEXT:
        Catch ex As Exception
            Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_DATA_FILE01)
        End Try

        Return BlnRtn
    End Function



    ' ''' <summary>
    ' ''' データを読み込み、指定されたコントロールに内容を設定する
    ' ''' </summary>
    ' ''' <returns></returns>
    ' ''' <remarks></remarks>
    Public Function Read_DataFileAndSetCtrl(ByRef ClsRef_Info As NSD_READ_AND_SETTING_CONTROL_INFO) As Boolean
        Dim BlnRtn As Boolean = False
        Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)


        Try
            With ClsRef_Info

                Dim ClsDataCopyDataInfo As Object = Nothing
                Dim IntNowReadDetailRecodeChangeCount As Integer = 0

                ' The table's file is found by the name held in UseTableName, and one record is
                ' read into a new object; its change count is not used.
                If Me.Read_DataFile(ClsDataCopyDataInfo, IntNowReadDetailRecodeChangeCount, CType(Me.GetFileInfo(Me.UseTableName(.Int_ReadTableNo).Name), NSD_DataFileInfo).FileNo, .Int64_ReadRecodeNo, Nothing) = True Then
                    ''ユーザーのコントロール項目に、取り出したデータの内容を設定する
                    For LngCnt0 As Integer = 0 To .Str_FieldName.Length - 1
                        ' Each control is filled on its own, so a missing field or a failed
                        ' conversion skips only that control and the method still returns True.
                        Try
                            Dim ObjVal_Value As Object = Me.GetOneFieldValue(ClsDataCopyDataInfo, .Str_FieldName(LngCnt0), NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_AUTO)

                            If String.IsNullOrEmpty(.Str_SettingFormat(LngCnt0)) = False Then
                                ' Formatting applies only when a format string is given for that
                                ' field.
                                ObjVal_Value = Format(ObjVal_Value, .Str_SettingFormat(LngCnt0))
                            End If

                            ' TextBox and Label take the value as text, a ComboBox takes it as the
                            ' selected index, and any other control type is left unchanged.
                            If TypeOf (.Ctrl_DataSetCtrl(LngCnt0)) Is TextBox Then
                                CType(.Ctrl_DataSetCtrl(LngCnt0), TextBox).Text = CType(ObjVal_Value, String)

                            ElseIf TypeOf (.Ctrl_DataSetCtrl(LngCnt0)) Is Label Then
                                CType(.Ctrl_DataSetCtrl(LngCnt0), Label).Text = CType(ObjVal_Value, String)

                            ElseIf TypeOf (.Ctrl_DataSetCtrl(LngCnt0)) Is ComboBox Then
                                CType(.Ctrl_DataSetCtrl(LngCnt0), ComboBox).SelectedIndex = CType(ObjVal_Value, Integer)
                            End If


                        Catch ex As Exception

                        End Try
                    Next
                    BlnRtn = True
                End If
            End With

        Catch ex As Exception
            Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_DATA_FILE_AND_SET_CONTROL)
        End Try

        Return BlnRtn
    End Function

    ' ''' <summary>
    ' ''' 全てのデータ項目を外部ファイルから読み込みクラス項目に再設定する
    ' ''' </summary>
    ' ''' <returns></returns>
    ' ''' <remarks></remarks>
    Public Function Read_TableDataFile(ByRef ClsRef_Class As Object, ByVal IntVal_TableNo As Integer, ByVal Int64Val_ReadRecodeNo As Long) As Boolean
        Dim BlnRtn As Boolean = False
        Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            ' The file info comes from the shared Mdl_Common.ClsPub_DataFile instance, while the
            ' read itself runs on this instance.
            Dim ClsDataFileInfo As NSD_DataFileInfo = Mdl_Common.ClsPub_DataFile.GetFileInfo(IntVal_TableNo)
            Dim Int32_ChangeCount As Integer = 0
            ' The change count is kept only locally and then discarded.
            BlnRtn = Me.Read_DataFile(ClsRef_Class, Int32_ChangeCount, ClsDataFileInfo.FileNo, Int64Val_ReadRecodeNo, Nothing)
        Catch ex As Exception
            Call Me.SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_DATA_FILE)
        End Try
        Return BlnRtn
    End Function

End Class
