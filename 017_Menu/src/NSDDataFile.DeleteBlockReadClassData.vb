' Deletes records from the data file and reads stored XML back into objects. Delete_OneSearchKey
' runs a binary search over the key tables of one search index. It looks for the table whose key
' block holds the deleted record's mirror number and hands that table to Delete_SearchKeyFile.
' Delete_OneDataBlock marks one data block as deleted and pushes its number onto the
' delete-management file, and DeleteManagement_GetRecodeNo pops numbers from it, last in, first
' out. The two GetRead_ClassData overloads deserialize XML into one of the file's registered types
' and restore CRLF line breaks in the listed fields. Each method resets the error number to
' ERR_SUCCESS on entry and sets its own code when it catches an exception.
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text

Imports System.Xml
Imports System.Xml.Serialization
Imports System.Reflection
Imports System.Linq.Expressions

Partial Public Class NSDDataFile
    Implements IDisposable

    '検索キーの削除
    Private Function Delete_OneSearchKey(ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, ByVal IntVal_SearchInfoNo As Integer, ByVal Int64Val_DeleteRecodeNo As Long) As Boolean
        ' Returns True only when the mirror key was read, the search ran without a read failure,
        ' and Delete_SearchKeyFile succeeded. Every other path leaves BlnRet False.
        Dim BlnRet As Boolean
        BlnRet = False
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' The outer Try covers OpenSearchFileAll on its own. If the open throws, the inner Try and
        ' its Finally are never entered, so CloseSearchFileAll runs only after a successful open.
        Try

            '参照するファイルのオープン
            OpenSearchFileAll(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), IntVal_SearchInfoNo)
            Try

                Dim BlnErrExit As Boolean    'エラー処理か？
                Dim ClsSearchManagement As CYRIBEX_DATA_SearchManagementInfo    '
                Dim Int64ReadTableNo As Long    '読み取るテーブル番号
                Dim Int64LeftTableNo As Long    '
                Dim Int64RightTableNo As Long    '
                Dim Int64CenterTableNo As Long    '
                ' Stays 0 when no table is chosen, and that 0 is still passed to
                ' Delete_SearchKeyFile after the search.
                Dim Int64FindTableNo As Long    '一致したテーブル番号
                Dim Int64WriteNo As Long
                Dim Int64MirrorRecodeNo As Long    'ミラーコードの検索結果
                Dim ClsSearchRecode As CYRIBEX_DATA_SearchRecodeInfo    'レコード取得
                Dim ClsSearchKey As CYRIBEX_DATA_SearchKeyInfo    '検索キー情報
                Dim ClsSearchKeyBlockStart As CYRIBEX_DATA_SearchKeyInfo    '検索キーのブロック先頭情報
                Dim ClsSearchKeyBlockEnd As CYRIBEX_DATA_SearchKeyInfo    '検索キーのブロック末尾情報
                Dim ClsComp_Search_Ret_Style() As CYRIBEX_COMPEA_RET_STYLE    '比較結果
                Dim IntCheckNo As Integer    '比較した場所の配列番号
                Dim BlnConfirm As Boolean    '検索が確定した時TRUE
                Dim BlnTableConfirm As Boolean    '同じ内容が複数あった場合の決定をした為TRUE

                BlnErrExit = False
                ClsSearchManagement = New CYRIBEX_DATA_SearchManagementInfo
                ' Search index n reads management record n + 1 (cast to the record enum). That
                ' record's Int64_SearchManagementRecodeCount sets the range of table numbers
                ' searched below.
                Call ReadWrite_SearchManagement(CYRIBEX_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.SearchManagementFileNo, CType(IntVal_SearchInfoNo + 1, CYRIBEX_FILE_MANAGEMENT_RECODE_INFO), ClsSearchManagement)

                'ミラーコードの取得
                Int64MirrorRecodeNo = ReadSearchMirrorTable(ClsVal_FileInfo, Int64Val_DeleteRecodeNo)

                '終端
                ClsSearchKey = New CYRIBEX_DATA_SearchKeyInfo
                ' Reads the key stored for the mirror record, which every block start and end key
                ' is compared with. On failure, Exit Try skips both the search and the deletion,
                ' and the Finally still closes the files.
                If ReadSearchKeyTable(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, IntVal_SearchInfoNo, Int64MirrorRecodeNo, ClsSearchKey, True) = False Then
                    BlnErrExit = True
                    Exit Try
                End If

                '２分検索
                Int64LeftTableNo = 0
                ' The bounds are 0-based while table numbers are 1-based, so the table read is
                ' centre + 1. With a count of 0, Right is -1 and the loop body never runs.
                Int64RightTableNo = ClsSearchManagement.Int64_SearchManagementRecodeCount - 1
                Int64CenterTableNo = 0
                Int64FindTableNo = 0
                Int64ReadTableNo = 0
                BlnConfirm = False
                ClsSearchRecode = New CYRIBEX_DATA_SearchRecodeInfo
                ClsSearchKeyBlockStart = New CYRIBEX_DATA_SearchKeyInfo
                ClsSearchKeyBlockEnd = New CYRIBEX_DATA_SearchKeyInfo
                BlnTableConfirm = False
                ' BlnLast lets the search visit the position where Left equals Right once. The
                ' second time the bounds meet there, the loop ends instead of reading the same
                ' table again.
                Dim BlnLast As Boolean
                BlnLast = False
                Do While (Int64LeftTableNo <= Int64RightTableNo)
                    If BlnConfirm = True Then
                        Exit Do
                    End If
                    If Int64LeftTableNo = Int64RightTableNo Then
                        If BlnLast = True Then
                            Exit Do
                        Else
                            BlnLast = True
                        End If
                    End If
                    ' The / operator divides as Double and CType rounds half to even, so the
                    ' centre can round either way. Left 0 and Right 3 give 1.5, which becomes 2
                    ' (table 3). Left 0 and Right 1 give 0.5, which becomes 0 (table 1). Left 1
                    ' and Right 2 give 1.5, which becomes 2 (table 3).
                    Int64CenterTableNo = CType((Int64LeftTableNo + Int64RightTableNo) / 2, Long)
                    Int64ReadTableNo = Int64CenterTableNo + 1
                    '同じテーブル番号が複数あった場合の処理
                    BlnTableConfirm = False
                    ' BlnTableConfirm is never set True, so this inner Do runs once per outer
                    ' pass. Every Exit Do below, including those inside the For scans, leaves only
                    ' this inner loop and returns to the outer loop's BlnErrExit and BlnConfirm
                    ' checks.
                    Do
                        ' Loads table Int64ReadTableNo: its record range goes into
                        ' ClsSearchRecode, and its first and last keys go into the block start and
                        ' end objects. A read failure flags an error and abandons this pass.
                        If ReadSearchKeyRecodeManagement(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, IntVal_SearchInfoNo, Int64ReadTableNo, ClsSearchRecode, ClsSearchKeyBlockStart, ClsSearchKeyBlockEnd, True) = False Then
                            BlnErrExit = True
                            Exit Do
                        End If
                        ' SearchKeyCompea fills a result array and GetStyleCheckNo picks the
                        ' element that decides. The Select below branches on that STYLE_LT,
                        ' STYLE_EQUAL or STYLE_GT result for the block's first key.
                        Call SearchKeyCompea(ClsSearchKeyBlockStart, ClsSearchKey, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, Nothing, ClsComp_Search_Ret_Style, -1, 0)
                        IntCheckNo = GetStyleCheckNo(Nothing, ClsComp_Search_Ret_Style)
                        Select Case ClsComp_Search_Ret_Style(IntCheckNo)
                            ' The block start is LT the key, so the block end key decides whether
                            ' the key lies in a later table, inside this one, or on its end
                            ' boundary.
                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                '終端？
                                Call SearchKeyCompea(ClsSearchKeyBlockEnd, ClsSearchKey, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, Nothing, ClsComp_Search_Ret_Style, -1, 0)
                                IntCheckNo = GetStyleCheckNo(Nothing, ClsComp_Search_Ret_Style)
                                Select Case ClsComp_Search_Ret_Style(IntCheckNo)

                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                        ' Even the last table ends LT the key. Pushing Left past
                                        ' Right stops the search with no table chosen.
                                        If (ClsSearchManagement.Int64_SearchManagementRecodeCount = Int64ReadTableNo) Then
                                            Int64LeftTableNo = Int64RightTableNo + 1
                                            Exit Do
                                        End If
                                        ' Raises the lower bound. When the centre already equals
                                        ' Left, stepping by one is needed, because otherwise Left
                                        ' would not change and the same table would be read again.
                                        If Int64LeftTableNo = Int64CenterTableNo Then
                                            Int64LeftTableNo = Int64LeftTableNo + 1
                                        Else
                                            Int64LeftTableNo = Int64CenterTableNo
                                        End If
                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                        '一致している時、 符号が＝の時、そこから＋－方向に探し開始ブロック、終了ブロックの間にミラーコードが有ればそのテーブル番号、その内なら＋が最大、－が最小
                                        If (ClsSearchRecode.Int64_StartRecodeNo <= Int64MirrorRecodeNo) AndAlso (ClsSearchRecode.Int64_EndRecodeNo >= Int64MirrorRecodeNo) Then
                                            Int64FindTableNo = Int64ReadTableNo
                                            BlnConfirm = True
                                            Exit Do
                                        Else
                                            ' Setting Left past Right before the forward scan
                                            ' means the outer loop stops after this pass, whether
                                            ' or not the scan finds the mirror record.
                                            Int64LeftTableNo = Int64RightTableNo + 1
                                            '後方に検索
                                            For Int64WriteNo = Int64ReadTableNo + 1 To ClsSearchManagement.Int64_SearchManagementRecodeCount
                                                If ReadSearchKeyRecodeManagement(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, IntVal_SearchInfoNo, Int64WriteNo, ClsSearchRecode, ClsSearchKeyBlockStart, ClsSearchKeyBlockEnd, True) = False Then
                                                    BlnErrExit = True
                                                    Exit Do
                                                End If
                                                Call SearchKeyCompea(ClsSearchKeyBlockStart, ClsSearchKey, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, Nothing, ClsComp_Search_Ret_Style, -1, 0)
                                                IntCheckNo = GetStyleCheckNo(Nothing, ClsComp_Search_Ret_Style)
                                                Select Case ClsComp_Search_Ret_Style(IntCheckNo)
                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                                        If (ClsSearchRecode.Int64_StartRecodeNo <= Int64MirrorRecodeNo) AndAlso (ClsSearchRecode.Int64_EndRecodeNo >= Int64MirrorRecodeNo) Then
                                                            Int64FindTableNo = Int64WriteNo
                                                            BlnConfirm = True
                                                            Exit Do
                                                        End If
                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                                        '＞じゃなく＝になった所から比較
                                                        If (ClsSearchRecode.Int64_StartRecodeNo <= Int64MirrorRecodeNo) AndAlso (ClsSearchRecode.Int64_EndRecodeNo >= Int64MirrorRecodeNo) Then
                                                            Int64FindTableNo = Int64WriteNo
                                                            BlnConfirm = True
                                                            Exit Do
                                                        Else
                                                            Exit Do
                                                        End If
                                                End Select
                                            Next Int64WriteNo
                                        End If
                                    ' The start is LT the key and the end is GT it, so the key
                                    ' falls inside this table. The table is taken without checking
                                    ' the mirror range.
                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                        Int64FindTableNo = Int64ReadTableNo
                                        BlnConfirm = True
                                        Exit Do

                                End Select


                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                '符号＝だったらテーブル番号－方向に比較し、一致している所があり、ブロック開始～終端にミラーコードがある所があればそこのテーブル番号に決定
                                '前方に検索
                                For Int64WriteNo = Int64ReadTableNo - 1 To 1 Step -1
                                    If ReadSearchKeyRecodeManagement(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, IntVal_SearchInfoNo, Int64WriteNo, ClsSearchRecode, ClsSearchKeyBlockStart, ClsSearchKeyBlockEnd, True) = False Then
                                        BlnErrExit = True
                                        Exit Do
                                    End If
                                    Call SearchKeyCompea(ClsSearchKeyBlockStart, ClsSearchKey, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, Nothing, ClsComp_Search_Ret_Style, -1, 0)
                                    IntCheckNo = GetStyleCheckNo(Nothing, ClsComp_Search_Ret_Style)
                                    Select Case ClsComp_Search_Ret_Style(IntCheckNo)
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                            '＜じゃなく＝～＞になった所から比較
                                            If (ClsSearchRecode.Int64_StartRecodeNo <= Int64MirrorRecodeNo) AndAlso (ClsSearchRecode.Int64_EndRecodeNo >= Int64MirrorRecodeNo) Then
                                                Int64FindTableNo = Int64WriteNo
                                                BlnConfirm = True
                                                Exit Do
                                            End If
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                            If (ClsSearchRecode.Int64_StartRecodeNo <= Int64MirrorRecodeNo) AndAlso (ClsSearchRecode.Int64_EndRecodeNo >= Int64MirrorRecodeNo) Then
                                                Int64FindTableNo = Int64WriteNo
                                                BlnConfirm = True
                                                Exit Do
                                            End If
                                    End Select
                                Next Int64WriteNo

                                If BlnConfirm = False Then
                                    '後方に検索
                                    For Int64WriteNo = Int64ReadTableNo To ClsSearchManagement.Int64_SearchManagementRecodeCount
                                        If ReadSearchKeyRecodeManagement(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, IntVal_SearchInfoNo, Int64WriteNo, ClsSearchRecode, ClsSearchKeyBlockStart, ClsSearchKeyBlockEnd, True) = False Then
                                            BlnErrExit = True
                                            Exit Do
                                        End If
                                        Call SearchKeyCompea(ClsSearchKeyBlockStart, ClsSearchKey, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, Nothing, ClsComp_Search_Ret_Style, -1, 0)
                                        IntCheckNo = GetStyleCheckNo(Nothing, ClsComp_Search_Ret_Style)
                                        Select Case ClsComp_Search_Ret_Style(IntCheckNo)
                                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                                If (ClsSearchRecode.Int64_StartRecodeNo <= Int64MirrorRecodeNo) AndAlso (ClsSearchRecode.Int64_EndRecodeNo >= Int64MirrorRecodeNo) Then
                                                    Int64FindTableNo = Int64WriteNo
                                                    BlnConfirm = True
                                                    Exit Do
                                                End If
                                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                                '＞じゃなく＝になった所から比較
                                                If (ClsSearchRecode.Int64_StartRecodeNo <= Int64MirrorRecodeNo) AndAlso (ClsSearchRecode.Int64_EndRecodeNo >= Int64MirrorRecodeNo) Then
                                                    Int64FindTableNo = Int64WriteNo
                                                    BlnConfirm = True
                                                    Exit Do
                                                Else
                                                    Exit Do
                                                End If
                                        End Select
                                    Next Int64WriteNo
                                End If

                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                'その位置が＞だったら
                                If Int64RightTableNo = Int64CenterTableNo Then
                                    Int64RightTableNo = Int64RightTableNo - 1
                                Else
                                    Int64RightTableNo = Int64CenterTableNo
                                End If
                        End Select
                    Loop While (BlnTableConfirm = True)
                    ' A read failure in any scan ends the search. The deletion below still runs,
                    ' but BlnErrExit keeps the result False.
                    If BlnErrExit = True Then
                        Exit Do
                    End If
                Loop

                'ファイルの検索キーの内容の削除
                If Delete_SearchKeyFile(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo, IntVal_SearchInfoNo, Int64FindTableNo, Int64MirrorRecodeNo) = False Then
                    BlnErrExit = True
                End If
                If BlnErrExit = False Then
                    BlnRet = True
                End If

            Catch ex As Exception
                ' Any exception during the search or deletion leaves BlnRet False. The Finally
                ' below closes the search files on every path, including Exit Try.
                SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_DELETE_ONE_SEARCH_KEY)
            Finally

                '参照していたファイルのクローズ
                Call CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)

            End Try

        Catch ex As Exception
            ' Catches exceptions from OpenSearchFileAll and from the closing Finally.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_DELETE_ONE_SEARCH_KEY)
        End Try

        Return BlnRet

    End Function

    '１データブロック削除
    Private Function Delete_OneDataBlock(ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, ByVal Int64Val_DeleteRecodeNo As Long) As Boolean
        ' Rewrites one data block with its use flag set to DELETE_DATA and records its number for
        ' reuse. Returns True for a completed rewrite or for record number 0, and False when the
        ' read, the write or the conversion fails.
        Dim BlnRet As Boolean
        BlnRet = False

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim ClsReadRecodeInfo As CYRIBEX_DATA_DataInfo
            Dim Int64ReadRecodeNo As Long
            Dim ByteData() As Byte

            ' Int64ReadRecodeNo is the loop cursor; setting it to 0 ends the loop through the
            ' check at the top.
            ClsReadRecodeInfo = Nothing
            Int64ReadRecodeNo = Int64Val_DeleteRecodeNo
            Do
                ' Record number 0 ends the loop: after the one block given is freed, or at once
                ' for a call with 0, which returns True without touching the file.
                If Int64ReadRecodeNo = 0 Then
                    BlnRet = True
                    Exit Do
                End If
                ByteData = Nothing
                ' Reads IntPrv_DataBlockInfo_Size bytes of the block into ByteData, which
                ' ConvertDataRecodeInfo parses into Cls_DataRecodeInfo.
                If ReadWrite_Data(CYRIBEX_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.FileNo, Int64ReadRecodeNo, ByteData, True, IntPrv_DataBlockInfo_Size) = False Then
                    ' If a read or write fails, the loop exits with BlnRet still False.
                    Exit Do
                End If
                ClsReadRecodeInfo = Nothing
                ClsReadRecodeInfo = New CYRIBEX_DATA_DataInfo
                Call ConvertDataRecodeInfo(ByteData, ClsReadRecodeInfo.Cls_DataRecodeInfo)

                '使用済みフラグをOFFにセット
                ClsReadRecodeInfo.Cls_DataRecodeInfo.Int32_UseData = CYRIBEX_MASTERDATA_DELETE_STYLE.DELETE_DATA

                Dim ByteWriteData() As Byte
                ' The write buffer is sized to the bytes just read, so the rewrite covers the same
                ' span. In the converted record only Int32_UseData has been changed from what was
                ' read.
                ReDim ByteWriteData(ByteData.Length - 1)
                '保存用に変換
                Call ConvertWriteRecodeInfo(ClsReadRecodeInfo.Cls_DataRecodeInfo, ByteWriteData)
                '書き込む
                If ReadWrite_Data(CYRIBEX_FILE_READ_WRITE.FILE_WRITE, ClsVal_FileInfo.FileNo, Int64ReadRecodeNo, ByteWriteData, True, 0) = False Then
                    Exit Do
                End If
                ' Pushes the original record number onto the delete-management stack so
                ' DeleteManagement_GetRecodeNo can hand it out later. Its return value is not
                ' checked, so it does not affect BlnRet.
                DeleteManagement_AddData(ClsVal_FileInfo, Int64Val_DeleteRecodeNo)

                ' Only this block is freed: the callers pass every block of a chain in turn.
                Int64ReadRecodeNo = 0
            Loop

        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_DELETE_ONE_DATA_BLOCK)
        Finally

        End Try

        Return BlnRet
    End Function

    ' 削除管理にデータを追加
    Private Function DeleteManagement_AddData(ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, ByVal Int64Val_DeleteRecodeNo As Long) As Boolean

        ' Appends a freed record number to the delete-management file while holding its lock. The
        ' stored Int64_NativeDataCount is the top of a stack whose entries are records 1 to count.
        ' When no delete-management file is set, nothing is written and True is returned.
        Dim BlnRet As Boolean
        BlnRet = False
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Dim BlnLock As Boolean
        BlnLock = False
        Try
            If ClsVal_FileInfo.DeleteManagementFileNo <> CYRIBEX_FILE_NO.File_UnKnown Then
                Dim ClsManagementInfo As CYRIBEX_DATA_ManagementInfo
                Dim ClsDataInfo As CYRIBEX_DATA_ManagementInfo

                ClsManagementInfo = New CYRIBEX_DATA_ManagementInfo
                ClsDataInfo = New CYRIBEX_DATA_ManagementInfo
                ' If the lock cannot be taken, Exit Try skips the write and BlnRet stays False.
                ' BlnLock is set only after success, so the Finally never unlocks a lock that was
                ' not taken.
                If Lock_Management(ClsVal_FileInfo.DeleteManagementFileNo) = False Then
                    Exit Try
                End If
                BlnLock = True
                ReadWrite_Management(CYRIBEX_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.DeleteManagementFileNo, CYRIBEX_FILE_STATE.STATE_SERVER, ClsManagementInfo, ClsDataInfo)

                ' For example, a count of 3 becomes 4, the number is written as record 4, and the
                ' header is rewritten with 4. The results of these reads and writes are not
                ' checked, so BlnRet becomes True once the lock was taken and no exception
                ' occurred.
                ClsManagementInfo.Int64_NativeDataCount += 1
                ' ChangeInt64ToByteDim turns the single number into bytes, so each stack entry is
                ' one Int64 record.
                ReadWrite_Data(CYRIBEX_FILE_READ_WRITE.FILE_WRITE, ClsVal_FileInfo.DeleteManagementFileNo, ClsManagementInfo.Int64_NativeDataCount, ChangeInt64ToByteDim(New Long() {Int64Val_DeleteRecodeNo}, 0), True, 0)
                ReadWrite_Management(CYRIBEX_FILE_READ_WRITE.FILE_WRITE, ClsVal_FileInfo.DeleteManagementFileNo, CYRIBEX_FILE_STATE.STATE_SERVER, ClsManagementInfo, ClsDataInfo)
            End If
            BlnRet = True

        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_DELETE_MANAGEMENT_ADD_DATA)
        Finally
            ' Unlocks on every path after a successful lock, including when an exception was
            ' caught.
            If BlnLock = True Then
                UnLock_Management(ClsVal_FileInfo.DeleteManagementFileNo)
                BlnLock = False
            End If
        End Try

        Return BlnRet
    End Function

    ' 削除管理からデータを取り出す
    Private Function DeleteManagement_GetRecodeNo(ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, ByRef Int64Ref_DeleteRecodeNo As Long) As Boolean

        ' Pops the most recently added record number into Int64Ref_DeleteRecodeNo. It stays 0 when
        ' no delete-management file is set or the stack is empty, and both of those cases still
        ' return True, so callers must test the number as well as the result.
        Dim BlnRet As Boolean
        BlnRet = False
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Dim BlnLock As Boolean
        BlnLock = False
        Try
            ' Cleared before any check, so every exit before an entry is read reports 0.
            Int64Ref_DeleteRecodeNo = 0
            If ClsVal_FileInfo.DeleteManagementFileNo <> CYRIBEX_FILE_NO.File_UnKnown Then
                Dim ClsManagementInfo As CYRIBEX_DATA_ManagementInfo
                Dim ClsDataInfo As CYRIBEX_DATA_ManagementInfo

                ClsManagementInfo = New CYRIBEX_DATA_ManagementInfo
                ClsDataInfo = New CYRIBEX_DATA_ManagementInfo
                '削除管理に追加する情報がテーブルの連結リストだからロックする必要がある？
                If Lock_Management(ClsVal_FileInfo.DeleteManagementFileNo) = False Then
                    Exit Try
                End If
                BlnLock = True
                ReadWrite_Management(CYRIBEX_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.DeleteManagementFileNo, CYRIBEX_FILE_STATE.STATE_SERVER, ClsManagementInfo, ClsDataInfo)
                ' Reads the top entry, IntPrv_Int64Size bytes at record number count. For example,
                ' a count of 4 returns the number stored in record 4, and the count then drops to
                ' 3.
                If ClsManagementInfo.Int64_NativeDataCount <> 0 Then
                    Dim ByteData() As Byte
                    ReadWrite_Data(CYRIBEX_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.DeleteManagementFileNo, ClsManagementInfo.Int64_NativeDataCount, ByteData, True, IntPrv_Int64Size)
                    Dim Int64Data() As Long
                    Int64Data = ChangeByteToInt64Dim(ByteData, 0)
                    Int64Ref_DeleteRecodeNo = Int64Data(0)

                    ClsManagementInfo.Int64_NativeDataCount -= 1
                    Dim Int64FileSize As Long
                    ' Truncates the file to count × IntPrv_Int64Size bytes, so the popped entry is
                    ' removed from disk. With a count of 3, three entries' worth of bytes remain.
                    Int64FileSize = ClsManagementInfo.Int64_NativeDataCount * IntPrv_Int64Size
                    ' SetLength needs the underlying stream, so the file is opened here if no
                    ' stream exists for it yet. If that open fails, the header is not rewritten
                    ' and False is returned, while Int64Ref_DeleteRecodeNo already holds the
                    ' number read.
                    If ClsPrv_FileStream(CType(ClsVal_FileInfo.DeleteManagementFileNo, Integer)) Is Nothing Then
                        If OpenFile_DataFile(ClsVal_FileInfo.DeleteManagementFileNo) = False Then
                            Exit Try
                        End If
                    End If
                    ClsPrv_FileStream(CType(ClsVal_FileInfo.DeleteManagementFileNo, Integer)).SetLength(Int64FileSize)
                    ' The header with the lowered count is written after the truncation, while the
                    ' lock is still held.
                    ReadWrite_Management(CYRIBEX_FILE_READ_WRITE.FILE_WRITE, ClsVal_FileInfo.DeleteManagementFileNo, CYRIBEX_FILE_STATE.STATE_SERVER, ClsManagementInfo, ClsDataInfo)
                End If
            End If
            BlnRet = True

        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_DELETE_MANAGEMENT_GET_RECODE_NO)
        Finally
            If BlnLock = True Then
                UnLock_Management(ClsVal_FileInfo.DeleteManagementFileNo)
                BlnLock = False
            End If
        End Try

        Return BlnRet

    End Function

    'XML形式のバイト型データを変換して読み込む（文字列）
    Private Function GetRead_ClassData(ByVal ByteVal_Data() As Byte, ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, ByRef ObjRef_Class As Object, Optional ByRef IntRef_TypeNo As Integer = 0) As Boolean
        ' Deserializes XML text held in ByteVal_Data into ObjRef_Class. An IntRef_TypeNo of -1
        ' tries every type in ClsVal_FileInfo.FileType and returns the index of the one used. Any
        ' other value (default 0) deserializes directly as that type. On an exception it returns
        ' False with one of the ERR_GET_READ_CLASS_DATA codes.
        Dim BlnReturn As Boolean
        BlnReturn = False
        Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            ' The bytes are decoded as text with ClsPrv_TextEncode before the XML reader sees
            ' them.
            Using mstream As New MemoryStream(ByteVal_Data)
                Try
                    Using oSr As New StreamReader(mstream, ClsPrv_TextEncode)
                        ' XmlSpace.Preserve in the parser context keeps whitespace in element text
                        ' as written rather than normalising it away.
                        Dim ClsXmlPreContext As New XmlParserContext(Nothing, Nothing, Nothing, XmlSpace.Preserve)
                        Dim ClsXmlReaderSet As New XmlReaderSettings
                        'ファイル内容
                        Try
                            Dim ClsXmlRedar As System.Xml.XmlReader = Nothing
                            Try
                                ClsXmlRedar = System.Xml.XmlReader.Create(oSr, ClsXmlReaderSet, ClsXmlPreContext)

                                ' Probe mode tries the types in array order, and the first one
                                ' whose CanDeserialize accepts the reader's current element is
                                ' used.
                                If IntRef_TypeNo = -1 Then
                                    '全部調べる(見つかった時)
                                    Dim IntLoopCount As Integer
                                    Dim PrvCls_XmlSerializer As XmlSerializer
                                    For IntLoopCount = 0 To ClsVal_FileInfo.FileType.Length - 1
                                        Dim BlnSerializerReTry As Boolean
                                        Dim IntSerializerReTryCount As Integer
                                        BlnSerializerReTry = False
                                        IntSerializerReTryCount = 0
                                        Do
                                            BlnSerializerReTry = False
                                            ' A new XmlSerializer is built for every attempt. An
                                            ' exception on a type retries that same type until
                                            ' IntPrv_StructureToPtrRetryCount attempts have
                                            ' failed, then moves on to the next type without
                                            ' rethrowing. With a limit of 3, three failures on
                                            ' type 0 move the probe to type 1.
                                            PrvCls_XmlSerializer = New XmlSerializer(ClsVal_FileInfo.FileType(IntLoopCount))
                                            Try
                                                If PrvCls_XmlSerializer.CanDeserialize(ClsXmlRedar) = True Then
                                                    ObjRef_Class = PrvCls_XmlSerializer.Deserialize(ClsXmlRedar)
                                                    IntRef_TypeNo = IntLoopCount
                                                    ' Exit For leaves both the retry Do and the type
                                                    ' For. If no type matches, ObjRef_Class keeps the
                                                    ' value passed in and IntRef_TypeNo stays -1.
                                                    Exit For
                                                End If
                                            Catch ex As Exception
                                                IntSerializerReTryCount += 1
                                                If IntSerializerReTryCount < IntPrv_StructureToPtrRetryCount Then
                                                    BlnSerializerReTry = True
                                                End If
                                            End Try
                                            PrvCls_XmlSerializer = Nothing
                                        Loop While (BlnSerializerReTry = True)
                                    Next IntLoopCount

                                Else
                                    Dim BlnSerializerReTry As Boolean
                                    Dim IntSerializerReTryCount As Integer
                                    BlnSerializerReTry = False
                                    IntSerializerReTryCount = 0

                                    Dim PrvCls_XmlSerializer As XmlSerializer
                                    '最後の一致したタイプで調べる（圧倒的に１回で成功する）
                                    Do
                                        BlnSerializerReTry = False
                                        ' Direct mode deserializes as type IntRef_TypeNo without a
                                        ' CanDeserialize check. Exceptions are retried the same
                                        ' way, and after the last allowed failure Throw passes the
                                        ' exception to the Catch below, which sets
                                        ' ERR_GET_READ_CLASS_DATA1 and returns False.
                                        PrvCls_XmlSerializer = New XmlSerializer(ClsVal_FileInfo.FileType(IntRef_TypeNo))
                                        Try
                                            ObjRef_Class = PrvCls_XmlSerializer.Deserialize(ClsXmlRedar)
                                        Catch ex As Exception
                                            IntSerializerReTryCount += 1
                                            If IntSerializerReTryCount < IntPrv_StructureToPtrRetryCount Then
                                                BlnSerializerReTry = True
                                            Else
                                                Throw
                                            End If
                                        End Try
                                        PrvCls_XmlSerializer = Nothing
                                    Loop While (BlnSerializerReTry = True)
                                End If

                                ' CrLf_FieldNames is a comma-separated list of field names. Empty
                                ' entries, such as those produced by ",,", and names that
                                ' GetField(name) does not find among public fields are skipped. If
                                ' ObjRef_Class is still Nothing here, GetType throws and the
                                ' method returns False.
                                If ClsVal_FileInfo.CrLf_FieldNames IsNot Nothing Then
                                    '改行を自動で戻さないのは起動時間を遅くしない為
                                    If Not (ClsVal_FileInfo.CrLf_FieldNames Is Nothing) Then
                                        Dim StrField() As String = ClsVal_FileInfo.CrLf_FieldNames.Split(","c)
                                        Dim IntLoopCount2 As Integer
                                        For IntLoopCount2 = 0 To StrField.Length - 1
                                            If String.IsNullOrEmpty(StrField(IntLoopCount2)) = False Then
                                                Dim Prv_FieldValue As FieldInfo = ObjRef_Class.GetType.GetField(StrField(IntLoopCount2))
                                                If Prv_FieldValue IsNot Nothing Then
                                                    Dim StrChk As String = CStr(Prv_FieldValue.GetValue(ObjRef_Class))
                                                    If (String.IsNullOrEmpty(StrChk) = False) Then
                                                        ' Converted only when the text has an LF but no CRLF
                                                        ' anywhere. "a LF b" becomes "a CRLF b", while "a
                                                        ' CRLF b LF c" is left unchanged because one CRLF is
                                                        ' already present.
                                                        If (StrChk.IndexOf(Chr(10)) <> -1) AndAlso (StrChk.IndexOf(ChrW(13) + ChrW(10)) = -1) Then
                                                            '\nを\r\nに戻す
                                                            StrChk = StrChk.Replace(Chr(10), ChrW(13) + ChrW(10))
                                                            ' GetValue_SettingFieldValue turns the adjusted
                                                            ' string into the value that SetValue stores back
                                                            ' into the field.
                                                            Dim ObjValue As Object = GetValue_SettingFieldValue(Prv_FieldValue, StrChk)
                                                            Prv_FieldValue.SetValue(ObjRef_Class, ObjValue)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next IntLoopCount2
                                    End If
                                End If
                                ' Reached only after deserialization and the line-break pass
                                ' finish without an exception.
                                BlnReturn = True
                            Catch ex As Exception
                                Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_CLASS_DATA1)
                            Finally
                                ' Closing the reader in the Finally happens after success and
                                ' failure alike.
                                If ClsXmlRedar IsNot Nothing Then
                                    ClsXmlRedar.Close()
                                    ClsXmlRedar = Nothing
                                End If
                            End Try
                        Catch ex As Exception
                            ' The nested Catch blocks record which layer failed: DATA1 for reading
                            ' and field fixing, DATA2 for the reader setup block, DATA3 for the
                            ' StreamReader, and DATA for the MemoryStream.
                            Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_CLASS_DATA2)
                        Finally
                            ClsXmlReaderSet = Nothing
                            ClsXmlPreContext = Nothing
                        End Try
                    End Using
                Catch ex As Exception
                    Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_CLASS_DATA3)
                Finally
                    mstream.Close()
                End Try
            End Using
        Catch ex As Exception
            Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_CLASS_DATA)
        Finally

        End Try

        Return BlnReturn
    End Function

    'XML形式のメモリストリームを変換して読み込む（文字列）
    Private Function GetRead_ClassData(ByVal ClsVal_MemoryStream As MemoryStream, ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, ByRef ObjRef_Class As Object, Optional ByRef IntRef_TypeNo As Integer = 0) As Boolean
        ' Works like the byte-array overload but reads a MemoryStream the caller already holds. In
        ' direct mode it checks CanDeserialize first, so a type that does not match leaves
        ' ObjRef_Class unchanged and still returns True.
        Dim BlnReturn As Boolean
        BlnReturn = False
        Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            ' Rewinds so the whole stream is parsed even if the caller left the position at the
            ' end after writing.
            ClsVal_MemoryStream.Seek(0, SeekOrigin.Begin)

            Try
                ' Disposing this StreamReader at the end of the Using block also closes
                ' ClsVal_MemoryStream, so the caller's stream cannot be read again afterwards.
                Using oSr As New StreamReader(ClsVal_MemoryStream, ClsPrv_TextEncode)
                    Dim ClsXmlPreContext As New XmlParserContext(Nothing, Nothing, Nothing, XmlSpace.Preserve)
                    Dim ClsXmlReaderSet As New XmlReaderSettings
                    'ファイル内容
                    Try
                        Dim ClsXmlRedar As System.Xml.XmlReader = Nothing
                        Try
                            ClsXmlRedar = System.Xml.XmlReader.Create(oSr, ClsXmlReaderSet, ClsXmlPreContext)

                            ' Probe mode works as in the byte-array overload: the first type
                            ' accepted by CanDeserialize is used, each type gets its own retries,
                            ' and IntRef_TypeNo is set to the index used.
                            If IntRef_TypeNo = -1 Then
                                '全部調べる(見つかった時)
                                Dim IntLoopCount As Integer
                                Dim PrvCls_XmlSerializer As XmlSerializer
                                For IntLoopCount = 0 To ClsVal_FileInfo.FileType.Length - 1
                                    Dim BlnSerializerReTry As Boolean
                                    Dim IntSerializerReTryCount As Integer
                                    BlnSerializerReTry = False
                                    IntSerializerReTryCount = 0
                                    Do
                                        BlnSerializerReTry = False
                                        PrvCls_XmlSerializer = New XmlSerializer(ClsVal_FileInfo.FileType(IntLoopCount))
                                        Try
                                            If PrvCls_XmlSerializer.CanDeserialize(ClsXmlRedar) = True Then
                                                ObjRef_Class = PrvCls_XmlSerializer.Deserialize(ClsXmlRedar)
                                                IntRef_TypeNo = IntLoopCount
                                                Exit For
                                            End If
                                        Catch ex As Exception
                                            IntSerializerReTryCount += 1
                                            If IntSerializerReTryCount < IntPrv_StructureToPtrRetryCount Then
                                                BlnSerializerReTry = True
                                            End If
                                        End Try
                                        PrvCls_XmlSerializer = Nothing
                                    Loop While (BlnSerializerReTry = True)
                                Next IntLoopCount

                            Else
                                Dim BlnSerializerReTry As Boolean
                                Dim IntSerializerReTryCount As Integer
                                BlnSerializerReTry = False
                                IntSerializerReTryCount = 0

                                Dim PrvCls_XmlSerializer As XmlSerializer
                                '最後の一致したタイプで調べる（圧倒的に１回で成功する）
                                Do
                                    BlnSerializerReTry = False
                                    PrvCls_XmlSerializer = New XmlSerializer(ClsVal_FileInfo.FileType(IntRef_TypeNo))
                                    Try
                                        ' When CanDeserialize rejects the element for type
                                        ' IntRef_TypeNo, nothing is deserialized and no retry
                                        ' happens. Exceptions still retry and finally rethrow as
                                        ' in the byte-array overload.
                                        If PrvCls_XmlSerializer.CanDeserialize(ClsXmlRedar) = True Then
                                            ObjRef_Class = PrvCls_XmlSerializer.Deserialize(ClsXmlRedar)
                                        End If
                                    Catch ex As Exception
                                        IntSerializerReTryCount += 1
                                        If IntSerializerReTryCount < IntPrv_StructureToPtrRetryCount Then
                                            BlnSerializerReTry = True
                                        Else
                                            Throw
                                        End If
                                    End Try
                                    PrvCls_XmlSerializer = Nothing
                                Loop While (BlnSerializerReTry = True)
                            End If

                            ' Restores CRLF in the listed fields by the same rules as the
                            ' byte-array overload, including the LF-only condition.
                            If ClsVal_FileInfo.CrLf_FieldNames IsNot Nothing Then
                                '改行を自動で戻さないのは起動時間を遅くしない為
                                If Not (ClsVal_FileInfo.CrLf_FieldNames Is Nothing) Then
                                    Dim StrField() As String = ClsVal_FileInfo.CrLf_FieldNames.Split(","c)
                                    Dim IntLoopCount2 As Integer
                                    For IntLoopCount2 = 0 To StrField.Length - 1
                                        If String.IsNullOrEmpty(StrField(IntLoopCount2)) = False Then

                                            Dim Prv_FieldValue As FieldInfo = ObjRef_Class.GetType.GetField(StrField(IntLoopCount2))
                                            If Prv_FieldValue IsNot Nothing Then
                                                Dim StrChk As String = CStr(Prv_FieldValue.GetValue(ObjRef_Class))
                                                If (String.IsNullOrEmpty(StrChk) = False) Then
                                                    If (StrChk.IndexOf(Chr(10)) <> -1) AndAlso (StrChk.IndexOf(ChrW(13) + ChrW(10)) = -1) Then
                                                        '\nを\r\nに戻す
                                                        StrChk = StrChk.Replace(Chr(10), ChrW(13) + ChrW(10))
                                                        Dim ObjValue As Object = GetValue_SettingFieldValue(Prv_FieldValue, StrChk)
                                                        Prv_FieldValue.SetValue(ObjRef_Class, ObjValue)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next IntLoopCount2
                                End If
                            End If
                            BlnReturn = True
                        Catch ex As Exception
                            Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_CLASS_DATA1)
                        Finally
                            If ClsXmlRedar IsNot Nothing Then
                                ClsXmlRedar.Close()
                                ClsXmlRedar = Nothing
                            End If
                        End Try
                    Catch ex As Exception
                        Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_CLASS_DATA2)
                    Finally
                        ClsXmlReaderSet = Nothing
                        ClsXmlPreContext = Nothing
                    End Try
                End Using
            Catch ex As Exception
                ' Error codes follow the same layering as the byte-array overload, with DATA3 here
                ' covering the StreamReader and the seek failing inside the outer block reported
                ' as DATA.
                Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_CLASS_DATA3)
            Finally

            End Try
        Catch ex As Exception
            Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_CLASS_DATA)
        Finally

        End Try

        Return BlnReturn
    End Function

End Class
