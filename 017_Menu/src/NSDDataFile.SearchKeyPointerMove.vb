' Finds and opens insert positions in a data file's search index, which has a table of search key
' blocks and a file of search records. The search key methods compare stored keys against the
' argument's start key. The element that GetStyleCheckNo picks from the comparison result decides
' each branch. GetSearchKeyInsertPointer binary-searches the key table for the slot where a new
' key belongs and falls back to a linear scan. GetNextLageSearchKeyPointer and
' GetLastEqualSearchRecodePointer walk forward through runs of equal keys. The two Move methods
' shift entries from an insert pointer onward one slot higher to leave a gap there. Every method
' resets the error number to success on entry, and all but the two compare wrappers set their own
' error code on an exception.
Option Explicit On

Imports System.IO
Imports SyneLin.clsText
Imports SyneLin.clsToruTorb
Imports System.Runtime.InteropServices

Partial Public Class NSDDataFile
    Implements IDisposable

#Region "Structure"
    ''' <summary>
    ''' Walks forward from the given pointer through management records and returns the last one
    ''' whose start key equals the search start key, stopping at the end pointer, at a failed read,
    ''' or at the first mismatch.
    ''' </summary>
    Private Function GetLastEqualSearchRecodePointer(ByRef ClsRef_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                                     ByVal IntVal_CheckPointer As Int64, ByVal IntVal_EndPointer As Int64) As Int64
        ' The input pointer is the result when the very next record does not match or cannot be
        ' read.
        Dim LastEqualpointer As Int64 = IntVal_CheckPointer

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            Dim ClsLoc_RecodeInfo As New NSD_DATA_SearchRecodeInfo
            Dim ClsLoc_KeyInfo_Start As New NSD_DATA_SearchKeyInfo
            Dim ClsLoc_KeyInfo_End As New NSD_DATA_SearchKeyInfo

            Dim ChecingPointer As Int64 = IntVal_CheckPointer

            Dim RetStyle() As NSD_COMPEA_RET_STYLE = Nothing

            Dim StyleCheckNo As Integer = 0
            Do While (1)
                ' Stops before reading past the end pointer, so the end pointer is the highest
                ' record ever examined.
                If (ChecingPointer + 1 > IntVal_EndPointer) Then
                    Exit Do
                End If
                ChecingPointer = ChecingPointer + 1
                '
                ''参照キーの取得
                If ReadSearchKeyRecodeManagement(ClsRef_SearchArg, ChecingPointer, ClsLoc_RecodeInfo, ClsLoc_KeyInfo_Start, ClsLoc_KeyInfo_End, True) = False Then
                    ' A failed read ends the walk and keeps the last match found so far.
                    Exit Do
                End If
                ''開始キーの比較を行う
                SearchKeyCompea(ClsLoc_KeyInfo_Start, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, RetStyle, -1, 0)
                ''戻り値の判断
                StyleCheckNo = GetStyleCheckNo(Nothing, RetStyle)
                Select Case RetStyle(StyleCheckNo)
                    Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                    Case Else
                        Exit Do
                End Select
                ' This is updated before the end key is checked, so a record whose start key
                ' matches but whose end key does not is still returned, and the walk then stops
                ' after it.
                LastEqualpointer = ChecingPointer

                ''終了キーの比較を行う
                SearchKeyCompea(ClsLoc_KeyInfo_End, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, RetStyle, -1, 0)
                ''戻り値の判断
                StyleCheckNo = GetStyleCheckNo(Nothing, RetStyle)
                Select Case RetStyle(StyleCheckNo)
                    Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                    Case Else
                        Exit Do
                End Select
            Loop

        Catch ex As Exception
            ' On an exception the last match found so far is still returned, together with this
            ' error code.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_LAST_EQUAL_SEARCH_RECODE_POINTER)
        End Try

        Return LastEqualpointer
    End Function
    ''' <summary> 
    ''' 検索キーデータの追加先ポインタの取得処理
    ''' </summary>
    Private Function GetSearchKeyInsertPointer(ByRef ClsRef_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                               ByVal ClsVal_RecodeInfo As NSD_DATA_SearchRecodeInfo) As Int64

        ' Zero marks "no position found yet". If it is still zero after the binary search, the
        ' linear scan further down takes over.
        GetSearchKeyInsertPointer = 0

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            Dim CheckPointer As Int64 = 0
            Dim LowPointer As Int64 = ClsVal_RecodeInfo.Int64_StartRecodeNo
            Dim HighPointer As Int64 = ClsVal_RecodeInfo.Int64_EndRecodeNo
            Dim CompPointer As Int64 = 0

            Dim ClsLoc_SearchKeyInfo As New NSD_DATA_SearchKeyInfo

            ' LastFlag holds the direction of the last narrowing step (-1 raised Low, 1 lowered
            ' High), and LastPoint holds the last pointer read, so a repeated midpoint is skipped
            ' instead of read again.
            Dim IntLoc_LastFlag As Integer = 0
            Dim IntLoc_LastPoint As Int64 = 0

            Dim RetStyle() As NSD_COMPEA_RET_STYLE = Nothing
            Dim StyleCheckNo As Integer = 0

            ' When Low and High meet, one more pass is allowed so that the single remaining record
            ' gets read. The second time they meet, the loop ends.
            Dim BlnLoc_LastReadEnd As Boolean = False

            Do While (LowPointer <= HighPointer)

                If (LowPointer = HighPointer) Then
                    If (BlnLoc_LastReadEnd = True) Then
                        '前回読込済みの場合、処理を終了
                        Exit Do
                    Else
                        BlnLoc_LastReadEnd = True
                    End If
                End If

                '２分の１の位置を取得　⇒　最大レコード数　１　⇒　読み込みポインタ　２
                CompPointer = CLng((LowPointer + HighPointer) / 2)
                ' The midpoint uses floating division rounded by CLng, which rounds halves to
                ' even. For example, Low 1 and High 2 give 1.5, which becomes 2, while Low 2 and
                ' High 3 give 2.5, which also becomes 2.
                CheckPointer = CompPointer

                ' If the rounded midpoint equals the pointer just read, the bound is moved by one
                ' in the last direction and the loop restarts without a read.
                If (IntLoc_LastPoint = CheckPointer) Then
                    ''前回、参照したポインタの場合

                    If (IntLoc_LastFlag = -1) Then
                        '前回の比較　戻り値が　＜　の場合
                        LowPointer = LowPointer + 1
                        Continue Do
                    ElseIf (IntLoc_LastFlag = 1) Then
                        ''前回の比較　戻り値が　＞　の場合
                        HighPointer = HighPointer - 1
                        Continue Do
                    End If
                End If

                ''検索キーテーブルの読込
                If ReadSearchKeyTable(ClsRef_SearchArg, CheckPointer, ClsLoc_SearchKeyInfo, True) = False Then
                    ''データの読込に失敗した場合、処理を抜ける
                    Exit Do
                End If

                ''参照キーのポインタを記録
                IntLoc_LastPoint = CheckPointer
                ''キーデータの比較
                SearchKeyCompea(ClsLoc_SearchKeyInfo, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, RetStyle, -1, 0)
                StyleCheckNo = GetStyleCheckNo(Nothing, RetStyle)
                ' STYLE_LT means the record at the midpoint sorts below the search key, so the
                ' record just above it decides whether the gap lies here.
                Select Case RetStyle(StyleCheckNo)
                    Case NSD_COMPEA_RET_STYLE.STYLE_LT
                        '次のテーブルレコードの確認

                        If (CheckPointer + 1 <= ClsVal_RecodeInfo.Int64_EndRecodeNo) Then
                            ' Reads the neighbour above the midpoint to test whether the new key
                            ' fits between the two.
                            CheckPointer = CheckPointer + 1
                            ''検索キーテーブルの読込
                            If ReadSearchKeyTable(ClsRef_SearchArg, CheckPointer, ClsLoc_SearchKeyInfo, True) = False Then
                                ''データの読込に失敗した場合、処理を抜ける
                                Exit Do
                            End If
                            ''キーデータの比較
                            SearchKeyCompea(ClsLoc_SearchKeyInfo, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, RetStyle, -1, 0)
                            StyleCheckNo = GetStyleCheckNo(Nothing, RetStyle)
                            Select Case RetStyle(StyleCheckNo)
                                ' The neighbour is still below the key, so the search narrows
                                ' upward below.
                                Case NSD_COMPEA_RET_STYLE.STYLE_LT
                                ' The neighbour equals the key, so the stored result is the slot
                                ' after its run of equal keys, and the narrowing below still runs.
                                Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                                    '=の最終レコードを取得する
                                    GetSearchKeyInsertPointer = GetNextLageSearchKeyPointer(ClsRef_SearchArg, _
                                                                                            CheckPointer, ClsVal_RecodeInfo.Int64_EndRecodeNo)
                                ' The midpoint is below the key and its neighbour is above it, so
                                ' the key goes at the neighbour's slot. For example, keys 10 at
                                ' slot 4 and 30 at slot 5 with search key 20 give 5.
                                Case NSD_COMPEA_RET_STYLE.STYLE_GT
                                    GetSearchKeyInsertPointer = CheckPointer
                                    Exit Do
                            End Select
                        Else
                            ' The midpoint is the last record and is still below the key, so the
                            ' key is appended after End.
                            GetSearchKeyInsertPointer = ClsVal_RecodeInfo.Int64_EndRecodeNo + 1
                            Exit Do
                        End If

                        ' The Low bound only advances past the midpoint by one when it already
                        ' equals it, which avoids an endless loop when the rounded midpoint lands
                        ' on Low.
                        If (LowPointer = CompPointer) Then
                            ''分割ポインタの場合
                            '読込位置をインクリメント

                            LowPointer = LowPointer + 1

                            '比較結果を記録
                            IntLoc_LastFlag = -1
                        Else
                            ''設定位置と異なる場合
                            LowPointer = CompPointer
                        End If

                    Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL

                        ' An equal key places the new key after every existing equal key, using
                        ' the first slot past the run.
                        GetSearchKeyInsertPointer = GetNextLageSearchKeyPointer(ClsRef_SearchArg, _
                                                                                CheckPointer, ClsVal_RecodeInfo.Int64_EndRecodeNo)

                        Exit Do
                    ' STYLE_GT means the record at the midpoint sorts above the search key, so the
                    ' record just below it is checked.
                    Case NSD_COMPEA_RET_STYLE.STYLE_GT   '比較対象>比較先の場合

                        '開始レコードの場合、終了
                        If (CheckPointer = ClsVal_RecodeInfo.Int64_StartRecodeNo) Then
                            ' Nothing lies below the first record, so the key goes at Start.
                            GetSearchKeyInsertPointer = ClsVal_RecodeInfo.Int64_StartRecodeNo
                            Exit Do
                        End If

                        '１つ前のデータを参照
                        CheckPointer = CheckPointer - 1
                        ''検索キーテーブルの読込
                        If ReadSearchKeyTable(ClsRef_SearchArg, CheckPointer, ClsLoc_SearchKeyInfo, True) = False Then
                            ''データの読込に失敗した場合、処理を抜ける
                            Exit Do
                        End If
                        ''キーデータの比較
                        SearchKeyCompea(ClsLoc_SearchKeyInfo, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, RetStyle, -1, 0)
                        StyleCheckNo = GetStyleCheckNo(Nothing, RetStyle)
                        Select Case RetStyle(StyleCheckNo)
                            Case NSD_COMPEA_RET_STYLE.STYLE_LT
                                ' The record below is smaller and the midpoint is larger, so the
                                ' gap is at the midpoint, which is CheckPointer + 1 after the step
                                ' back.
                                GetSearchKeyInsertPointer = CheckPointer + 1
                                Exit Do
                            Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL

                                '=の最終レコードを取得する
                                GetSearchKeyInsertPointer = GetNextLageSearchKeyPointer(ClsRef_SearchArg, _
                                                                                        CheckPointer, ClsVal_RecodeInfo.Int64_EndRecodeNo)
                                Exit Do

                            Case NSD_COMPEA_RET_STYLE.STYLE_GT
                                '先頭のレコードの場合
                                If (CheckPointer = ClsVal_RecodeInfo.Int64_StartRecodeNo) Then
                                    GetSearchKeyInsertPointer = CheckPointer
                                    Exit Do
                                End If
                        End Select

                        ' The High bound mirrors the Low handling: it steps down by one only when
                        ' it already equals the midpoint.
                        If (HighPointer = CompPointer) Then
                            ''分割ポインタの場合
                            '読込位置をデクリメント
                            HighPointer = HighPointer - 1

                            '比較結果を記録
                            IntLoc_LastFlag = 1
                        Else
                            ''設定位置と異なる場合
                            HighPointer = CompPointer
                        End If
                End Select
            Loop

            ' The binary search can end without a position, for instance after a failed read. The
            ' scan then keeps the slot after the last record whose key is less than or equal to the
            ' search key. A failed read during the scan leaves whatever was found so far.
            If (GetSearchKeyInsertPointer = 0) Then
                For TableNo As Int64 = ClsVal_RecodeInfo.Int64_StartRecodeNo To ClsVal_RecodeInfo.Int64_EndRecodeNo
                    ''検索キーテーブルの読込
                    If ReadSearchKeyTable(ClsRef_SearchArg, TableNo, ClsLoc_SearchKeyInfo, True) = False Then
                        ''データの読込に失敗した場合、処理を抜ける
                        Exit Try
                    End If
                    ''キーデータの比較
                    SearchKeyCompea(ClsLoc_SearchKeyInfo, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, RetStyle, -1, 0)
                    StyleCheckNo = GetStyleCheckNo(Nothing, RetStyle)
                    Select Case RetStyle(StyleCheckNo)
                        Case NSD_COMPEA_RET_STYLE.STYLE_LT, NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                            ' For example, with Start 1, End 4 and records 1 and 2 not above the
                            ' key, the result is 3.
                            GetSearchKeyInsertPointer = TableNo + 1
                    End Select
                Next

                '追加データが存在しない場合
                If (GetSearchKeyInsertPointer = 0) Then
                    ' If no record is less than or equal to the search key, the position is
                    ' Start.
                    GetSearchKeyInsertPointer = ClsVal_RecodeInfo.Int64_StartRecodeNo
                End If
            End If


        Catch ex As Exception
            ' On an exception the result is whatever was set before it, possibly 0.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCHKEY_INSERT_POINTER)
        End Try

    End Function
    ''' <summary> 
    ''' 検索キーの空きスペースへの移動を行い、挿入の準備処理を行う
    ''' </summary>
    Private Function MoveSearchKeyPointer(ByRef ClsRef_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                          ByVal ClsVal_RecodeInfo As NSD_DATA_SearchRecodeInfo, _
                                          ByVal IntVal_InsertPointer As Int64, ByVal BlnVal_LastDataMove As Boolean) As Boolean

        MoveSearchKeyPointer = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            ' This is the number of key blocks from the insert pointer through End. For example,
            ' Start 1, End 5 and insert 3 give 3 blocks, and MaxKeyPointer is 6.
            Dim DisplaceTableNumer As Int64 = _
                ClsVal_RecodeInfo.Int64_EndRecodeNo - IntVal_InsertPointer + 1
            Dim MaxKeyPointer As Int64 = ClsVal_RecodeInfo.Int64_EndRecodeNo + 1

            ' With 200 or more records, the last block is left out of the shift, so the block
            ' below it overwrites the last slot and the table does not grow.
            If (200 <= ClsVal_RecodeInfo.Int64_EndRecodeNo - ClsVal_RecodeInfo.Int64_StartRecodeNo + 1) Then
                DisplaceTableNumer = DisplaceTableNumer - 1
                MaxKeyPointer = MaxKeyPointer - 1
            Else
                ' Below 200 records, the last block is moved only when LastDataMove is True. With
                ' End 5 and insert 3, True moves blocks 3 to 5 into slots 4 to 6, while False
                ' moves blocks 3 and 4 into slots 4 and 5.
                If (BlnVal_LastDataMove = False) Then
                    DisplaceTableNumer = DisplaceTableNumer - 1
                    MaxKeyPointer = MaxKeyPointer - 1
                End If
            End If

            ' A count of zero or less moves nothing and still returns True. This happens, for
            ' example, when the insert pointer is End + 1 and LastDataMove is True.
            If (DisplaceTableNumer > 0) Then

                Dim OneDataSearchKeySize As Integer = ClsRef_SearchArg.FileInfo.SearchInfo(ClsRef_SearchArg.SearchInfoNo).SearchKeyOneDataBlockSize
                Dim StartManagementBlockNoNo As Integer = 0

                Dim I As Integer = 0
                Dim J As Integer = 0

                Dim IntLoc_ManagementBlockNo() As Long = Nothing

                ' This array gets one entry per moved block, holding the Int64 read from the start
                ' of that block.
                ReDim IntLoc_ManagementBlockNo(DisplaceTableNumer - 1)

                Dim StartOffset As Integer = 0
                Dim MoveTableNumer As Integer = CInt(DisplaceTableNumer)

                Dim BlockData() As Byte = Nothing
                Dim OneReadTableNumber As Integer = 0

                ' Blocks move in chunks of at most 10, starting from the top. Each chunk is read
                ' before it is written one slot higher, so an overlapping write only lands on
                ' blocks that were already read. For example, 25 blocks move as 10, 10, then 5.
                Dim MaxTableNumber As Integer = 10
                Do While (MoveTableNumer > 0)

                    If (MoveTableNumer <= MaxTableNumber) Then
                        OneReadTableNumber = MoveTableNumer
                    Else
                        OneReadTableNumber = MaxTableNumber
                    End If
                    ' MaxKeyPointer drops by the chunk size, giving the first block of this chunk.
                    ' The next chunk then ends just below it.
                    MaxKeyPointer = MaxKeyPointer - OneReadTableNumber

                    If (ReadWrite_SearchKeyBlockData(NSD_FILE_READ_WRITE.FILE_READ, ClsRef_SearchArg.FileInfo.SearchFileNo, _
                                                     OneDataSearchKeySize, _
                                                     MaxKeyPointer, _
                                                     OneReadTableNumber, _
                                                     BlockData, True) = False) Then
                        ' A failed read returns False. Any chunks already moved stay shifted, and
                        ' no mirror entry is updated.
                        Exit Try
                    End If
                    StartOffset = 0
                    ' Each block's leading Int64 is collected in the order the chunks are read,
                    ' from the top chunk downward.
                    For I = 0 To OneReadTableNumber - 1
                        IntLoc_ManagementBlockNo(StartManagementBlockNoNo) = _
                            ChangeByteToInt64(BlockData, StartOffset)

                        StartOffset = StartOffset + OneDataSearchKeySize
                        StartManagementBlockNoNo = StartManagementBlockNoNo + 1
                    Next

                    If (ReadWrite_SearchKeyBlockData(NSD_FILE_READ_WRITE.FILE_WRITE, ClsRef_SearchArg.FileInfo.SearchFileNo, _
                                                     OneDataSearchKeySize, _
                                                     MaxKeyPointer + 1, _
                                                     OneReadTableNumber, _
                                                     BlockData, True) = False) Then
                        ' A failed write returns False in the same way, leaving earlier chunks
                        ' shifted and the mirror table untouched.
                        Exit Try
                    End If

                    MoveTableNumer = MoveTableNumer - OneReadTableNumber
                Loop

                '他のテーブルからの要素を移動した場合、移動後から１ずつ増加させる
                Dim ManagementMirrerBlockNo As Int64 = 0
                ' After every chunk has moved, the mirror table value for each collected block
                ' number is increased by one, so it stays in step with the one-slot shift.
                For J = 0 To IntLoc_ManagementBlockNo.Length - 1
                    ' A block number of zero has no mirror entry to adjust and is skipped.
                    If (IntLoc_ManagementBlockNo(J) <> 0) Then
                        ManagementMirrerBlockNo = ReadSearchMirrorTable(ClsRef_SearchArg.FileInfo, IntLoc_ManagementBlockNo(J))
                        ManagementMirrerBlockNo = ManagementMirrerBlockNo + 1
                        WriteSearchMirrorTable(ClsRef_SearchArg.FileInfo, IntLoc_ManagementBlockNo(J), ManagementMirrerBlockNo)
                    End If
                Next
            End If

            MoveSearchKeyPointer = True

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_MOVE_SEARCH_KEY_POINTER)
        End Try

    End Function
    ''' <summary> 
    ''' 次のブロック取得処理
    ''' </summary>
    Private Function GetNextLageSearchKeyPointer(ByRef ClsRef_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                                 ByVal IntVal_CheckPointer As Int64, ByVal IntVal_EndPointer As Int64) As Int64
        ' The input pointer stays as the result if a read fails before any further equal key is
        ' found.
        GetNextLageSearchKeyPointer = IntVal_CheckPointer


        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            Dim ClsLoc_SearchKeyInfo As New NSD_DATA_SearchKeyInfo

            Dim ChecingPointer As Int64 = IntVal_CheckPointer

            Dim RetStyle() As NSD_COMPEA_RET_STYLE = Nothing

            Dim StyleCheckNo As Integer = 0
            Do While (1)
                ' The run of equal keys reaches the end pointer, so the result is one past it. For
                ' example, with End 10 and slots 6 to 10 all equal, the result is 11.
                If (ChecingPointer + 1 > IntVal_EndPointer) Then
                    GetNextLageSearchKeyPointer = IntVal_EndPointer + 1
                    Exit Try
                End If
                ChecingPointer = ChecingPointer + 1
                ''検索キーテーブルの読込
                If ReadSearchKeyTable(ClsRef_SearchArg, ChecingPointer, ClsLoc_SearchKeyInfo, True) = False Then
                    ' A failed read returns the last equal pointer found so far.
                    Exit Try
                End If
                ''キーデータの比較
                SearchKeyCompea(ClsLoc_SearchKeyInfo, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, RetStyle, -1, 0)
                StyleCheckNo = GetStyleCheckNo(Nothing, RetStyle)
                Select Case RetStyle(StyleCheckNo)
                    Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                        GetNextLageSearchKeyPointer = ChecingPointer
                    Case Else
                        Exit Do
                End Select
            Loop
            ' This is the first pointer whose key differs. For example, with slot 5 as input, slot
            ' 6 equal and slot 7 greater, the result is 7.
            GetNextLageSearchKeyPointer = ChecingPointer

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_NEXT_LAGE_SEARCH_KEY_POINTER)
        End Try
    End Function
    ''' <summary>
    ''' 検索レコードの移動による空きスペース作成処理
    '''     空きスペース作成後、検索キーブロックを操作する
    ''' </summary>
    Private Function MoveSearchRecodePointer(ByRef ClsRef_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                             ByVal IntVal_InserPointer As Int64) As Boolean
        MoveSearchRecodePointer = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            ' Search records from the insert pointer through the management record count are
            ' shifted up by one. For example, a count of 8 and insert 6 move records 6 to 8 into
            ' slots 7 to 9.
            Dim Move_RecodeNo As Int64 = ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount - _
                                         IntVal_InserPointer + 1

            ' A zero or negative count, for example an insert pointer past the last record, moves
            ' nothing and returns True.
            If (Move_RecodeNo > 0) Then
                Dim BlockData() As Byte = Nothing

                '読込
                If (ReadWrite_SearchRecodeBlockData(NSD_FILE_READ_WRITE.FILE_READ, _
                                                    ClsRef_SearchArg.FileInfo.SearchFileNoS, _
                                                    IntVal_InserPointer, _
                                                    Move_RecodeNo, _
                                                    BlockData, True) = False) Then
                    ' The whole range is read into one buffer before anything is written, so the
                    ' overlapping write cannot overwrite unread records. A failed read or write
                    ' returns False, and this method sets an error code only on an exception.
                    Exit Function
                Else
                    '書込
                    If (ReadWrite_SearchRecodeBlockData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                        ClsRef_SearchArg.FileInfo.SearchFileNoS, _
                                                        IntVal_InserPointer + 1, _
                                                        Move_RecodeNo, _
                                                        BlockData, True) = False) Then
                        Exit Function
                    End If
                End If
            End If

            MoveSearchRecodePointer = True

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_MOVE_SEARCH_RECODE_POINTER)
        End Try

    End Function
    ''' <summary> 
    ''' 開始キー検索
    ''' </summary>
    ''' <param name="IntVal_CheckIndexNo">
    ''' 検索時に設定された値に対してチェックを行うシーケンス番号
    ''' </param>
    ''' <remarks></remarks>
    Private Function SearchKeyCompeaStartKey(ByVal ClsVal_SearchKey1 As NSD_DATA_SearchKeyInfo, _
                                             ByVal ClsVal_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                             ByVal IntVal_GetStyle() As NSD_SEARCH_GET_STYLE, _
                                             ByRef IntRef_RetStyle() As NSD_COMPEA_RET_STYLE, _
                                             Optional ByVal IntVal_CheckIndexNo As Integer = -1) As Integer

        ' Returns -1 if the comparison throws. Unlike SearchKeyCompea calls elsewhere in this
        ' class, this one passes the caller's check index and the argument's
        ' CheckValueNumberCount.
        SearchKeyCompeaStartKey = -1
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            ' Compares against the argument's start key. An exception here is swallowed without
            ' setting an error code.
            SearchKeyCompeaStartKey = SearchKeyCompea(ClsVal_SearchKey1, ClsVal_SearchArg.SearchStartKey, _
                                                      ClsVal_SearchArg.SearchInfo, IntVal_GetStyle, _
                                                      IntRef_RetStyle, IntVal_CheckIndexNo, ClsVal_SearchArg.CheckValueNumberCount)
        Catch ex As System.Exception
        End Try

    End Function
    ''' <summary> 
    ''' 終了キー検索
    ''' </summary>
    ''' <param name="IntVal_CheckIndexNo">
    ''' 検索時に設定された値に対してチェックを行うシーケンス番号
    ''' </param>
    ''' <remarks></remarks>
    Private Function SearchKeyCompeaEndKey(ByVal ClsVal_SearchKey1 As NSD_DATA_SearchKeyInfo, _
                                           ByVal ClsVal_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                           ByVal IntVal_GetStyle() As NSD_SEARCH_GET_STYLE, _
                                           ByRef IntRef_RetStyle() As NSD_COMPEA_RET_STYLE, _
                                           Optional ByVal IntVal_CheckIndexNo As Integer = -1) As Integer
        ' Returns -1 if the comparison throws and sets no error code of its own.
        SearchKeyCompeaEndKey = -1
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            ' Same as the start key version, except that the comparison is made against the
            ' argument's end key.
            SearchKeyCompeaEndKey = SearchKeyCompea(ClsVal_SearchKey1, ClsVal_SearchArg.SearchEndKey, _
                                                    ClsVal_SearchArg.SearchInfo, IntVal_GetStyle, _
                                                    IntRef_RetStyle, IntVal_CheckIndexNo, ClsVal_SearchArg.CheckValueNumberCount)
        Catch ex As System.Exception
        End Try
    End Function
#End Region

End Class
