' Places a new search key in the search key table and keeps the search management records that
' describe the table's blocks in step with it. Each management record holds one block's start and
' end key record numbers, so a block's size is End - Start + 1. The shared count
' ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount numbers the management records,
' and GetNewSearchRecodeInfo uses it to place every new block at 200 * count + 101.
' SearchKeyInsertPointer_FirstData starts the table, while SearchKeyInsertPointer_LastBlock and
' SearchKeyInsertPointer_Middle insert into an existing block or move keys into a new or
' neighbouring block once it has grown large. GetSearchRecodeInsertPointer binary-searches the
' management records to choose a block. Every function resets the error number to success on entry
' and sets its own error code only when an exception is caught.
Option Strict Off
Option Explicit On
Imports SyneLin.NSDDateCtrl

Partial Public Class NSDDataFile

    '=== 検索管理用変数 ===

    Private Function SearchKeyInsertPointer_FirstData(ByRef ClsRef_SearchArg As NSD_SEARCH_ARGUMENT_INFO) As Long
        '変数定義
        Dim WorkManagementRecodeNo As Long
        ' Receives the first block's bounds from GetNewSearchRecodeInfo and is then stored as
        ' management record 1.
        Dim WorkRecodeInfo As NSD_DATA_SearchRecodeInfo

        '初期処理
        SearchKeyInsertPointer_FirstData = 0
        ' The error number reset here can be overwritten to success again by
        ' GetNewSearchRecodeInfo, which also resets it on entry, so only an exception caught in
        ' this function leaves its own error code behind.
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            '------------------------------------
            WorkManagementRecodeNo = 0
            WorkRecodeInfo = New NSD_DATA_SearchRecodeInfo()

            ' Setting the count to 0 before allocating makes GetNewSearchRecodeInfo return 200 * 0
            ' + 100 + 1 = 101, so the table always restarts at key record 101. Only the count is
            ' reset here; records already in the files are neither cleared nor read.
            ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount = 0

            ' The result is 101, and WorkRecodeInfo gets Start = End = 101. That is a block size
            ' of 101 - 101 + 1 = 1, which matches the single key written next.
            SearchKeyInsertPointer_FirstData = GetNewSearchRecodeInfo(WorkRecodeInfo)

            '検索キーデータ設定
            Dim ClsLcl_SearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(ClsRef_SearchArg)

            '検索キーデータを書き込む
            If Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsRef_SearchArg, SearchKeyInsertPointer_FirstData, ClsRef_SearchArg.SearchStartKey.Int64_RecodeNo) = True Then

                '検索管理レコード数をインクリメント
                ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount += 1
                ' The count is raised only after the key write succeeds, so the management record
                ' number becomes 1 here. If the key write fails, the count stays 0 and no
                ' management record is written.
                WorkManagementRecodeNo = ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount

                '検索管理レコードの書き込み
                If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, ClsRef_SearchArg.FileInfo.SearchFileNoS, WorkManagementRecodeNo, WorkRecodeInfo, True) = True Then
                End If
            End If
            '------------------------------------
        Catch ex As Exception
            ' The function result keeps whatever value was assigned before the exception, so a
            ' caller has to check the error number as well as the result.
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCHKEY_INSERT_POINTER_FIRST_DATA)
        End Try

        '終了

    End Function
    ''' <summary>
    ''' Inserts the search start key into the last block, whose management record is
    ''' Int64Val_InsertManagementRecodeNo and whose bounds are in ClsRef_RecodeInfo. A block under
    ''' 100 keys takes the key directly. From 100 keys on, the block's last and first keys decide
    ''' whether the key still goes in, or whether a new block is opened for the key or for the
    ''' block's displaced last key. On the new-block paths, ClsRef_RecodeInfo is overwritten with
    ''' the new block's bounds, and the caller sees this because the parameter is ByRef.
    ''' </summary>
    Private Function SearchKeyInsertPointer_LastBlock(ByVal ClsVal_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                                      ByVal Int64Val_InsertManagementRecodeNo As Long, _
                                                      ByRef ClsRef_RecodeInfo As NSD_DATA_SearchRecodeInfo) As Long
        '検索キーテーブル挿入ポインタの取得
        '該当レコード番号
        Dim WorkManagementRecodeNo As Long
        Dim WorkInsertPointer As Long
        ' Set when the key should go straight into the current block; the shared step after the
        ' size check then performs that insert.
        Dim Lcl_MoveFlg As Boolean

        SearchKeyInsertPointer_LastBlock = 0
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            '------------------------------------
            Dim WorkSearchKeyInfo As NSD_DATA_SearchKeyInfo
            Dim bln_ReadRet As Boolean = False
            Dim bln_MoveRet As Boolean = False
            Dim bln_WriteManagementRet As Boolean = False
            ' SearchKeyCompea fills this array with comparison styles, and GetStyleCheckNo picks
            ' the element that decides each Select Case below.
            Dim ClsLcl_StandardRecodeComplieResult() As NSD_COMPEA_RET_STYLE = Nothing '標準レコードの検索キーパターン再コンパイル結果
            Dim Int32Lcl_ComplieResultCheckIndex As Integer = 0 '標準レコードの検索キーパターン再コンパイル結果に対する有効なインデックス(添字)

            WorkManagementRecodeNo = 0
            WorkInsertPointer = 0
            Lcl_MoveFlg = False

            ' Example: Start 101 and End 180 give 80 keys, so the block goes straight to the
            ' direct insert. Start 101 and End 230 give 130 keys, so the block's boundary keys are
            ' compared first.
            If (ClsRef_RecodeInfo.Int64_EndRecodeNo - ClsRef_RecodeInfo.Int64_StartRecodeNo + 1) >= 100 Then
                Dim CheckResult1 As Integer

                WorkSearchKeyInfo = New NSD_DATA_SearchKeyInfo()
                ' Reads the block's last key into WorkSearchKeyInfo. The STYLE_GT/STYLE_EQUAL path
                ' later reuses this value as the key moved into a new block.
                bln_ReadRet = ReadSearchKeyTable(ClsVal_SearchArg, ClsRef_RecodeInfo.Int64_EndRecodeNo, WorkSearchKeyInfo, True)
                If bln_ReadRet = True Then
                    'ガイドキーとレコードを比較する
                    '検索レコードが検索キーテーブルレコードの範囲内にあるか？

                    CheckResult1 = SearchKeyCompea(WorkSearchKeyInfo, ClsVal_SearchArg.SearchStartKey, ClsVal_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード

                    ' The same index rule is used after every comparison in this file, so the
                    ' style read from the array is always the one GetStyleCheckNo selects.
                    Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)

                    ' Styles without a Case here, such as STYLE_LT, leave Lcl_MoveFlg False, so
                    ' nothing is written and the result stays 0.
                    Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)
                        Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL, NSD_COMPEA_RET_STYLE.STYLE_NEAR
                            '検索レコードがガイドキーと一致、近接の場合
                            'レコードが書き込める状態か調べる
                            Dim ret_Exit As Boolean = False
                            ' Both conditions must hold for the key to stay in this block: the
                            ' integer comparison result is 0 and the block has fewer than 200
                            ' keys. Example: Start 101 and End 299 give 199 keys, so the key is
                            ' inserted here. End 300 gives 200 keys, so a new block is opened
                            ' instead.
                            If CheckResult1 = 0 AndAlso (ClsRef_RecodeInfo.Int64_EndRecodeNo - ClsRef_RecodeInfo.Int64_StartRecodeNo + 1) < 200 Then

                                Lcl_MoveFlg = True
                            Else

                                '該当レコードに書き込めない場合は新しいレコードにガイドキーを挿入
                                SearchKeyInsertPointer_LastBlock = GetNewSearchRecodeInfo(ClsRef_RecodeInfo)

                                '検索キーデータ設定
                                Dim ClsLcl_SearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(ClsVal_SearchArg)

                                '検索キーデータを書き込む
                                If Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, SearchKeyInsertPointer_LastBlock, _
                                                              ClsVal_SearchArg.SearchStartKey.Int64_RecodeNo) = False Then
                                    ' A failed key write leaves the count unchanged, so the next
                                    ' allocation computes the same block start again.
                                    ret_Exit = True
                                Else
                                    '検索管理レコードを書き込む
                                    ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount += 1
                                    ' The slot was computed from the count before this increment,
                                    ' and the management record number comes from the count after
                                    ' it. Example: with a count of 2, the new block starts at 200
                                    ' * 2 + 101 = 501 and is stored as management record 3.
                                    WorkManagementRecodeNo = ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount
                                    bln_WriteManagementRet = ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                                                        ClsVal_SearchArg.FileInfo.SearchFileNoS, _
                                                                                        WorkManagementRecodeNo, _
                                                                                        ClsRef_RecodeInfo, _
                                                                                        True)
                                    If bln_WriteManagementRet = False Then
                                        ret_Exit = True
                                    End If
                                End If
                            End If
                            ' The early exit returns the new block start that was already assigned
                            ' to the result.
                            If ret_Exit = True Then
                                Exit Function
                            End If

                        ' The last key compared as STYLE_GT, so the block's first key decides
                        ' whether the new key belongs inside this block or in a block of its own.
                        Case NSD_COMPEA_RET_STYLE.STYLE_GT
                            '新標準レコードの位置設定
                            '標準レコード１の先頭レコード情報を読込

                            Dim StandardRecodeInfoSearchKeyInfo As NSD_DATA_SearchKeyInfo
                            StandardRecodeInfoSearchKeyInfo = New NSD_DATA_SearchKeyInfo
                            ' Reads the first key, at StartRecodeNo, into a separate variable so
                            ' that WorkSearchKeyInfo still holds the last key.
                            bln_ReadRet = ReadSearchKeyTable(ClsVal_SearchArg, ClsRef_RecodeInfo.Int64_StartRecodeNo, StandardRecodeInfoSearchKeyInfo, True)
                            If bln_ReadRet = True Then

                                '検索キーテーブルレコードとガイドキーを比較する
                                Call SearchKeyCompea(StandardRecodeInfoSearchKeyInfo, ClsVal_SearchArg.SearchStartKey, ClsVal_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                                Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)

                                Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)

                                    ' The new key goes inside this block, and the block's former
                                    ' last key, still in WorkSearchKeyInfo, is rewritten as the
                                    ' first entry of a newly opened block.
                                    Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL, NSD_COMPEA_RET_STYLE.STYLE_NEAR
                                        'レコード１に挿入

                                        WorkInsertPointer = GetSearchKeyInsertPointer(ClsVal_SearchArg, ClsRef_RecodeInfo)

                                        ' The shift runs only when the insert position lies within
                                        ' the block (at most End). A position past End appends,
                                        ' and because of AndAlso, MoveSearchKeyPointer is not
                                        ' called in that case. Here it is called with False,
                                        ' whereas the direct-insert step at the end of this
                                        ' function passes True.
                                        If ClsRef_RecodeInfo.Int64_EndRecodeNo >= WorkInsertPointer AndAlso _
                                           MoveSearchKeyPointer(ClsVal_SearchArg, ClsRef_RecodeInfo, WorkInsertPointer, False) = False Then
                                            Exit Function
                                        End If

                                        '新データの検索キーを作成
                                        '検索キーデータ設定
                                        Dim ClsLcl_SearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(ClsVal_SearchArg.SearchStartKey,
                                                                                                                                ClsVal_SearchArg.FileInfo,
                                                                                                                                ClsVal_SearchArg.SearchInfoNo)

                                        '新データを書き込む
                                        If Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, WorkInsertPointer, _
                                                                      ClsVal_SearchArg.SearchStartKey.Int64_RecodeNo) = True Then
                                            'レコード１のデータを今までのレコードで代用
                                            '新レコードの新規レコード情報を取得
                                            SearchKeyInsertPointer_LastBlock = GetNewSearchRecodeInfo(ClsRef_RecodeInfo)

                                            '新レコードの検索キーを作成

                                            '検索キーデータ設定
                                            ClsLcl_SearchKeyData = Nothing
                                            ' Builds the write data from the displaced last key
                                            ' and writes it under that key's own record number, so
                                            ' the key keeps its link to its data record in its new
                                            ' place.
                                            ClsLcl_SearchKeyData = Write_CleateWriteSearchKeyData(WorkSearchKeyInfo,
                                                                                                  ClsVal_SearchArg.FileInfo,
                                                                                                  ClsVal_SearchArg.SearchInfoNo)

                                            '新レコードを書き込む
                                            If Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, _
                                                                          SearchKeyInsertPointer_LastBlock, WorkSearchKeyInfo.Int64_RecodeNo) = True Then
                                                '検索管理レコードを書き込む
                                                ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount += 1
                                                ' Only the new block gets a management record on
                                                ' this path. The original block's record is not
                                                ' rewritten, and ClsRef_RecodeInfo now holds the new
                                                ' block's bounds because GetNewSearchRecodeInfo
                                                ' replaced them.
                                                WorkManagementRecodeNo = ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount
                                                bln_WriteManagementRet = ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                                                                    ClsVal_SearchArg.FileInfo.SearchFileNoS, _
                                                                                                    WorkManagementRecodeNo, _
                                                                                                    ClsRef_RecodeInfo, _
                                                                                                    True)
                                                If bln_WriteManagementRet = False Then
                                                    Exit Function
                                                End If
                                            Else
                                                Exit Function
                                            End If
                                        Else
                                            Exit Function
                                        End If

                                    ' Both boundary keys compared as STYLE_GT, so the key gets a
                                    ' new block whose management record goes at
                                    ' Int64Val_InsertManagementRecodeNo.
                                    Case NSD_COMPEA_RET_STYLE.STYLE_GT
                                        'レコード２以降に挿入

                                        Dim InsertPointerRecodeInfo As NSD_DATA_SearchRecodeInfo
                                        InsertPointerRecodeInfo = New NSD_DATA_SearchRecodeInfo
                                        ' Fills InsertPointerRecodeInfo with the management record
                                        ' that the binary search lands on; its Start and End are
                                        ' replaced by GetNewSearchRecodeInfo a few lines below.
                                        Call GetSearchRecodeInsertPointer(ClsVal_SearchArg, InsertPointerRecodeInfo)
                                        ' The management records are moved before anything is
                                        ' written, so a failure here leaves both files unchanged.
                                        bln_MoveRet = MoveSearchRecodePointer(ClsVal_SearchArg, Int64Val_InsertManagementRecodeNo)
                                        If bln_MoveRet = False Then
                                            '標準レコード１を後ろにずらせないならインサート処理を行わない
                                            Exit Function
                                        Else
                                            ' The block slot still comes from the count, but the
                                            ' management record is written at
                                            ' Int64Val_InsertManagementRecodeNo rather than at the
                                            ' count as on the other new-block paths. Here the
                                            ' count rises only after that write succeeds.
                                            SearchKeyInsertPointer_LastBlock = GetNewSearchRecodeInfo(InsertPointerRecodeInfo)

                                            '検索キーデータ設定
                                            Dim ClsLcl_SearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(ClsVal_SearchArg)

                                            '検索キーデータを書き込む
                                            If Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, SearchKeyInsertPointer_LastBlock, _
                                                                          ClsVal_SearchArg.SearchStartKey.Int64_RecodeNo) = True Then
                                                '標準レコードの標準レコード情報を更新
                                                bln_WriteManagementRet = ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                                                                        ClsVal_SearchArg.FileInfo.SearchFileNoS, _
                                                                                                        Int64Val_InsertManagementRecodeNo, _
                                                                                                        InsertPointerRecodeInfo, _
                                                                                                        True)
                                                If bln_WriteManagementRet = True Then
                                                    '管理領域レコード情報処理済み
                                                    ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount += 1
                                                Else
                                                    Exit Function
                                                End If
                                            Else
                                                Exit Function
                                            End If
                                        End If
                                End Select
                            Else
                                Exit Function
                            End If
                    End Select
                Else
                    Exit Function
                End If
            Else
                ' A block under 100 keys always takes the key directly, with no comparison.
                Lcl_MoveFlg = True
            End If

            If Lcl_MoveFlg = True Then
                '新データの位置を検索
                WorkInsertPointer = GetSearchKeyInsertPointer(ClsVal_SearchArg, ClsRef_RecodeInfo)
                ' An insert position past End means the key is appended after the last key, so no
                ' shift is needed. Example: End 180 and position 181 go straight to the write.
                If ClsRef_RecodeInfo.Int64_EndRecodeNo < WorkInsertPointer Then
                ElseIf MoveSearchKeyPointer(ClsVal_SearchArg, ClsRef_RecodeInfo, WorkInsertPointer, True) = False Then
                    Exit Function
                End If
                '新データの書き込み
                '検索キーデータ設定
                Dim ClsLcl_SearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(ClsVal_SearchArg)

                If Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, WorkInsertPointer, ClsVal_SearchArg.SearchStartKey.Int64_RecodeNo) = True Then
                    ' End grows only after the key is on disk, keeping the block size equal to the
                    ' number of keys written. Because the parameter is ByRef, the caller sees the
                    ' new End even if the management write then fails.
                    ClsRef_RecodeInfo.Int64_EndRecodeNo += 1
                    '標準レコードの検索レコード情報を書き込み
                    If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                  ClsVal_SearchArg.FileInfo.SearchFileNoS, _
                                                  Int64Val_InsertManagementRecodeNo, _
                                                  ClsRef_RecodeInfo, _
                                                  True) = True Then
                        ' The inserted key's position is returned only when both the key write and
                        ' the management write succeed; otherwise the result stays 0.
                        SearchKeyInsertPointer_LastBlock = WorkInsertPointer
                    End If
                End If
            End If
            '------------------------------------
        Catch ex As Exception
            ' The error code here is the only failure signal from an exception; failed reads and
            ' writes above just exit with the current result.
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCHKEY_INSERT_POINTER_LAST_BLOCK)
        End Try

        '終了

    End Function
    ''' <summary>
    ''' Inserts the search start key into a block that is not the last one. A block under 200 keys
    ''' takes the key directly. A full block instead sends the new key, or its own displaced last
    ''' key, to the next block or to a newly opened block. The next block's management record,
    ''' Int64Val_InsertManagementRecodeNo + 1, is read to decide whether it has room. Because
    ''' Int64Val_InsertManagementRecodeNo is ByVal, the increments applied to it inside this
    ''' function change only the local copy.
    ''' </summary>
    Private Function SearchKeyInsertPointer_Middle(ByVal ClsVal_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                                   ByVal Int64Val_InsertManagementRecodeNo As Long, _
                                                   ByRef ClsRef_RecodeInfo As NSD_DATA_SearchRecodeInfo) As Long
        '変数定義
        Dim WorkSearchKeyInfo As NSD_DATA_SearchKeyInfo
        '該当レコード番号
        Dim WorkManagementRecodeNo As Long
        Dim WorkInsertPointer As Long
        Dim ClsLcl_StandardRecodeComplieResult() As NSD_COMPEA_RET_STYLE = Nothing '標準レコードの検索キーパターン再コンパイル結果
        Dim Int32Lcl_ComplieResultCheckIndex As Integer = 0

        SearchKeyInsertPointer_Middle = 0
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            '------------------------------------
            WorkManagementRecodeNo = 0
            WorkInsertPointer = 0

            ' 200 keys fill a block's slot range. Example: Start 101 and End 300 give 300 - 101 +
            ' 1 = 200, so this branch is taken.
            If (ClsRef_RecodeInfo.Int64_EndRecodeNo - ClsRef_RecodeInfo.Int64_StartRecodeNo + 1) >= 200 Then

                '指定レコードの終端レコードを読込
                WorkSearchKeyInfo = New NSD_DATA_SearchKeyInfo
                ' The block's last key is the one that may be displaced; if it cannot be read, the
                ' function returns 0 without writing anything.
                If ReadSearchKeyTable(ClsVal_SearchArg, ClsRef_RecodeInfo.Int64_EndRecodeNo, WorkSearchKeyInfo, True) = False Then
                    Exit Function
                Else
                    Dim WorkManagementRecodeInfo As NSD_DATA_SearchRecodeInfo
                    WorkManagementRecodeInfo = New NSD_DATA_SearchRecodeInfo
                    Dim bln_NextTableRead As Boolean
                    Dim Int32Lcl_NewSearchRecodeInsertPointer As Integer
                    bln_NextTableRead = False
                    ' Holds the next block's management record number. It is declared Integer and
                    ' takes a Long value, which Option Strict Off allows.
                    Int32Lcl_NewSearchRecodeInsertPointer = Int64Val_InsertManagementRecodeNo + 1

                    ' If the next block's management record cannot be read, no branch below runs
                    ' and the result stays 0.
                    If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_READ, _
                                                  ClsVal_SearchArg.FileInfo.SearchFileNoS, _
                                                  Int32Lcl_NewSearchRecodeInsertPointer, _
                                                  WorkManagementRecodeInfo, True) = True Then

                        ' A next block with fewer than 150 keys is treated as having room for the
                        ' displaced key. Example: 301..420 holds 120 keys, so the flag is set.
                        If (WorkManagementRecodeInfo.Int64_EndRecodeNo - WorkManagementRecodeInfo.Int64_StartRecodeNo + 1) < 150 Then
                            bln_NextTableRead = True
                        End If
                        '検索レコードがガイドキーの中にあるかを調べる
                        'ガイドキーとレコードを比較する
                        '検索レコードが検索キーテーブルレコードの範囲内にあるか？
                        Call SearchKeyCompea(WorkSearchKeyInfo, ClsVal_SearchArg.SearchStartKey, ClsVal_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                        Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)

                        ' Compares the current block's last key with the search start key to
                        ' decide where the new key goes.
                        Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)

                            ' The new key gets a new block whose management record is placed
                            ' directly after the current one. The result is set to the new block's
                            ' start before the writes run.
                            Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL, NSD_COMPEA_RET_STYLE.STYLE_NEAR

                                '検索キーテーブルレコードの該当グループの先頭に挿入
                                SearchKeyInsertPointer_Middle = GetNewSearchRecodeInfo(ClsRef_RecodeInfo)
                                Dim ClsLcl_SearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(ClsVal_SearchArg)

                                If Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, SearchKeyInsertPointer_Middle, _
                                                              ClsVal_SearchArg.SearchStartKey.Int64_RecodeNo) = False Then
                                Else
                                    ' Moves the management record number to just after the current
                                    ' block; the next block's record is expected to be shifted by
                                    ' MoveSearchRecodePointer.
                                    Int64Val_InsertManagementRecodeNo += 1
                                    If MoveSearchRecodePointer(ClsVal_SearchArg, Int64Val_InsertManagementRecodeNo) = False OrElse _
                                       ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                                  ClsVal_SearchArg.FileInfo.SearchFileNoS, _
                                                                  Int64Val_InsertManagementRecodeNo, _
                                                                  ClsRef_RecodeInfo, True) = False Then

                                    Else
                                        ' The count rises only when both the management move and
                                        ' the write succeed, so a new block that was not
                                        ' registered does not advance the next slot.
                                        ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount += 1
                                    End If
                                End If

                            ' The last key compared as STYLE_GT, so the first key decides whether
                            ' the new key belongs inside this full block.
                            Case NSD_COMPEA_RET_STYLE.STYLE_GT

                                '該当検索管理レコードより大きいキーは、該当検索キーテーブルレコードオフセットを計算し挿入

                                Dim bln_Write_NewSearchKeyRecode_Ret As Boolean = False
                                Dim bln_MoveNewSearchKeyRecodeRet As Boolean = False
                                Dim bln_InsertNewSearchManagementRecodeRet As Boolean = False
                                Dim bln_ScrollGuidekey_Ret As Boolean
                                Dim bln_ReadRet As Boolean

                                '指定レコードの先頭レコードを読込
                                Dim StandardRecodeSearchKeyInfo As NSD_DATA_SearchKeyInfo
                                StandardRecodeSearchKeyInfo = New NSD_DATA_SearchKeyInfo
                                If ReadSearchKeyTable(ClsVal_SearchArg, ClsRef_RecodeInfo.Int64_StartRecodeNo, StandardRecodeSearchKeyInfo, True) = True Then

                                    Call SearchKeyCompea(StandardRecodeSearchKeyInfo, ClsVal_SearchArg.SearchStartKey, ClsVal_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                                    Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)

                                    Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)

                                        ' The new key belongs inside this full block. To make
                                        ' room, its last key has to leave, either to the next
                                        ' block when bln_NextTableRead is set or to a newly opened
                                        ' block otherwise.
                                        Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL, NSD_COMPEA_RET_STYLE.STYLE_NEAR

                                            '次の検索キーテーブル用の検索引数
                                            Dim WorkSearchKeyTable_SearchArg As NSD_SEARCH_ARGUMENT_INFO
                                            ' A separate argument shares FileInfo, SearchInfo and
                                            ' SearchInfoNo but has its own fresh SearchStartKey,
                                            ' so the displaced key can be placed without touching
                                            ' ClsVal_SearchArg's start key.
                                            WorkSearchKeyTable_SearchArg = New NSD_SEARCH_ARGUMENT_INFO
                                            With WorkSearchKeyTable_SearchArg
                                                .FileInfo = ClsVal_SearchArg.FileInfo
                                                .SearchInfo = ClsVal_SearchArg.SearchInfo
                                                .SearchInfoNo = ClsVal_SearchArg.SearchInfoNo
                                                .SearchStartKey = New NSD_DATA_SearchKeyInfo
                                            End With

                                            'ガイドキーをコピー
                                            If bln_NextTableRead = True Then
                                                '検索キーを読込
                                                bln_ReadRet = ReadSearchKeyTable(WorkSearchKeyTable_SearchArg, ClsRef_RecodeInfo.Int64_EndRecodeNo, WorkSearchKeyTable_SearchArg.SearchStartKey, True)
                                                ' The key read from End is the current block's last
                                                ' key, the same one already held in
                                                ' WorkSearchKeyInfo. It is loaded into the copy only
                                                ' when the next block will receive it.
                                                If bln_ReadRet = False Then
                                                    Exit Function
                                                End If
                                            End If
                                            '新しい検索キーのポインタの位置を取得する
                                            WorkInsertPointer = GetSearchKeyInsertPointer(ClsVal_SearchArg, ClsRef_RecodeInfo)

                                            ' Shifts the current block to make room for the new
                                            ' key, passing True as the direct-insert step at the
                                            ' end of this function does.
                                            bln_ScrollGuidekey_Ret = MoveSearchKeyPointer(ClsVal_SearchArg, ClsRef_RecodeInfo, WorkInsertPointer, True)

                                            If bln_ScrollGuidekey_Ret = True Then
                                                '新しい検索キーを挿入
                                                '検索キーデータ設定
                                                Dim ClsLcl_SearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(ClsVal_SearchArg.SearchStartKey,
                                                                                                                                        ClsVal_SearchArg.FileInfo,
                                                                                                                                        ClsVal_SearchArg.SearchInfoNo)

                                                bln_Write_NewSearchKeyRecode_Ret = Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, WorkInsertPointer, ClsVal_SearchArg.SearchStartKey.Int64_RecodeNo)

                                                If bln_Write_NewSearchKeyRecode_Ret = True Then
                                                    ' The displaced key is inserted into the next block
                                                    ' at its sorted position. The next block's End grows
                                                    ' by 1, and its management record is rewritten at
                                                    ' Int32Lcl_NewSearchRecodeInsertPointer. The current
                                                    ' block's management record is not rewritten on this
                                                    ' path.
                                                    If bln_NextTableRead = True Then
                                                        'ガイドキーを次の検索キーテーブルレコードへ移動する
                                                        WorkInsertPointer = GetSearchKeyInsertPointer(WorkSearchKeyTable_SearchArg, WorkManagementRecodeInfo)

                                                        bln_ScrollGuidekey_Ret = MoveSearchKeyPointer(WorkSearchKeyTable_SearchArg, WorkManagementRecodeInfo, WorkInsertPointer, True)

                                                        If bln_ScrollGuidekey_Ret = True Then

                                                            'ガイドキーを書き込む

                                                            Dim ClsLcl_WorkSearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(WorkSearchKeyTable_SearchArg)

                                                            bln_MoveNewSearchKeyRecodeRet = Write_SearchKeyOneDataFile(ClsLcl_WorkSearchKeyData, WorkSearchKeyTable_SearchArg, WorkInsertPointer, WorkSearchKeyTable_SearchArg.SearchStartKey.Int64_RecodeNo)
                                                            If bln_MoveNewSearchKeyRecodeRet = True Then
                                                                '標準レコード情報を書き換える
                                                                WorkManagementRecodeInfo.Int64_EndRecodeNo += 1
                                                                bln_InsertNewSearchManagementRecodeRet = _
                                                                    ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                                                               WorkSearchKeyTable_SearchArg.FileInfo.SearchFileNoS, _
                                                                                               Int32Lcl_NewSearchRecodeInsertPointer, _
                                                                                               WorkManagementRecodeInfo, True)
                                                                If bln_InsertNewSearchManagementRecodeRet = True Then
                                                                    ' On this path, the result is the position of the
                                                                    ' displaced key in the next block, not the position
                                                                    ' where the new key was written.
                                                                    SearchKeyInsertPointer_Middle = WorkInsertPointer
                                                                End If
                                                            End If
                                                        End If
                                                    Else
                                                        '検索キーを巻き戻す
                                                        ClsVal_SearchArg.SearchStartKey = WorkSearchKeyInfo
                                                        '新しい検索キーのポインタの位置を取得する

                                                        WorkInsertPointer = GetSearchKeyInsertPointer(ClsVal_SearchArg, ClsRef_RecodeInfo)

                                                        '新しいレコードのためレコードポインタを取得
                                                        SearchKeyInsertPointer_Middle = GetNewSearchRecodeInfo(ClsRef_RecodeInfo)

                                                        ClsLcl_SearchKeyData = Nothing
                                                        ' Because SearchStartKey was just replaced by
                                                        ' WorkSearchKeyInfo, both this data and the record
                                                        ' number passed to the write describe the displaced
                                                        ' last key. The write goes to the start of the new
                                                        ' block returned by GetNewSearchRecodeInfo.
                                                        ClsLcl_SearchKeyData = Write_CleateWriteSearchKeyData(WorkSearchKeyInfo,
                                                                                                              ClsVal_SearchArg.FileInfo,
                                                                                                              ClsVal_SearchArg.SearchInfoNo)

                                                        bln_ScrollGuidekey_Ret = Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, _
                                                                                                            SearchKeyInsertPointer_Middle, _
                                                                                                            ClsVal_SearchArg.SearchStartKey.Int64_RecodeNo)

                                                        If bln_ScrollGuidekey_Ret = True Then
                                                            ' The new block holding the displaced key gets the
                                                            ' management record number just after the current
                                                            ' block.
                                                            Int64Val_InsertManagementRecodeNo += 1

                                                            bln_MoveNewSearchKeyRecodeRet = MoveSearchRecodePointer(ClsVal_SearchArg, Int64Val_InsertManagementRecodeNo)

                                                            If bln_MoveNewSearchKeyRecodeRet = True Then
                                                                bln_InsertNewSearchManagementRecodeRet = _
                                                                            ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                                                                       ClsVal_SearchArg.FileInfo.SearchFileNoS, _
                                                                                                       Int64Val_InsertManagementRecodeNo, _
                                                                                                       ClsRef_RecodeInfo, True)
                                                                If bln_InsertNewSearchManagementRecodeRet = True Then
                                                                    ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount += 1
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If

                                        ' For any other first-key style, the new key gets its own
                                        ' block. Its management record goes at
                                        ' Int64Val_InsertManagementRecodeNo itself, not + 1. The
                                        ' AndAlso chain runs each step only if the previous one
                                        ' succeeded, and the count rises only when all three
                                        ' succeed.
                                        Case Else

                                            SearchKeyInsertPointer_Middle = GetNewSearchRecodeInfo(ClsRef_RecodeInfo)

                                            '検索キーデータ設定
                                            Dim ClsLcl_SearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(ClsVal_SearchArg)

                                            '挿入検索キーレコードの検索キー情報を書き込む
                                            If Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, SearchKeyInsertPointer_Middle, _
                                                                          ClsVal_SearchArg.SearchStartKey.Int64_RecodeNo) = True AndAlso _
                                               MoveSearchRecodePointer(ClsVal_SearchArg, Int64Val_InsertManagementRecodeNo) = True AndAlso _
                                               ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                                          ClsVal_SearchArg.FileInfo.SearchFileNoS, _
                                                                          Int64Val_InsertManagementRecodeNo, _
                                                                          ClsRef_RecodeInfo, True) = True Then
                                                ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount += 1
                                            End If
                                    End Select
                                End If
                        End Select
                    End If
                End If
            Else

                ' A block under 200 keys takes the key directly. Unlike the direct insert in
                ' SearchKeyInsertPointer_LastBlock, MoveSearchKeyPointer runs here whatever the
                ' insert position is.
                WorkInsertPointer = GetSearchKeyInsertPointer(ClsVal_SearchArg, ClsRef_RecodeInfo)

                If MoveSearchKeyPointer(ClsVal_SearchArg, ClsRef_RecodeInfo, WorkInsertPointer, True) = True Then
                    '検索キーデータ設定
                    Dim ClsLcl_SearchKeyData As NSD_DATA_SearchDataInfo() = Write_CleateWriteSearchKeyData(ClsVal_SearchArg)

                    If Write_SearchKeyOneDataFile(ClsLcl_SearchKeyData, ClsVal_SearchArg, WorkInsertPointer, _
                                                  ClsVal_SearchArg.SearchStartKey.Int64_RecodeNo) = True Then

                        ' End grows only after the key write succeeds, and the management record
                        ' is then rewritten at the caller's record number.
                        ClsRef_RecodeInfo.Int64_EndRecodeNo += 1
                        WorkManagementRecodeNo = Int64Val_InsertManagementRecodeNo
                        If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, ClsVal_SearchArg.FileInfo.SearchFileNoS, WorkManagementRecodeNo, _
                                                      ClsRef_RecodeInfo, True) = True Then
                            ' The inserted position is returned only when the management record
                            ' was also rewritten; otherwise the result stays 0.
                            SearchKeyInsertPointer_Middle = WorkInsertPointer
                        End If
                    End If
                End If

            End If
            '------------------------------------
        Catch ex As Exception
            ' Failed reads and writes inside this function exit or skip steps without setting this
            ' code; only a caught exception sets it.
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCHKEY_INSERT_POINTER_MIDDLE)
        End Try

    End Function
    ''' <summary>
    ''' Computes the start of the next block slot from the current management record count: 200 *
    ''' count + 101. Example: counts 0, 1 and 2 give 101, 301 and 501. Callers must call this before
    ''' raising the count, or a slot would be skipped. It sets Start = End, so the new block counts
    ''' as one key, the one about to be written there.
    ''' </summary>
    Private Function GetNewSearchRecodeInfo(ByRef ClsRef_RecodeInfo As NSD_DATA_SearchRecodeInfo) As Long

        GetNewSearchRecodeInfo = 0
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            '新しい空き領域を取得

            GetNewSearchRecodeInfo = (200 * ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount) + 100 + 1
            With ClsRef_RecodeInfo
                ' The same value is both the function result and the new block's start, so callers
                ' can pass the result straight to the key write.
                .Int64_StartRecodeNo = GetNewSearchRecodeInfo
                .Int64_EndRecodeNo = .Int64_StartRecodeNo
            End With
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_NEW_SEARCH_RECODE_INFO)
        End Try

    End Function
    ''' <summary>
    ''' Finds the management record number, counting from 1, whose block should receive the search
    ''' start key, and loads that record into ClsRef_RecodeInfo. It binary-searches the records from
    ''' 1 to the count, using ReadSearchKeyRecodeManagement to fetch two keys for each record it
    ''' visits. It returns 0 when no record is chosen, including when there are no management
    ''' records.
    ''' </summary>
    Private Function GetSearchRecodeInsertPointer(ByRef ClsRef_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                                  ByRef ClsRef_RecodeInfo As NSD_DATA_SearchRecodeInfo) As Long
        'この段階でClsRef_RecodeInfoは入力が保証されている
        'サーチスタートレコードキーレコードで検索ポインターを検索ガイドポインターレコードの定義を
        '挿入場所を求める

        Dim BeginIndex As Long
        Dim EndIndex As Long
        Dim MiddleIndex As Long
        Dim InsertPointer_WorkCounter As Long
        Dim WorkSearchKeyInfo As NSD_DATA_SearchKeyInfo
        Dim WorkSearchKeyInfoNext As NSD_DATA_SearchKeyInfo
        Dim ClsLcl_StandardRecodeComplieResult() As NSD_COMPEA_RET_STYLE = Nothing '標準レコードの検索キーパターン再コンパイル結果
        Dim Int32Lcl_ComplieResultCheckIndex As Integer = 0
        Dim ReadRet As Boolean
        Dim WorkFlg As Boolean

        '初期処理
        GetSearchRecodeInsertPointer = 0
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            InsertPointer_WorkCounter = 0
            BeginIndex = 0
            ' The indexes run from 0 to count - 1, and every record number used is index + 1. With
            ' a count of 0, EndIndex is -1, so the loop never runs.
            EndIndex = ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount - 1
            MiddleIndex = 0
            WorkSearchKeyInfo = New NSD_DATA_SearchKeyInfo
            WorkSearchKeyInfoNext = New NSD_DATA_SearchKeyInfo
            ' Lets the loop visit the last remaining index once when BeginIndex equals EndIndex,
            ' and stop on the second visit.
            WorkFlg = False

            Do While BeginIndex <= EndIndex
                If BeginIndex = EndIndex Then    '始点と終点が等しい
                    If WorkFlg = True Then
                        'BeginIndexのレコードも見終わった場合終了
                        Exit Do
                    Else
                        WorkFlg = True
                    End If
                End If

                ' The / operator divides as Double, and assigning the result to Long rounds halves
                ' to the nearest even number. Examples: (0 + 3) / 2 = 1.5 gives 2, (2 + 3) / 2 =
                ' 2.5 gives 2, and (0 + 1) / 2 = 0.5 gives 0.
                MiddleIndex = ((BeginIndex + EndIndex) / 2) '中間点を求める
                ' Turns the 0-based midpoint into a management record number. Example: with a
                ' count of 5, the first midpoint is 2, so record 3 is read.
                InsertPointer_WorkCounter = MiddleIndex + 1 '中間点から求めるレコードまでのオフセットを求める

                '中間点検索キーを読込
                ReadRet = ReadSearchKeyRecodeManagement(ClsRef_SearchArg, InsertPointer_WorkCounter, ClsRef_RecodeInfo, _
                                                        WorkSearchKeyInfo, WorkSearchKeyInfoNext, True)

                ' A read failure ends the search. The result may still be filled by the check on
                ' the last record after the loop.
                If ReadRet = False Then
                    'OneRead 失敗
                    Exit Do
                End If


                '中間点検索キーとサーチスタートキーとを比較
                Call SearchKeyCompea(WorkSearchKeyInfo, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)
                ' Only STYLE_LT, STYLE_EQUAL and STYLE_GT are handled here. Any other style leaves
                ' BeginIndex and EndIndex unchanged for the next pass.
                Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)

                    Case NSD_COMPEA_RET_STYLE.STYLE_LT
                        '検索キーより小さい場合
                        '中間点検索キーの次のキーとサーチスタートキーとを比較
                        Call SearchKeyCompea(WorkSearchKeyInfoNext, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                        Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)

                        Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)
                            Case NSD_COMPEA_RET_STYLE.STYLE_LT
                                '現在より大きい場合
                                If InsertPointer_WorkCounter + 1 < ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount - 1 Then

                                    InsertPointer_WorkCounter += 1
                                    '次のレコードの検索キーを読込
                                    ReadRet = ReadSearchKeyRecodeManagement(ClsRef_SearchArg, InsertPointer_WorkCounter, ClsRef_RecodeInfo, _
                                                                 WorkSearchKeyInfo, WorkSearchKeyInfoNext, True)

                                    If ReadRet = False Then
                                        Exit Do
                                    End If

                                    Call SearchKeyCompea(WorkSearchKeyInfo, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                                    Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)

                                    Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)
                                        Case NSD_COMPEA_RET_STYLE.STYLE_LT

                                            '終端キーとサーチスタートキーとを比較
                                            Call SearchKeyCompea(WorkSearchKeyInfoNext, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                                            Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)

                                            Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)
                                                ' If both keys of the next record are still
                                                ' STYLE_LT, no position is chosen here, and the
                                                ' search continues by moving BeginIndex forward.
                                                Case NSD_COMPEA_RET_STYLE.STYLE_LT
                                                    '挿入点探索
                                                Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                                                    '現在のレコードを挿入点とする
                                                    GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                                    Exit Do
                                                Case NSD_COMPEA_RET_STYLE.STYLE_GT
                                                    '現在のレコードを挿入点とする
                                                    GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                                    Exit Do
                                            End Select

                                        Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                                            '現在のレコードを挿入点とする
                                            GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                            Exit Do

                                        Case NSD_COMPEA_RET_STYLE.STYLE_GT
                                            '前のレコードを挿入点とする
                                            GetSearchRecodeInsertPointer = InsertPointer_WorkCounter - 1
                                            Exit Do
                                    End Select

                                End If

                                ' Reaching a counter equal to the count means the last management
                                ' record was examined, and it becomes the insert point.
                                If ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount = InsertPointer_WorkCounter Then
                                    '挿入点の取得
                                    GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                    Exit Do
                                End If

                                '始点を中間点まで進める
                                If BeginIndex = MiddleIndex Then
                                    ' When BeginIndex already equals the midpoint, moving it only
                                    ' to the midpoint would repeat the same pass. Example: Begin 2
                                    ' and End 3 give midpoint 2, so BeginIndex becomes 3.
                                    BeginIndex += 1
                                Else
                                    BeginIndex = MiddleIndex
                                End If

                            Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                                '現在のレコードを挿入点とする
                                GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                Exit Do
                            Case NSD_COMPEA_RET_STYLE.STYLE_GT
                                '現在のレコードを挿入点とする
                                GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                Exit Do
                        End Select

                    Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                        Call SearchKeyCompea(WorkSearchKeyInfoNext, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                        Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)
                        Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)

                            Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                                '現在のレコードからサーチスタートキーと一致する最終レコードを取得する
                                '挿入点を検索する
                                '挿入領域の前に来るべき検索キーポインタを調べる。その後ろに挿入する
                                Dim RecodeNo_Counter_LcCounter As Long
                                ' When both of the midpoint's keys are equal,
                                ' GetLastEqualSearchRecodePointer looks for the last record, up to
                                ' the count, that still matches. If it returns a different record,
                                ' that record's bounds are read into ClsRef_RecodeInfo.
                                RecodeNo_Counter_LcCounter = InsertPointer_WorkCounter
                                GetSearchRecodeInsertPointer = _
                                GetLastEqualSearchRecodePointer(ClsRef_SearchArg, InsertPointer_WorkCounter, _
                                                                      ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount)
                                '該当レコードの管理レコードを読込
                                If GetSearchRecodeInsertPointer <> RecodeNo_Counter_LcCounter Then
                                    If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_READ, ClsRef_SearchArg.FileInfo.SearchFileNoS, _
                                                                  GetSearchRecodeInsertPointer, ClsRef_RecodeInfo, True) = False Then
                                        '挿入スタートレコードが取得できない場合
                                    End If
                                End If
                                Exit Do

                            Case Else
                                '終端キーが一致していない場合
                                '現在のレコードを挿入点とする
                                GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                Exit Do
                        End Select

                    Case NSD_COMPEA_RET_STYLE.STYLE_GT
                        ' The midpoint's first key is STYLE_GT, so the previous record is checked
                        ' to see whether the key falls within it.
                        If InsertPointer_WorkCounter >= 2 Then
                            InsertPointer_WorkCounter -= 1

                            '前のレコードの検索キーを読込
                            ReadRet = ReadSearchKeyRecodeManagement(ClsRef_SearchArg, InsertPointer_WorkCounter, ClsRef_RecodeInfo, _
                                                                    WorkSearchKeyInfo, WorkSearchKeyInfoNext, True)

                            If ReadRet = False Then
                                Exit Do
                            End If


                            Call SearchKeyCompea(WorkSearchKeyInfo, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                            Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)

                            Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)
                                Case NSD_COMPEA_RET_STYLE.STYLE_LT
                                    GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                    Exit Do
                                Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                                    GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                    Exit Do
                                Case NSD_COMPEA_RET_STYLE.STYLE_GT
                                    ' Record 1 cannot step back any further, so it becomes the
                                    ' insert point even though its first key is STYLE_GT.
                                    If InsertPointer_WorkCounter = 1 Then
                                        GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                                        Exit Do
                                    End If
                            End Select
                        Else
                            'インサートレコードナンバーが１以下
                            '１番目のレコードに挿入
                            GetSearchRecodeInsertPointer = 1
                            Exit Do
                        End If
                        '-------------------------------------
                        '終点を中間点まで戻す
                        If EndIndex = MiddleIndex Then
                            ' As with BeginIndex, stepping by 1 when EndIndex already equals the
                            ' midpoint prevents a repeated pass.
                            EndIndex -= 1
                        Else
                            EndIndex = MiddleIndex
                        End If
                End Select

            Loop

            ' A result of 0 after the loop means no record claimed the key, so the last management
            ' record's second key decides instead.
            If GetSearchRecodeInsertPointer = 0 Then
                '終端がキーより小さかった場合
                '挿入点の取得
                If ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount = 0 Then
                Else
                    InsertPointer_WorkCounter = ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount
                    Call ReadSearchKeyRecodeManagement(ClsRef_SearchArg, InsertPointer_WorkCounter, ClsRef_RecodeInfo, WorkSearchKeyInfo, WorkSearchKeyInfoNext, True)
                    Call SearchKeyCompea(WorkSearchKeyInfoNext, ClsRef_SearchArg.SearchStartKey, ClsRef_SearchArg.SearchInfo, Nothing, ClsLcl_StandardRecodeComplieResult, -1, 0) 'ガイドキー = 検索レコード
                    Int32Lcl_ComplieResultCheckIndex = GetStyleCheckNo(Nothing, ClsLcl_StandardRecodeComplieResult)
                    Select Case ClsLcl_StandardRecodeComplieResult(Int32Lcl_ComplieResultCheckIndex)

                        Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL, NSD_COMPEA_RET_STYLE.STYLE_NEAR
                            '一致している場合、終端キーは一致キーの後ろに挿入してしまう
                            GetSearchRecodeInsertPointer = InsertPointer_WorkCounter
                        Case NSD_COMPEA_RET_STYLE.STYLE_GT
                            '終端キーがサーチスタートキーより大きい場合
                            '最終レコードの直前に挿入
                            If InsertPointer_WorkCounter - 1 <> 0 Then
                                GetSearchRecodeInsertPointer = InsertPointer_WorkCounter - 1
                            Else
                                GetSearchRecodeInsertPointer = 1
                            End If
                    End Select
                End If
            End If

            ' Loads the chosen management record into the ByRef ClsRef_RecodeInfo so that the
            ' caller gets that block's Start and End. A failed read is not reported, and the
            ' record number is still returned.
            If GetSearchRecodeInsertPointer <> 0 Then
                If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_READ, ClsRef_SearchArg.FileInfo.SearchFileNoS, GetSearchRecodeInsertPointer, _
                                              ClsRef_RecodeInfo, True) = False Then
                    '挿入スタートレコードが取得できない場合

                End If
            End If

        Catch ex As Exception
            ' An exception sets this error code, and the result keeps any record number already
            ' chosen.
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_RECODE_INSERT_POINTER)
        End Try

        '終了

    End Function
End Class
