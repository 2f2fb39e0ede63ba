' Collects search-key records that lie before or after a reference key in a key table, walking the
' S file (SRecode) records, each of which holds a start and end key-record range. The first
' requested style picks one of two scans: the EQUAL, GE, NOT_EQUAL, GT and ALL_START_CHR group
' steps through SRecode records outward from the reference key's entry, comparing each key with
' SearchKeyCompea and stopping at the first key that falls outside the style; the LE, LT, NOT_GT,
' ALL_END_CHR and NOT_LT group walks SRecode records down to 1 and tests every key with
' SearchKeySpecialCompea. Each kept key is stamped with its key and SRecode record numbers and
' appended through GetInputSearchKeyData_AddList_SearchKeyInfo, whose True result ends the scan.
' The collected list is returned reversed in ObjRef_SearchKeyInfo, and the management file is
' closed in Finally on every path.
Imports System.IO

Partial Public Class NSDDataFile
    Implements IDisposable

#Region "Follow用の検索関数"
    '20171122 Follow IS NULL対応
    Public Function GetInputSearchKeyBeforeData( _
                             ByVal ClsVal_SearchArgument As CYRIBEX_SEARCH_ARGUMENT_INFO, _
                             ByVal IntVal_GetStyle() As CYRIBEX_SEARCH_GET_STYLE, _
                             ByVal ClsVal_SearchInfo As CYRIBEX_SEARCH_DATA_NAME_INFO, _
                             ByVal IntVal_SearchInfoNo As Integer, _
                             ByVal ObjVal_StdSearchKeyInfo As CYRIBEX_DATA_SearchKeyInfo, _
                             ByRef ObjRef_SearchKeyInfo() As CYRIBEX_DATA_SearchKeyInfo, _
                             Optional ByVal IntVal_MaxCount As Integer = 0, _
                                    Optional ByVal IntVal_GetBeforeAfterStyle As CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE = CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES, _
                                    Optional ByVal IntVal_GetStyleLargeSmall As CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL = CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL) As Boolean

        ' Stays False unless the result array is built, so every early exit, error flag or caught
        ' exception returns False.
        Dim FuncRet_Boolean As Boolean = False
        Dim ClsWk_SearchManagementInfo As CYRIBEX_DATA_SearchManagementInfo = Nothing
        ' Current SRecode record number; starts at the reference key's SSearch record number and
        ' moves down by one for backward styles or up by one for forward ones.
        Dim IntWk_SFileCnt As Long = 0
        Dim ClsWk_SRecodeInfo As CYRIBEX_DATA_SearchRecodeInfo = Nothing
        ' Set True when a compared key lies outside the requested style, which ends the whole Do
        ' scan, not just the current range.
        Dim BoWk_SKStartOK As Boolean = False
        ' Set by any failed SRecode or key-table read; while True the result array is not built
        ' and ObjRef_SearchKeyInfo is left as passed in.
        Dim BoWk_Error As Boolean = False
        ' True only for the first hit under CALL_DATA_NOT_DATA_INCLUDES, marking it as held back
        ' instead of added to the list.
        Dim BoWk_Data As Boolean = False

        Dim IntWk_RecodeNumber As Long = 0
        Dim IntWk_RecodeNumberS As Long = 0
        Dim IntWk_EndRecodeNo As Long = 0
        ' Filled by SearchKeyCompea with comparison results per style; GetStyleCheckNo picks which
        ' entry decides the current key.
        Dim ArrKeyCompeaRet() As CYRIBEX_COMPEA_RET_STYLE = Nothing
        Dim ArrWk_SearchKeyInfo() As CYRIBEX_DATA_SearchKeyInfo = Nothing
        ' Holds the first hit under CALL_DATA_NOT_DATA_INCLUDES; it is returned only if no other
        ' key was collected.
        Dim ClsWk_SearchKeyInfoTmp As CYRIBEX_DATA_SearchKeyInfo = Nothing
        ' False until the first SRecode record has had its range cut at the reference key, so
        ' later SRecode records are scanned over their full range.
        Dim BoWk_FollowStartKeyFlg As Boolean = False

        ' -1 walks key records from high to low numbers, 1 from low to high; it must match the
        ' order of the For bounds it is used with.
        Dim IntWk_LoopStep As Integer = 1
        ' Index into IntVal_GetStyle of the style currently deciding; starts at 0 and is replaced
        ' by GetStyleCheckNo after each comparison, so later style checks in the loop may read a
        ' different entry.
        Dim IntWk_StyleNo As Integer = 0

        ' The error number starts as success and is overwritten here only by the two Catch blocks
        ' below.
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            ' When the management file cannot be opened nothing is searched and False is returned,
            ' though Finally still closes it.
            If OpenFile_Management() Then    'ファイル出力可の場合．
                With ClsVal_SearchArgument
                    ' Opens the search files for this search info before any read below uses the
                    ' file numbers in FileInfo.
                    Call OpenSearchFileAll(.FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo)
                    Try
                        'ファイル番号取得

                        ClsWk_SearchManagementInfo = New CYRIBEX_DATA_SearchManagementInfo
                        ' The management record supplies Int64_SearchManagementRecodeCount, the
                        ' upper bound for the forward walk over SRecode records.
                        Call ReadWrite_SearchManagement(CYRIBEX_FILE_READ_WRITE.FILE_READ, _
                                                        .FileInfo.SearchManagementFileNo, _
                                                        IntVal_SearchInfoNo + 1, _
                                                        ClsWk_SearchManagementInfo)

                        IntWk_SFileCnt = 0

                        ClsWk_SRecodeInfo = New CYRIBEX_DATA_SearchRecodeInfo
                        BoWk_Data = False

                        IntWk_EndRecodeNo = 0
                        ' The walk begins at the SRecode record that holds the reference key, so
                        ' keys before or after it are found from that point outward.
                        IntWk_SFileCnt = ObjVal_StdSearchKeyInfo.Int64_SSearchRecodeNo

                        ArrKeyCompeaRet = Nothing
                        ClsWk_SearchKeyInfoTmp = Nothing
                        BoWk_FollowStartKeyFlg = False

                        IntWk_LoopStep = 1
                        IntWk_StyleNo = 0

                        ' Only the first style chooses the scan direction and comparison method;
                        ' further entries are used through SearchKeyCompea and GetStyleCheckNo.
                        Select Case CInt(IntVal_GetStyle(IntWk_StyleNo))
                            Case CYRIBEX_SEARCH_GET_STYLE.STYLE_EQUAL, CYRIBEX_SEARCH_GET_STYLE.STYLE_GT, CYRIBEX_SEARCH_GET_STYLE.STYLE_GE, CYRIBEX_SEARCH_GET_STYLE.STYLE_ALL_START_CHR, CYRIBEX_SEARCH_GET_STYLE.STYLE_NOT_EQUAL
                                ' EQUAL, GE and NOT_EQUAL read keys backwards from the reference
                                ' key; GT and ALL_START_CHR keep step 1 and read forwards.
                                If (CInt(IntVal_GetStyle(IntWk_StyleNo)) = CYRIBEX_SEARCH_GET_STYLE.STYLE_EQUAL) OrElse _
                                      (CInt(IntVal_GetStyle(IntWk_StyleNo)) = CYRIBEX_SEARCH_GET_STYLE.STYLE_GE) OrElse _
                                      (CInt(IntVal_GetStyle(IntWk_StyleNo)) = CYRIBEX_SEARCH_GET_STYLE.STYLE_NOT_EQUAL) Then
                                    IntWk_LoopStep = -1
                                End If
                                ' Each pass reads one SRecode record and scans its key-record
                                ' range; the pass ends at the bottom of the loop by stepping the
                                ' SRecode record number or leaving.
                                Do
                                    'SRecodeファイルレコード位置読込み
                                    If Not (ReadWrite_SearchRecodeData(CYRIBEX_FILE_READ_WRITE.FILE_READ, _
                                                                      .FileInfo.SearchFileNoS, _
                                                                      IntWk_SFileCnt, _
                                                                      ClsWk_SRecodeInfo, True)) Then
                                        ' A failed SRecode read ends the scan and blocks the
                                        ' result from being built.
                                        BoWk_Error = True
                                        Exit Do
                                    End If

                                    '３　検索キーをSRecode配列から取り直す（初回のみ）
                                    '--------------------------------------------------------------

                                    If BoWk_FollowStartKeyFlg = False Then
                                        ' On the first SRecode record only, the range is cut at
                                        ' the reference key so the scan starts there instead of at
                                        ' the record's own boundary.
                                        Select Case CInt(IntVal_GetStyle(IntWk_StyleNo))
                                            Case CYRIBEX_SEARCH_GET_STYLE.STYLE_GE, CYRIBEX_SEARCH_GET_STYLE.STYLE_EQUAL, CYRIBEX_SEARCH_GET_STYLE.STYLE_NOT_EQUAL
                                                Select Case IntVal_GetBeforeAfterStyle
                                                    Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES, _
                                                         CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                                        ' Backward styles end the range at the reference
                                                        ' key, which becomes the first key read after the
                                                        ' swap below; with CALL_DATA_NOT_INCLUDES it is cut
                                                        ' one earlier, so for a reference key at record 40
                                                        ' the scan starts at 39.
                                                        ClsWk_SRecodeInfo.Int64_EndRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo
                                                    Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES
                                                        ClsWk_SRecodeInfo.Int64_EndRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo - 1
                                                End Select
                                            Case CYRIBEX_SEARCH_GET_STYLE.STYLE_GT, CYRIBEX_SEARCH_GET_STYLE.STYLE_ALL_START_CHR
                                                Select Case IntVal_GetBeforeAfterStyle
                                                    Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES, _
                                                         CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                                        ' Forward styles start the range at the reference
                                                        ' key, or one past it for CALL_DATA_NOT_INCLUDES, so
                                                        ' reference record 40 gives a first read of 41.
                                                        ClsWk_SRecodeInfo.Int64_StartRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo
                                                    Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES
                                                        ClsWk_SRecodeInfo.Int64_StartRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo + 1
                                                End Select
                                        End Select
                                        ' Set after the first SRecode record so the cut is not
                                        ' applied to later ones.
                                        BoWk_FollowStartKeyFlg = True
                                    End If
                                    ' Backward styles swap start and end so the For runs from the
                                    ' larger record number down with step -1; a range of 10 to 40
                                    ' is read as 40, 39, down to 10. The swap is redone for each
                                    ' SRecode record read.
                                    Select Case CInt(IntVal_GetStyle(IntWk_StyleNo))
                                        Case CYRIBEX_SEARCH_GET_STYLE.STYLE_GE, CYRIBEX_SEARCH_GET_STYLE.STYLE_EQUAL, CYRIBEX_SEARCH_GET_STYLE.STYLE_NOT_EQUAL
                                            IntWk_EndRecodeNo = ClsWk_SRecodeInfo.Int64_EndRecodeNo
                                            ClsWk_SRecodeInfo.Int64_EndRecodeNo = ClsWk_SRecodeInfo.Int64_StartRecodeNo
                                            ClsWk_SRecodeInfo.Int64_StartRecodeNo = IntWk_EndRecodeNo
                                    End Select
                                    ' Walks the key records listed by this SRecode record, in the
                                    ' direction set by IntWk_LoopStep.
                                    For IntWk_RecodeNumber = ClsWk_SRecodeInfo.Int64_StartRecodeNo To ClsWk_SRecodeInfo.Int64_EndRecodeNo Step IntWk_LoopStep

                                        'キーレコードの読込み
                                        Dim ClsWk_SearchKeyInfo As New CYRIBEX_DATA_SearchKeyInfo
                                        ' A failed key-table read ends the whole scan with the
                                        ' error flag set.
                                        If Not (ReadSearchKeyTable(ClsVal_SearchArgument, IntWk_RecodeNumber, ClsWk_SearchKeyInfo, True)) Then
                                            BoWk_Error = True
                                            Exit Do
                                        End If

                                        '４　取得した検索キーにあるかるか調べる
                                        '--------------------------------------------------------------

                                        BoWk_SKStartOK = False

                                        'CALL_DATA_NOT_INCLUDESの時それを超えてるとは検索終了
                                        'SearchKeyCompeaStyleの中で始点、終点どちらを使うか判定するため
                                        Call SearchKeyCompea(ClsWk_SearchKeyInfo, .SearchStartKey,
                                                            .SearchInfo, IntVal_GetStyle, ArrKeyCompeaRet, -1, 0)

                                        ' SearchKeyCompea has compared this key against
                                        ' SearchStartKey into ArrKeyCompeaRet; GetStyleCheckNo
                                        ' then picks the style index whose result decides whether
                                        ' the scan goes on.
                                        IntWk_StyleNo = GetStyleCheckNo(IntVal_GetStyle, ArrKeyCompeaRet)

                                        ' A key is kept only while its result fits the style:
                                        ' EQUAL keeps only EQ, GE keeps only results other than LT
                                        ' and EQ, NOT_EQUAL keeps all but LT, GT keeps only LT,
                                        ' and ALL_START_CHR keeps LT and EQ; any other result ends
                                        ' the scan.
                                        Select Case CInt(ArrKeyCompeaRet(IntWk_StyleNo))
                                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT

                                                Select Case CInt(IntVal_GetStyle(IntWk_StyleNo))
                                                    Case CYRIBEX_SEARCH_GET_STYLE.STYLE_GT, CYRIBEX_SEARCH_GET_STYLE.STYLE_ALL_START_CHR
                                                    Case Else
                                                        BoWk_SKStartOK = True
                                                End Select

                                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQ

                                                Select Case CInt(IntVal_GetStyle(IntWk_StyleNo))
                                                    Case CYRIBEX_SEARCH_GET_STYLE.STYLE_EQUAL, CYRIBEX_SEARCH_GET_STYLE.STYLE_ALL_START_CHR, CYRIBEX_SEARCH_GET_STYLE.STYLE_NOT_EQUAL
                                                    Case Else
                                                        BoWk_SKStartOK = True
                                                End Select

                                            Case Else

                                                Select Case CInt(IntVal_GetStyle(IntWk_StyleNo))
                                                    Case CYRIBEX_SEARCH_GET_STYLE.STYLE_GE, CYRIBEX_SEARCH_GET_STYLE.STYLE_NOT_EQUAL
                                                    Case Else
                                                        BoWk_SKStartOK = True
                                                End Select

                                        End Select

                                        ' The first key outside the style ends the Do loop, so no
                                        ' later key or SRecode record is read.
                                        If BoWk_SKStartOK = True Then
                                            Exit Do
                                        End If

                                        With ClsWk_SearchKeyInfo
                                            ' The key and SRecode record numbers are stored on
                                            ' each result, the same two fields this function reads
                                            ' from ObjVal_StdSearchKeyInfo as its start point.
                                            .Int64_SearchKeyRecodeNo = IntWk_RecodeNumber
                                            .Int64_SSearchRecodeNo = IntWk_SFileCnt
                                            ' With CALL_DATA_NOT_DATA_INCLUDES the first hit is
                                            ' parked in ClsWk_SearchKeyInfoTmp and not added,
                                            ' while every later hit is added; the other two modes
                                            ' add each hit.
                                            Select Case IntVal_GetBeforeAfterStyle
                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES, CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES
                                                    BoWk_Data = False
                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                                    If ClsWk_SearchKeyInfoTmp Is Nothing Then
                                                        ClsWk_SearchKeyInfoTmp = New CYRIBEX_DATA_SearchKeyInfo
                                                        ClsWk_SearchKeyInfoTmp = ClsWk_SearchKeyInfo
                                                        BoWk_Data = True
                                                    Else
                                                        BoWk_Data = False
                                                    End If
                                            End Select
                                        End With

                                        'SearchKeyCompeaの中でNULLのKey情報は弾いているのでNULL情報がある場合も含めてList追加はSearchKeyCompeaの後で行う
                                        If BoWk_Data = False Then
                                            ' A True return from the list helper stops the scan at
                                            ' once; IntVal_MaxCount is passed to it unchanged.
                                            If GetInputSearchKeyData_AddList_SearchKeyInfo(ArrWk_SearchKeyInfo, ClsWk_SearchKeyInfo, IntVal_MaxCount) Then
                                                Exit Do
                                            End If
                                        End If

                                    Next 'SRecodeから取得した開始終了レコード場所符号間ループ

                                    ' After a range is done, backward styles step to the previous
                                    ' SRecode record and stop after record 1 has been scanned;
                                    ' starting at 3 reads 3, 2, 1 and then exits.
                                    Select Case CInt(IntVal_GetStyle(IntWk_StyleNo))
                                        Case CYRIBEX_SEARCH_GET_STYLE.STYLE_EQUAL, CYRIBEX_SEARCH_GET_STYLE.STYLE_GE, CYRIBEX_SEARCH_GET_STYLE.STYLE_NOT_EQUAL
                                            IntWk_SFileCnt = IntWk_SFileCnt - 1
                                            If IntWk_SFileCnt > 0 Then
                                                Continue Do
                                            End If
                                            Exit Do
                                        Case CYRIBEX_SEARCH_GET_STYLE.STYLE_GT, CYRIBEX_SEARCH_GET_STYLE.STYLE_ALL_START_CHR
                                            ' Forward styles step to the next SRecode record while
                                            ' the management record count exceeds the current one,
                                            ' so with a count of 5 the last record scanned is 5.
                                            If ClsWk_SearchManagementInfo.Int64_SearchManagementRecodeCount > IntWk_SFileCnt Then
                                                IntWk_SFileCnt = IntWk_SFileCnt + 1
                                                Continue Do
                                            Else
                                                Exit Do
                                            End If
                                    End Select
                                Loop


                            ' This group has no early stop on a mismatch: it tests every key in
                            ' each SRecode range, and only a True from the list helper ends it
                            ' early.
                            Case CYRIBEX_SEARCH_GET_STYLE.STYLE_LE, CYRIBEX_SEARCH_GET_STYLE.STYLE_LT, CYRIBEX_SEARCH_GET_STYLE.STYLE_NOT_GT, _
                                 CYRIBEX_SEARCH_GET_STYLE.STYLE_ALL_END_CHR, CYRIBEX_SEARCH_GET_STYLE.STYLE_NOT_LT

                                IntWk_LoopStep = 1
                                Dim IntWk_SFileCntF As Long = 0
                                Dim IntWk_SFileCntE As Long = 0
                                Dim BoWk_Over As Boolean = False

                                ' The outer loop runs SRecode records from the reference key's one
                                ' down to 1.
                                IntWk_SFileCntF = IntWk_SFileCnt
                                IntWk_SFileCntE = 1
                                IntWk_LoopStep = -1

                                ' Reused here so only the first SRecode record's range is cut at
                                ' the reference key.
                                BoWk_FollowStartKeyFlg = False 'SFileのレコード番号のカウントダウンの終端を求めると調整用

                                For IntWk_RecodeNumber = IntWk_SFileCntF To IntWk_SFileCntE Step IntWk_LoopStep

                                    'SRecodeファイルレコード位置読込み
                                    If Not (ReadWrite_SearchRecodeData(CYRIBEX_FILE_READ_WRITE.FILE_READ, _
                                                                      .FileInfo.SearchFileNoS, _
                                                                      IntWk_RecodeNumber, _
                                                                      ClsWk_SRecodeInfo, True)) Then
                                        ' Exit Try skips the result-building block, so a read
                                        ' failure returns False with ObjRef_SearchKeyInfo
                                        ' untouched.
                                        BoWk_Error = True
                                        Exit Try
                                    End If

                                    '３　検索キーをSRecode配列から取り直す（初回のみ）
                                    '--------------------------------------------------------------
                                    If BoWk_FollowStartKeyFlg = False Then
                                        ' Only STYLE_SMALL cuts the range; with any other value
                                        ' the first SRecode record is scanned from its own end
                                        ' record.
                                        Select Case CInt(IntVal_GetStyleLargeSmall)
                                            Case CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL
                                                ' The range ends at the reference key, or one before
                                                ' it for CALL_DATA_NOT_INCLUDES; the other two modes
                                                ' keep the reference key itself in range.
                                                ClsWk_SRecodeInfo.Int64_EndRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo

                                                Select Case IntVal_GetBeforeAfterStyle
                                                    Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES
                                                    Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES
                                                        ClsWk_SRecodeInfo.Int64_EndRecodeNo = ClsWk_SRecodeInfo.Int64_EndRecodeNo - 1
                                                    Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                                End Select
                                        End Select
                                        BoWk_FollowStartKeyFlg = True
                                    End If
                                    ' Reads key records from the range end down to its start.
                                    For IntWk_RecodeNumberS = ClsWk_SRecodeInfo.Int64_EndRecodeNo To ClsWk_SRecodeInfo.Int64_StartRecodeNo Step IntWk_LoopStep
                                        'SRecode配列の該当位置のキーレコードを取得（SFileより参照されるレコードNoをを求める）
                                        Dim ClsWk_SearchKeyInfo As New CYRIBEX_DATA_SearchKeyInfo
                                        If Not (ReadSearchKeyTable(ClsVal_SearchArgument, IntWk_RecodeNumberS, ClsWk_SearchKeyInfo, True)) Then
                                            BoWk_Error = True
                                            Exit Try
                                        End If

                                        '４　取得した検索キーにあるかるか調べる
                                        '--------------------------------------------------------------
                                        'SearchKeyCompeaで得た値に返却すべき値があるかチェック
                                        '一致すればそのレコードNoを返す

                                        Dim BoWk_RetStyle As Boolean = SearchKeySpecialCompea(ClsWk_SearchKeyInfo, .SearchStartKey, .SearchInfo, IntVal_GetStyle, ArrKeyCompeaRet, -1)

                                        ' After SearchKeySpecialCompea accepts a key, a given
                                        ' SearchEndKey adds a prefix test: the first data value's
                                        ' text must start with the end key's first data value, so
                                        ' an end key "AB" keeps "ABC" and drops "AC".
                                        If BoWk_RetStyle AndAlso Not .SearchEndKey Is Nothing Then
                                            BoWk_RetStyle = ClsWk_SearchKeyInfo.Obj_Data(0).ToString.StartsWith(.SearchEndKey.Obj_Data(0).ToString)
                                        End If

                                        ' Matching keys get the same numbering and
                                        ' NOT_DATA_INCLUDES holdback as in the forward scan;
                                        ' non-matching keys are skipped without ending the loop.
                                        If BoWk_RetStyle = True Then

                                            With ClsWk_SearchKeyInfo
                                                .Int64_SearchKeyRecodeNo = IntWk_RecodeNumberS
                                                ' Here the outer loop variable is the SRecode record
                                                ' number, so it is stored instead of IntWk_SFileCnt.
                                                .Int64_SSearchRecodeNo = IntWk_RecodeNumber
                                                Select Case IntVal_GetBeforeAfterStyle
                                                    Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES, CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES
                                                        BoWk_Data = False
                                                    Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                                        If ClsWk_SearchKeyInfoTmp Is Nothing Then
                                                            ClsWk_SearchKeyInfoTmp = New CYRIBEX_DATA_SearchKeyInfo
                                                            ClsWk_SearchKeyInfoTmp = ClsWk_SearchKeyInfo
                                                            BoWk_Data = True
                                                        Else
                                                            BoWk_Data = False
                                                        End If
                                                End Select
                                            End With

                                            'SearchKeyCompeaの中でNULLのKey情報は弾いているのでNULL情報がある場合も含めてList追加はSearchKeyCompeaの後で行う
                                            If BoWk_Data = False Then
                                                If GetInputSearchKeyData_AddList_SearchKeyInfo(ArrWk_SearchKeyInfo, ClsWk_SearchKeyInfo, IntVal_MaxCount) Then
                                                    ' BoWk_Over carries the stop out of the inner For so
                                                    ' the outer For ends too.
                                                    BoWk_Over = True
                                                    Exit For
                                                End If
                                            End If

                                        End If

                                    Next

                                    If BoWk_Over = True Then
                                        Exit For
                                    End If

                                Next

                        End Select

                        ' The result is built only when no read failed; an early stop by the list
                        ' helper still counts as success.
                        If BoWk_Error = False Then
                            Select Case CInt(IntVal_GetBeforeAfterStyle)
                                ' When CALL_DATA_NOT_DATA_INCLUDES collected nothing besides the
                                ' held-back first hit, that hit becomes the single result.
                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                    If ArrWk_SearchKeyInfo Is Nothing Then
                                        ReDim Preserve ArrWk_SearchKeyInfo(0)
                                        ArrWk_SearchKeyInfo(0) = ClsWk_SearchKeyInfoTmp
                                    End If
                            End Select
                            ' Replaces Nothing with a zero-length array when no key was kept, so
                            ' the length below is valid.
                            If ArrWk_SearchKeyInfo Is Nothing Then
                                ArrWk_SearchKeyInfo = New CYRIBEX_DATA_SearchKeyInfo() {}
                            End If
                            ' ReDim to Length - 1 gives an empty array when there are no hits, so
                            ' a successful call never leaves Nothing here.
                            ReDim ObjRef_SearchKeyInfo(ArrWk_SearchKeyInfo.Length - 1)

                            '検索キー情報配列のコピー
                            For CntIndex As Integer = 0 To ArrWk_SearchKeyInfo.Length - 1
                                ObjRef_SearchKeyInfo(CntIndex) = New CYRIBEX_DATA_SearchKeyInfo
                                ' Copies in reverse, so the last key added comes first: a backward
                                ' scan that added records 7, 6, 5 returns 5, 6, 7, while a forward
                                ' scan's ascending additions come out descending.
                                ObjRef_SearchKeyInfo(CntIndex) = ArrWk_SearchKeyInfo(ArrWk_SearchKeyInfo.Length - 1 - CntIndex)
                            Next CntIndex

                            FuncRet_Boolean = True

                        End If

                    Catch ex As Exception
                        ' An exception inside the search is recorded under the DATA1 error number
                        ' and the function returns False.
                        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_INPUT_SEARCH_KEY_BEFORE_DATA1)
                    End Try
                End With

            End If
        Catch ex As Exception
            ' An exception outside the inner block, such as one thrown by OpenFile_Management or
            ' OpenSearchFileAll, is recorded under the other error number.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_INPUT_SEARCH_KEY_BEFORE_DATA)
        Finally
            ' Runs on every path, including the early exits and exceptions above.
            CloseFile_Management()
        End Try

        ' True only when the management file opened and the search ended without a read failure or
        ' exception.
        Return FuncRet_Boolean
    End Function


#End Region

End Class
