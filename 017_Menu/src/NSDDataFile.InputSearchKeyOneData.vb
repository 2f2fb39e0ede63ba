' Finds one entry in a search key table that meets a comparison against a start key, and returns
' its key data together with the two record numbers that locate it. GetInputSearchKeyOneData reads
' the record count for the chosen search. It then either binary-searches the key-management
' records, each of which carries two keys and a range of key-table entries, or, for the display,
' table, one-value and starts-with styles, scans every entry in order. Once a management record is
' chosen, GetInputSearchKeyData_Sub binary-searches that record's entry range for the exact entry.
' Both methods report failure through SetErrorNo and a False result, and the main method raises
' Event_SearchOneDataCheck so a handler can stop the search. Unless the caller says the files are
' already open, the main method opens and closes the management and search files itself.
Imports System.IO

Partial Public Class NSDDataFile
    Implements IDisposable

#Region "1干渉するイベントの宣言"
#End Region

#Region "2ｲﾍﾞﾝﾄの定数、構造体、列挙型"
#End Region

#Region "3ｲﾍﾞﾝﾄで返す変数の宣言"
#End Region

#Region "19動作関連"
    ''' <summary>
    ''' Returns True with ObjRef_SearchKeyInfo set when an entry meets the first decisive style in
    ''' IntVal_GetStyle, and also True with it set to Nothing when the search holds no management
    ''' records. Returns False, leaving ObjRef_SearchKeyInfo untouched, when nothing matches, a read
    ''' fails, the handler stops before a match, or an exception is caught. With BlnVal_SkipOpen =
    ''' True nothing is opened or closed here, so the caller owns the open files for the whole call.
    ''' </summary>
    Public Function GetInputSearchKeyOneData(ByVal ClsVal_SearchArgument As CYRIBEX_SEARCH_ARGUMENT_INFO, ByVal IntVal_GetStyle As CYRIBEX_SEARCH_GET_STYLE(), ByVal ClsVal_SearchInfo As CYRIBEX_SEARCH_DATA_NAME_INFO, ByVal IntVal_SearchInfoNo As Integer, ByRef ObjRef_SearchKeyInfo As CYRIBEX_DATA_SearchKeyInfo, Optional ByVal IntVal_GetStyleLargeSmall As CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL = CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, Optional ByVal BlnVal_SkipOpen As Boolean = False) As Boolean
        ' Becomes True only in the empty-search branch or after the found entry's key data loads;
        ' every other exit returns False.
        Dim BlnRetc As Boolean = False

        ' The error number is reset first, so a plain no-match still leaves ERR_SUCCESS and only
        ' the Catch blocks set an error.
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' OrElse short-circuits, so OpenFile_Management runs only when opening is not skipped;
            ' if it returns False the body is skipped and False is returned, yet the outer Finally
            ' still calls CloseFile_Management.
            If BlnVal_SkipOpen = True OrElse OpenFile_Management() = True Then
                With ClsVal_SearchArgument
                    If BlnVal_SkipOpen = False Then
                        ' Opens the search files for the same IntVal_SearchInfoNo that the inner
                        ' Finally closes, keeping the open and close paired.
                        OpenSearchFileAll(.FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo)
                    End If

                    ' Copied from Bln_Stop after each progress event; once True the loops end and
                    ' the result depends only on whether a match was already recorded.
                    Dim BlnError As Boolean = False

                    Try
                        Try
                            Dim ClsVal_SearchManagementInfo As New CYRIBEX_DATA_SearchManagementInfo

                            ' The management record is read at IntVal_SearchInfoNo + 1, so search
                            ' number 0 reads record 1; its Int64_SearchManagementRecodeCount is
                            ' how many key-management records the search holds.
                            ReadWrite_SearchManagement(CYRIBEX_FILE_READ_WRITE.FILE_READ, .FileInfo.SearchManagementFileNo, IntVal_SearchInfoNo + 1, ClsVal_SearchManagementInfo)

                            ' An empty search counts as success with no result; Exit Try skips
                            ' SearchEnd1, while both Finally blocks still close the files.
                            If ClsVal_SearchManagementInfo.Int64_SearchManagementRecodeCount = 0 Then
                                ObjRef_SearchKeyInfo = Nothing
                                BlnRetc = True
                                Exit Try
                            End If

                            ' 1-based number of the key-management record being probed, always the
                            ' midpoint plus one.
                            Dim LongVal_FirstRecodeNo As Long = 0
                            ' Cursor for the one-by-one walks that run when a probed record's
                            ' first key equals the search key.
                            Dim LongVal_NowRecode As Long = 0        '記録番号
                            ' Low bound of the binary search over key-management records, 0-based
                            ' and inclusive.
                            Dim LongVal_LastRecode As Long = 0
                            ' High bound, 0-based and inclusive, so a count of 8 gives the range
                            ' 0..7, which is records 1..8.
                            Dim LongVal_CheckRecode As Long = ClsVal_SearchManagementInfo.Int64_SearchManagementRecodeCount - 1
                            ' Midpoint of the two bounds, 0-based; the bound updates compare
                            ' against it.
                            Dim LongVal_SearchKeyRecodeNo_Wrk As Long = 0

                            ' Receives the first key of each key-management record read; comparing
                            ' it places the record's start relative to the search key.
                            Dim ClsVal_SearchKeyInfo1 As New CYRIBEX_DATA_SearchKeyInfo
                            ' Receives the second key of the same record; the branches treat a
                            ' first key below and a second key at or above the search key as
                            ' putting the target inside that record's entry range.
                            Dim ClsVal_SearchDataKey As New CYRIBEX_DATA_SearchKeyInfo
                            ' Receives Int64_StartRecodeNo and Int64_EndRecodeNo, the key-table
                            ' entry range passed to GetInputSearchKeyData_Sub; every read
                            ' overwrites it, so branches that read a neighbour read the chosen
                            ' record again before using its range.
                            Dim ClsVal_SearchRecodeInfo As New CYRIBEX_DATA_SearchRecodeInfo

                            ' Filled by SearchKeyCompeaStartKey with one result per style element;
                            ' STYLE_LT means the read key compares below the search key and
                            ' STYLE_GT above it.
                            Dim IntVal_CompeaRet() As CYRIBEX_COMPEA_RET_STYLE = Nothing

                            ' Result pair: S is the key-management or scanned record number, E the
                            ' key-table entry number; E = 0 means nothing found, which SearchEnd1
                            ' relies on.
                            Dim LongVal_SearchSKeyRecodeNo As Long = 0
                            Dim LongVal_SearchEKeyRecodeNo As Long = 0
                            ' Index chosen by GetStyleCheckNo after each comparison; it picks both
                            ' the result and the style element that decide the branch.
                            Dim IntVal_CheckNo As Integer = 0
                            ' Clone gives a separate array with the same values, so callees that
                            ' receive the work copy cannot change the caller's IntVal_GetStyle.
                            Dim IntVal_GetStyle_Work() As CYRIBEX_SEARCH_GET_STYLE = CType(IntVal_GetStyle.Clone(), CYRIBEX_SEARCH_GET_STYLE())

                            ' Only the first style element picks the strategy, and the mask keeps
                            ' its low 16 bits so that higher bits do not change the choice. Any
                            ' value not listed falls through to SearchEnd1 with no match,
                            ' returning False with ERR_SUCCESS.
                            Select Case (IntVal_GetStyle_Work(IntVal_CheckNo) And &HFFFF)

                                Case CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_LT, CYRIBEX_SEARCH_GET_STYLE.GET_GT, CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                    ' Lets the single record left when the bounds meet be probed
                                    ' exactly once.
                                    Dim BlnVal_Check As Boolean = False

                                    ' Bisects the key-management records; it ends when the bounds
                                    ' cross, when a branch records a match, when the one remaining
                                    ' record has already been probed, or when the handler asks to
                                    ' stop.
                                    Do While LongVal_LastRecode <= LongVal_CheckRecode
                                        Dim ClsVal_SearchOneDataCheckInfo1 As New CYRIBEX_SEARCH_ONE_DATA_CHECK_INFO

                                        ' A fresh check object per probe, so Bln_Stop reflects
                                        ' only the handler's answer for this step.
                                        RaiseEvent Event_SearchOneDataCheck(Me, ClsVal_SearchOneDataCheckInfo1)
                                        BlnError = ClsVal_SearchOneDataCheckInfo1.Bln_Stop
                                        ' The stop test comes before the match test, so a stop
                                        ' request on the pass after a match was recorded still
                                        ' returns that match through SearchEnd1.
                                        If BlnError = True Then
                                            '入力中断
                                            Exit Do
                                        End If

                                        ' A match from the previous probe ends the loop here; the
                                        ' start record falls back to the probed record if the
                                        ' branch did not set it.
                                        If LongVal_SearchEKeyRecodeNo <> 0 Then    '一致するデータが見つかっている。
                                            If LongVal_SearchSKeyRecodeNo = 0 Then
                                                LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                            End If
                                            Exit Do
                                        End If
                                        ' When the bounds meet, the one remaining record is probed
                                        ' once, and arriving here again ends the loop so bounds
                                        ' that no longer move cannot spin forever.
                                        If LongVal_CheckRecode = LongVal_LastRecode Then
                                            If BlnVal_Check = False Then
                                                BlnVal_Check = True
                                            Else
                                                Exit Do
                                            End If
                                        End If
                                        ' The / operator gives a Double whose implicit conversion
                                        ' to Long rounds halves to even, so (0 + 3) / 2 = 1.5
                                        ' becomes 2 and (0 + 1) / 2 = 0.5 becomes 0.
                                        LongVal_SearchKeyRecodeNo_Wrk = (LongVal_LastRecode + LongVal_CheckRecode) / 2
                                        ' Key-management records are read with 1-based numbers, so
                                        ' midpoint 0 reads record 1.
                                        LongVal_FirstRecodeNo = LongVal_SearchKeyRecodeNo_Wrk + 1   '2009.03.17 add
                                        ' ConitueF is never set, so the Do below runs its body
                                        ' once; each Continue Do inside it jumps to the Until
                                        ' test, which is then true, and returns control to the
                                        ' outer loop.
                                        Dim ConitueF As Boolean = False '2011.11.23 add
                                        Do
                                            ' A failed read abandons the search; no match has been
                                            ' recorded at this point, so the method returns False.
                                            If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_FirstRecodeNo, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                GoTo SearchEnd1
                                            End If

                                            ' Compares the record's first key with the search key.
                                            SearchKeyCompeaStartKey(ClsVal_SearchKeyInfo1, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                            IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                            ' The three cases place the record's first key below,
                                            ' on, or above the search key.
                                            Select Case IntVal_CompeaRet(IntVal_CheckNo) '読み込んだキー
                                                Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT 'キー小
                                                    Select Case (IntVal_GetStyle_Work(IntVal_CheckNo) And &HFFFF)
                                                        ' For equal or greater searches, the second key
                                                        ' decides whether the target lies in this record or
                                                        ' further on.
                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_GT, CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                                            SearchKeyCompeaStartKey(ClsVal_SearchDataKey, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                                            IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                                            ' Compares the same record's second key.
                                                            Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                                                Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                                                    ' The last record ends below the key, so the low
                                                                    ' bound steps up by one and the next pass starts;
                                                                    ' repeating this on the last record pushes the low
                                                                    ' bound past the high bound and ends the loop.
                                                                    If ClsVal_SearchManagementInfo.Int64_SearchManagementRecodeCount = LongVal_FirstRecodeNo Then
                                                                        LongVal_LastRecode += 1
                                                                        GoTo nextrecode
                                                                    End If
                                                                    ' The low bound moves to the midpoint, or one past
                                                                    ' it when it already equals it, which keeps the
                                                                    ' range shrinking: low 0 and high 1 give midpoint 0,
                                                                    ' so low becomes 1.
                                                                    If LongVal_LastRecode = LongVal_SearchKeyRecodeNo_Wrk Then 'レコード番号が最小の場合は、処理しない
                                                                        LongVal_LastRecode += 1 'キーは全てキー小であった場合は、最後のレコードへ
                                                                    Else
                                                                        LongVal_LastRecode = LongVal_SearchKeyRecodeNo_Wrk 'キーは全てキー小であった場合は、対象キーへ
                                                                    End If
                                                                ' The second key equals the search key, so for
                                                                ' GET_EQUAL and GET_GT_EQUAL the matching entry is
                                                                ' inside this record's range.
                                                                Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                                                    Select Case (IntVal_GetStyle_Work(IntVal_CheckNo) And &HFFFF)
                                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL
                                                                        ' Strictly greater cannot be met by a record ending
                                                                        ' on an equal key, so the low bound moves up and the
                                                                        ' sub-search is skipped.
                                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_GT
                                                                            If LongVal_LastRecode = LongVal_SearchKeyRecodeNo_Wrk Then 'レコード番号が最小の場合は、処理しない
                                                                                LongVal_LastRecode += 1 'キーは全てキー小であった場合は、最後のレコードへ
                                                                            Else
                                                                                LongVal_LastRecode = LongVal_SearchKeyRecodeNo_Wrk 'キーは全てキー小であった場合は、対象キーへ
                                                                            End If
                                                                            Continue Do '2011.11.23
                                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                                                        ' Unlisted styles leave this probe without moving
                                                                        ' either bound.
                                                                        Case Else
                                                                            Continue Do
                                                                    End Select
                                                                    ' The sub-search resets its ByRef result to 0 before
                                                                    ' searching, so the test below sees only this call's
                                                                    ' outcome.
                                                                    GetInputSearchKeyData_Sub(ClsVal_SearchArgument, IntVal_GetStyle_Work, ClsVal_SearchRecodeInfo.Int64_StartRecodeNo, ClsVal_SearchRecodeInfo.Int64_EndRecodeNo, LongVal_SearchEKeyRecodeNo)
                                                                    If LongVal_SearchEKeyRecodeNo <> 0 Then
                                                                        LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                    End If
                                                                ' A second key above the search key puts the target,
                                                                ' if present, inside this record's range.
                                                                Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                                                    If GetInputSearchKeyData_Sub(ClsVal_SearchArgument, IntVal_GetStyle_Work, ClsVal_SearchRecodeInfo.Int64_StartRecodeNo, ClsVal_SearchRecodeInfo.Int64_EndRecodeNo, LongVal_SearchEKeyRecodeNo) = True Then
                                                                        LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                    Else
                                                                        ' A miss in the only record that could hold the
                                                                        ' target means no match exists, so the low bound
                                                                        ' jumps past the high bound and the loop ends.
                                                                        LongVal_LastRecode = LongVal_CheckRecode + 1
                                                                        GoTo nextrecode
                                                                    End If
                                                            End Select
                                                        ' For less-than searches the answer is the last
                                                        ' entry still below (or equal to) the key, at the
                                                        ' end of this record or further on.
                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_LT, CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                            SearchKeyCompeaStartKey(ClsVal_SearchDataKey, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                                            IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                                            ' Compares the record's second key to see whether
                                                            ' the whole record lies below the search key.
                                                            Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                                                Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                                                    ' The probed record is the highest in range and ends
                                                                    ' below the key, so its last entry is the answer.
                                                                    If LongVal_SearchKeyRecodeNo_Wrk = LongVal_CheckRecode Then
                                                                        LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                        LongVal_SearchEKeyRecodeNo = ClsVal_SearchRecodeInfo.Int64_EndRecodeNo
                                                                    Else
                                                                        ' Otherwise the next record's first key decides
                                                                        ' whether the answer ends this record or lies
                                                                        ' further on.
                                                                        LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                        Dim LongVal_NoKey As Long = LongVal_FirstRecodeNo + 1
                                                                        ' This read replaces ClsVal_SearchRecodeInfo with
                                                                        ' the next record's range, which is why the branches
                                                                        ' that settle on the current record read it again.
                                                                        If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_NoKey, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                            GoTo SearchEnd1
                                                                        End If

                                                                        SearchKeyCompeaStartKey(ClsVal_SearchKeyInfo1, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                                                        IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                                                        ' Compares the next record's first key.
                                                                        Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                                                            ' The next record also starts below the key, so the
                                                                            ' answer is further on and the low bound moves up.
                                                                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                                                                If LongVal_LastRecode = LongVal_SearchKeyRecodeNo_Wrk Then 'レコード番号が最小の場合は、処理しない
                                                                                    LongVal_LastRecode += 1 'キーは全てキー小であった場合は、最後のレコードへ
                                                                                    Continue Do '2011.11.23
                                                                                Else
                                                                                    LongVal_LastRecode = LongVal_SearchKeyRecodeNo_Wrk 'キーは全てキー小であった場合は、対象キーへ
                                                                                End If
                                                                            ' The next record starts on the key: for GET_LT the
                                                                            ' answer is the current record's last entry, while
                                                                            ' GET_LT_EQUAL must look at later records.
                                                                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                                                                Select Case (IntVal_GetStyle_Work(IntVal_CheckNo) And &HFFFF)
                                                                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_LT
                                                                                        LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                                        ' Reads the current record again to restore its
                                                                                        ' range after the read of the next one.
                                                                                        ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_FirstRecodeNo, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True)
                                                                                        LongVal_SearchEKeyRecodeNo = ClsVal_SearchRecodeInfo.Int64_EndRecodeNo
                                                                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                                                        If LongVal_LastRecode = LongVal_SearchKeyRecodeNo_Wrk Then
                                                                                            LongVal_LastRecode += 1
                                                                                        Else
                                                                                            LongVal_LastRecode = LongVal_SearchKeyRecodeNo_Wrk
                                                                                        End If
                                                                                End Select
                                                                            ' The next record starts above the key, so the
                                                                            ' current record's last entry is the largest one
                                                                            ' below it.
                                                                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                                                                LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                                ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_FirstRecodeNo, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True)
                                                                                LongVal_SearchEKeyRecodeNo = ClsVal_SearchRecodeInfo.Int64_EndRecodeNo
                                                                        End Select
                                                                    End If
                                                                ' A second key at or above the search key puts the
                                                                ' boundary inside this record, so the sub-search
                                                                ' finds the last qualifying entry there.
                                                                Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL, CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                                                    LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                    GetInputSearchKeyData_Sub(ClsVal_SearchArgument, IntVal_GetStyle_Work, ClsVal_SearchRecodeInfo.Int64_StartRecodeNo, ClsVal_SearchRecodeInfo.Int64_EndRecodeNo, LongVal_SearchEKeyRecodeNo)
                                                            End Select
                                                    End Select
                                                ' Equal keys can span neighbouring records, so the
                                                ' neighbours are walked one by one instead of
                                                ' bisected further.
                                                Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL 'キー一致（単一キー）
                                                    '順次検索を行う
                                                    Dim IntVal_GetStyleCheck As CYRIBEX_SEARCH_GET_STYLE = CType(IntVal_GetStyle_Work(IntVal_CheckNo) And &HFFFF, CYRIBEX_SEARCH_GET_STYLE)
                                                    ' A GET_ALL_LARGE bit on the next style element
                                                    ' makes the equal case behave as GET_LT_EQUAL and
                                                    ' take the last equal entry.
                                                    If IntVal_GetStyle_Work.Length > IntVal_CheckNo + 1 AndAlso (IntVal_GetStyle_Work(IntVal_CheckNo + 1) And CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE) <> 0 Then
                                                        IntVal_GetStyleCheck = CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                    End If
                                                    Select Case IntVal_GetStyleCheck
                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_LT
                                                            '前を検索
                                                            LongVal_NowRecode = LongVal_FirstRecodeNo - 1
                                                            ' The walk goes down to record 1; if no earlier
                                                            ' record starts below the key, the start record
                                                            ' keeps whatever value it already had.
                                                            While LongVal_NowRecode >= 1
                                                                If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_NowRecode, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                    GoTo SearchEnd1
                                                                End If
                                                                ' Only the first key is compared while walking back;
                                                                ' equal or greater first keys keep the walk going.
                                                                SearchKeyCompeaStartKey(ClsVal_SearchKeyInfo1, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                                                IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                                                Select Case IntVal_CompeaRet(IntVal_CheckNo) '読込キー
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT 'キーが指定キーより小さい場合を見つかるまで
                                                                        LongVal_SearchSKeyRecodeNo = LongVal_NowRecode
                                                                        Exit While
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL '一致
                                                                End Select
                                                                LongVal_NowRecode = LongVal_NowRecode - 1
                                                            End While
                                                            ' Reads the chosen record again so its entry range
                                                            ' is current before the sub-search.
                                                            If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_SearchSKeyRecodeNo, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                '該当無し、または読込みエラー
                                                                GoTo SearchEnd1
                                                            Else
                                                                GetInputSearchKeyData_Sub(ClsVal_SearchArgument, IntVal_GetStyle_Work, ClsVal_SearchRecodeInfo.Int64_StartRecodeNo, ClsVal_SearchRecodeInfo.Int64_EndRecodeNo, LongVal_SearchEKeyRecodeNo)
                                                            End If
                                                        ' Walks forward from the probed record to the first
                                                        ' one whose second key is above the search key, then
                                                        ' searches its range.
                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_GT
                                                            '後を検索
                                                            LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                            LongVal_NowRecode = LongVal_FirstRecodeNo
                                                            ' Bounded by the record count, so the walk never
                                                            ' reads past the last record.
                                                            While LongVal_NowRecode <= ClsVal_SearchManagementInfo.Int64_SearchManagementRecodeCount
                                                                If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_NowRecode, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                    GoTo SearchEnd1
                                                                End If
                                                                ' Compares the second key, which tells whether this
                                                                ' record reaches above the search key.
                                                                SearchKeyCompeaStartKey(ClsVal_SearchDataKey, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                                                IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                                                Select Case IntVal_CompeaRet(IntVal_CheckNo) '検索
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT '指定キーより大きい場合
                                                                        LongVal_SearchSKeyRecodeNo = LongVal_NowRecode
                                                                        Exit While
                                                                    Case Else

                                                                End Select
                                                                LongVal_NowRecode = LongVal_NowRecode + 1
                                                            End While
                                                            If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_SearchSKeyRecodeNo, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                '該当無し、または読込みエラー
                                                                GoTo SearchEnd1
                                                            Else
                                                                '検索キーセットされている場合のみ、データレコードからテーブルへ読み込む
                                                                GetInputSearchKeyData_Sub(ClsVal_SearchArgument, IntVal_GetStyle_Work, ClsVal_SearchRecodeInfo.Int64_StartRecodeNo, ClsVal_SearchRecodeInfo.Int64_EndRecodeNo, LongVal_SearchEKeyRecodeNo)
                                                            End If

                                                        ' Walks back to the earliest record that can still
                                                        ' hold an equal key, then searches it for the first
                                                        ' equal or greater entry.
                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                                            LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                            LongVal_NowRecode = LongVal_FirstRecodeNo - 1
                                                            ' Walks down from the record before the probe to
                                                            ' record 1.
                                                            While LongVal_NowRecode >= 1
                                                                If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_NowRecode, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                    GoTo SearchEnd1
                                                                End If
                                                                SearchKeyCompeaStartKey(ClsVal_SearchKeyInfo1, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                                                IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                                                Select Case IntVal_CompeaRet(IntVal_CheckNo) '読込キー
                                                                    ' A record starting below the key still counts when
                                                                    ' its second key is at or above it, because its
                                                                    ' range reaches the key; one whose second key is
                                                                    ' also below ends the walk.
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                                                        SearchKeyCompeaStartKey(ClsVal_SearchDataKey, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                                                        IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                                                        Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                                                            Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL, CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                                                                LongVal_SearchSKeyRecodeNo = LongVal_NowRecode
                                                                            Case Else
                                                                                Exit While
                                                                        End Select
                                                                    ' A record starting on the key is a candidate, and
                                                                    ' the walk continues further back.
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                                                        LongVal_SearchSKeyRecodeNo = LongVal_NowRecode
                                                                    ' A record starting above the key changes nothing,
                                                                    ' and the walk goes on.
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                                                End Select
                                                                LongVal_NowRecode = LongVal_NowRecode - 1
                                                            End While
                                                            If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_SearchSKeyRecodeNo, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                '該当無し、または読込みエラー
                                                                GoTo SearchEnd1
                                                            Else
                                                                '検索キーセットされている場合のみ、データレコードからテーブルへ読み込む
                                                                GetInputSearchKeyData_Sub(ClsVal_SearchArgument, IntVal_GetStyle_Work, ClsVal_SearchRecodeInfo.Int64_StartRecodeNo, ClsVal_SearchRecodeInfo.Int64_EndRecodeNo, LongVal_SearchEKeyRecodeNo)
                                                            End If
                                                        ' Walks forward while records end exactly on the
                                                        ' search key, keeping the last such record, then
                                                        ' searches it for the last equal entry.
                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                            '検索キー以下の中の最大値を対象
                                                            LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                            LongVal_NowRecode = LongVal_FirstRecodeNo
                                                            While LongVal_NowRecode <= ClsVal_SearchManagementInfo.Int64_SearchManagementRecodeCount
                                                                If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_NowRecode, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                    GoTo SearchEnd1
                                                                End If

                                                                SearchKeyCompeaStartKey(ClsVal_SearchDataKey, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                                                IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                                                Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                                                    ' Stops at the first record whose second key is not
                                                                    ' equal, so the candidate is the last record ending
                                                                    ' on the key.
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                                                        LongVal_SearchSKeyRecodeNo = LongVal_NowRecode
                                                                    Case Else
                                                                        Exit While
                                                                End Select

                                                                LongVal_NowRecode = LongVal_NowRecode + 1
                                                            End While
                                                            ' The chosen record is read again because the
                                                            ' forward walk may have overwritten
                                                            ' ClsVal_SearchRecodeInfo with a later record's
                                                            ' range.
                                                            If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_SearchSKeyRecodeNo, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                '該当無し、または読込みエラー
                                                                GoTo SearchEnd1
                                                            Else
                                                                '検索キーセットされている場合のみ、データレコードからテーブルへ読み込む
                                                                GetInputSearchKeyData_Sub(ClsVal_SearchArgument, IntVal_GetStyle_Work, ClsVal_SearchRecodeInfo.Int64_StartRecodeNo, ClsVal_SearchRecodeInfo.Int64_EndRecodeNo, LongVal_SearchEKeyRecodeNo)
                                                            End If
                                                    End Select
                                                ' The target lies in an earlier record or, for
                                                ' greater-than searches, at the start of this one.
                                                Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT 'キー大
                                                    Select Case (IntVal_GetStyle_Work(IntVal_CheckNo) And &HFFFF)
                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_LT, CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                            ' The high bound moves to the midpoint, or one below
                                                            ' it when already equal, mirroring the low-bound
                                                            ' step.
                                                            If LongVal_CheckRecode = LongVal_SearchKeyRecodeNo_Wrk Then 'レコード番号が最大の場合は、処理しない
                                                                LongVal_CheckRecode -= 1 'キーは全てキー大であった場合は、１つ前のレコードへ
                                                            Else
                                                                LongVal_CheckRecode = LongVal_SearchKeyRecodeNo_Wrk 'キーは全てキー大であった場合は、対象キーへ
                                                            End If
                                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_GT, CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                                            ' The first record already starts above the key, so
                                                            ' its first entry is the smallest greater entry.
                                                            If LongVal_FirstRecodeNo = 1 Then '今回が最小の場合
                                                                LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                LongVal_SearchEKeyRecodeNo = ClsVal_SearchRecodeInfo.Int64_StartRecodeNo
                                                            Else '前のキーが一致かを調べ、一致ならキー小と一緒に処理する
                                                                LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                ' Reads the previous record; its second key decides
                                                                ' whether the boundary falls between the two
                                                                ' records.
                                                                Dim LongVal_PrevKey As Long = LongVal_FirstRecodeNo - 1
                                                                If ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_PrevKey, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True) = False Then
                                                                    GoTo SearchEnd1
                                                                End If
                                                                SearchKeyCompeaStartKey(ClsVal_SearchDataKey, ClsVal_SearchArgument, IntVal_GetStyle_Work, IntVal_CompeaRet, -1)
                                                                IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle_Work, IntVal_CompeaRet)
                                                                Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                                                    ' The previous record ends below the key, so this
                                                                    ' record's first entry is the answer; this record is
                                                                    ' read again because the read above replaced its
                                                                    ' range.
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                                                        LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                        ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_FirstRecodeNo, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True)
                                                                        LongVal_SearchEKeyRecodeNo = ClsVal_SearchRecodeInfo.Int64_StartRecodeNo
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                                                        Select Case (IntVal_GetStyle_Work(IntVal_CheckNo) And &HFFFF)
                                                                            ' The previous record ends on the key, which strict
                                                                            ' greater-than excludes, so this record's first
                                                                            ' entry still answers.
                                                                            Case CYRIBEX_SEARCH_GET_STYLE.GET_GT
                                                                                LongVal_SearchSKeyRecodeNo = LongVal_FirstRecodeNo
                                                                                ReadSearchKeyRecodeManagement(ClsVal_SearchArgument, LongVal_FirstRecodeNo, ClsVal_SearchRecodeInfo, ClsVal_SearchKeyInfo1, ClsVal_SearchDataKey, True)
                                                                                LongVal_SearchEKeyRecodeNo = ClsVal_SearchRecodeInfo.Int64_StartRecodeNo
                                                                            ' Greater-or-equal needs the equal entry in the
                                                                            ' previous record, so the search moves to lower
                                                                            ' records.
                                                                            Case CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                                                                If LongVal_CheckRecode = LongVal_SearchKeyRecodeNo_Wrk Then 'レコード番号が最大の場合は、処理しない
                                                                                    LongVal_CheckRecode -= 1 'キーは全てキー大であった場合は、１つ前のレコードへ
                                                                                Else
                                                                                    LongVal_CheckRecode = LongVal_SearchKeyRecodeNo_Wrk 'キーは全てキー大であった場合は、対象キーへ
                                                                                End If
                                                                        End Select
                                                                    ' The previous record already ends above the key, so
                                                                    ' the answer lies further down.
                                                                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                                                        If LongVal_CheckRecode = LongVal_SearchKeyRecodeNo_Wrk Then 'レコード番号が最大の場合は、処理しない
                                                                            LongVal_CheckRecode -= 1 'キーは全てキー大であった場合は、１つ前のレコードへ
                                                                        Else
                                                                            LongVal_CheckRecode = LongVal_SearchKeyRecodeNo_Wrk 'キーは全てキー大であった場合は、対象キーへ
                                                                        End If
                                                                End Select
                                                            End If
                                                    End Select
                                            End Select
                                        Loop Until ConitueF = False
' Target of the GoTo statements that leave a probe early; from here the outer loop starts its next
' pass.
nextrecode:
                                    Loop
                                ' These styles are not bisected; SearchKeySpecialCompea tests
                                ' every key-table entry in order until the first hit.
                                Case CYRIBEX_SEARCH_GET_STYLE.GET_DISP_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_TABLE_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_NOT_TABLE_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_ONE_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_STARTWITH
                                    Dim LongVal_RecodeSV As Long = 1
                                    Dim LongVal_RdCount_Start As Long = 0
                                    Dim LongVal_RdCount_End As Long = 0
                                    Dim LongVal_RdCount_Wrk As Long = 0

                                    Dim BlnVal_Check As Boolean = False

                                    ' STYLE_SMALL scans records 1 to count, and STYLE_LARGE scans
                                    ' count down to 1 with step -1.
                                    Select Case IntVal_GetStyleLargeSmall
                                        Case CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL
                                            LongVal_RdCount_Start = 1
                                            LongVal_RdCount_End = ClsVal_SearchManagementInfo.Int64_SearchManagementRecodeCount
                                        Case CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_LARGE
                                            LongVal_RdCount_Start = ClsVal_SearchManagementInfo.Int64_SearchManagementRecodeCount
                                            LongVal_RdCount_End = 1
                                            LongVal_RecodeSV = -1
                                    End Select
                                    ' Only the record order changes with direction; entries within
                                    ' each record are always scanned upward.
                                    For LongVal_RdCount_Wrk = LongVal_RdCount_Start To LongVal_RdCount_End Step LongVal_RecodeSV
                                        ' A stop from the inner loop exits only that loop, so the
                                        ' outer loop checks it before moving to the next record.
                                        If BlnError = True Then
                                            Exit For
                                        End If
                                        ' Reads the record's entry range from file SearchFileNoS;
                                        ' a failure ends the scan with no match.
                                        If ReadWrite_SearchRecodeData(CYRIBEX_FILE_READ_WRITE.FILE_READ, ClsVal_SearchArgument.FileInfo.SearchFileNoS, LongVal_RdCount_Wrk, ClsVal_SearchRecodeInfo, True) = False Then
                                            GoTo SearchEnd1
                                        End If

                                        For LongVal_SRecodeWork As Long = ClsVal_SearchRecodeInfo.Int64_StartRecodeNo To ClsVal_SearchRecodeInfo.Int64_EndRecodeNo
                                            Dim ClsVal_SearchOneDataCheckInfo As New CYRIBEX_SEARCH_ONE_DATA_CHECK_INFO
                                            With ClsVal_SearchOneDataCheckInfo
                                                ' Passes the entry range and the current record
                                                ' number to the handler as progress.
                                                .Int64_StartNo1 = ClsVal_SearchRecodeInfo.Int64_StartRecodeNo
                                                .Int64_EndNo1 = ClsVal_SearchRecodeInfo.Int64_EndRecodeNo
                                                .Int64_Value1 = LongVal_RdCount_Wrk

                                                RaiseEvent Event_SearchOneDataCheck(Me, ClsVal_SearchOneDataCheckInfo)
                                                BlnError = ClsVal_SearchOneDataCheckInfo.Bln_Stop
                                                If BlnError = True Then
                                                    '入力中断
                                                    Exit For
                                                End If

                                                Dim ClsVal_SearchKeyTable As New CYRIBEX_DATA_SearchKeyInfo
                                                ' A failed entry read ends the scan with no match.
                                                If ReadSearchKeyTable(ClsVal_SearchArgument, LongVal_SRecodeWork, ClsVal_SearchKeyTable, True) = False Then
                                                    GoTo SearchEnd1
                                                End If
                                                ' Uses the caller's original IntVal_GetStyle rather
                                                ' than the work copy.
                                                Dim BlnR As Boolean = SearchKeySpecialCompea(ClsVal_SearchKeyTable, ClsVal_SearchArgument.SearchStartKey, ClsVal_SearchArgument.SearchInfo, IntVal_GetStyle, IntVal_CompeaRet, -1)
                                                ' When an end key is given, a hit must also have its
                                                ' first data value, as text, begin with the end
                                                ' key's first data value; String.StartsWith with one
                                                ' string argument compares using the current
                                                ' culture.
                                                If BlnR = True AndAlso ClsVal_SearchArgument.SearchEndKey IsNot Nothing Then
                                                    BlnR = ClsVal_SearchKeyTable.Obj_Data(0).ToString.StartsWith(ClsVal_SearchArgument.SearchEndKey.Obj_Data(0).ToString)
                                                End If
                                                ' The first hit wins: S takes the record, E the
                                                ' entry, and both loops end.
                                                If BlnR = True Then
                                                    LongVal_SearchSKeyRecodeNo = LongVal_RdCount_Wrk
                                                    LongVal_SearchEKeyRecodeNo = LongVal_SRecodeWork
                                                    BlnVal_Check = True
                                                    Exit For
                                                End If
                                            End With
                                        Next
                                        If BlnVal_Check = True Then
                                            Exit For
                                        End If
                                    Next
                            End Select
SearchEnd1:
                            ' Shared exit of every strategy; only a nonzero entry number produces
                            ' a result.
                            If LongVal_SearchEKeyRecodeNo <> 0 Then
                                Dim ClsVal_SearchKeyInfo2 As New CYRIBEX_DATA_SearchKeyInfo
                                ' Loads the full key data for the found entry; if this fails, the
                                ' method returns False and ObjRef_SearchKeyInfo is unchanged.
                                If GetSearchKeyData(ClsVal_SearchArgument.FileInfo, ClsVal_SearchInfo, ClsVal_SearchArgument.SearchInfoNo, LongVal_SearchEKeyRecodeNo, ClsVal_SearchKeyInfo2) = False Then
                                    Exit Try
                                End If
                                ' The two record numbers that locate the entry are stored on the
                                ' returned object.
                                ClsVal_SearchKeyInfo2.Int64_SSearchRecodeNo = LongVal_SearchSKeyRecodeNo
                                ClsVal_SearchKeyInfo2.Int64_SearchKeyRecodeNo = LongVal_SearchEKeyRecodeNo

                                ObjRef_SearchKeyInfo = ClsVal_SearchKeyInfo2
                                BlnRetc = True
                            End If
                        Catch ex As Exception
                            ' An exception during the search returns False with this code, and the
                            ' Finally still closes the search files.
                            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_INPUT_SEARCH_KEY_ONE_DATA1)
                            Exit Try
                        End Try
                    Finally
                        If BlnVal_SkipOpen = False Then
                            ' Runs on every exit from the search, including Exit Try and
                            ' exceptions, whenever this call opened the files.
                            CloseSearchFileAll(.FileInfo, IntVal_SearchInfoNo)
                        End If
                    End Try
                End With
            End If
        Catch ex As Exception
            ' This code covers failures while opening or outside the search, so callers can tell
            ' it from the inner search code.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_INPUT_SEARCH_KEY_ONE_DATA)
            Exit Try
        Finally
            If BlnVal_SkipOpen = False Then
                ' Closes the management file whenever opening was not skipped, even when
                ' OpenFile_Management returned False.
                CloseFile_Management()
            End If
        End Try

        Return BlnRetc
    End Function

    ''' <summary>
    ''' Binary-searches key-table entries from IntVal_StartRecodeNo to IntVal_EndRecodeNo inclusive
    ''' for the entry the decisive style asks for, such as the first equal, last equal, last below
    ''' or first above entry. Returns True with IntRef_SearchKeyRecodeNo set, or False with it set
    ''' to 0, and entry number 0 counts as none. For example, entries 10..14 holding A, B, B, C, D
    ''' with GET_EQUAL on B probe 12, see B, then walk back to 11 and stop at A, giving 11.
    ''' </summary>
    Private Function GetInputSearchKeyData_Sub(ByVal ClsVal_SearchArgument As CYRIBEX_SEARCH_ARGUMENT_INFO, ByVal IntVal_GetStyle() As CYRIBEX_SEARCH_GET_STYLE, ByVal IntVal_StartRecodeNo As Long, ByVal IntVal_EndRecodeNo As Long, ByRef IntRef_SearchKeyRecodeNo As Long) As Boolean
        Dim BlnRetc As Boolean = False
        ' Candidate entry number; 0 means none found yet.
        Dim LongRet_SearchKeyRecodeNo As Long = 0

        ' Also resets the shared error number, so each call clears any earlier error code.
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim LongVal_SRKRecode As Long
            Dim LongVal_SearchRecodeStart As Long = IntVal_StartRecodeNo
            Dim LongVal_SearchRecodeEnd As Long = IntVal_EndRecodeNo
            Dim LongVal_SearchKeyRecodeNoWrk As Long = 0
            Dim LongVal_RecodeNo As Long = 0
            Dim ClsVal_SearchKeyTable As New CYRIBEX_DATA_SearchKeyInfo
            Dim IntVal_CompeaRet() As CYRIBEX_COMPEA_RET_STYLE = Nothing
            Dim IntVal_CheckNo As Integer = 0 'GetWork
            ' Cleared before searching so a caller passing its result variable sees 0 on a miss
            ' instead of a stale number.
            IntRef_SearchKeyRecodeNo = 0
            ' Lets the single entry left when the bounds meet be probed once.
            Dim BlnVal_Check As Boolean = False

            ' Ends when the bounds cross, when the one remaining entry has been probed, when a
            ' read fails, or when a branch settles the candidate and exits.
            While LongVal_SearchRecodeStart <= LongVal_SearchRecodeEnd
                If LongVal_SearchRecodeStart = LongVal_SearchRecodeEnd Then
                    If BlnVal_Check = False Then
                        BlnVal_Check = True
                    Else
                        Exit While
                    End If
                End If

                ' Same rounding as in the caller: bounds 13 and 14 give 13.5, which rounds to 14,
                ' and 12 and 13 give 12.5, which rounds to 12.
                LongVal_SearchKeyRecodeNoWrk = (LongVal_SearchRecodeStart + LongVal_SearchRecodeEnd) / 2
                LongVal_RecodeNo = LongVal_SearchKeyRecodeNoWrk
                ' A failed read ends the search; no candidate exists yet at this point, so False
                ' is returned.
                If ReadSearchKeyTable(ClsVal_SearchArgument, LongVal_RecodeNo, ClsVal_SearchKeyTable, True) = False Then
                    Exit While
                End If

                SearchKeyCompeaStartKey(ClsVal_SearchKeyTable, ClsVal_SearchArgument, IntVal_GetStyle, IntVal_CompeaRet, -1)
                IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle, IntVal_CompeaRet)

                Select Case IntVal_CompeaRet(IntVal_CheckNo) '読込キー
                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT 'キー小
                        Select Case (IntVal_GetStyle(IntVal_CheckNo) And &HFFFF)
                            ' Equal or greater answers lie above, so the start bound moves up;
                            ' with bounds 12..13 the probe is 12 and the start becomes 13.
                            Case CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_GT, CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                If LongVal_SearchRecodeStart = LongVal_SearchKeyRecodeNoWrk Then 'レコード番号が最小の場合は、処理しない
                                    LongVal_SearchRecodeStart += 1 'キーは全てキー小であった場合は、最後のレコードへ
                                Else
                                    LongVal_SearchRecodeStart = LongVal_SearchKeyRecodeNoWrk 'キーは全てキー小であった場合は、対象キーへ
                                End If
                            ' Less-than answers lie at or after this entry, so it becomes the
                            ' candidate and the walk moves forward while entries stay below (or
                            ' equal, for GET_LT_EQUAL).
                            Case CYRIBEX_SEARCH_GET_STYLE.GET_LT, CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                LongRet_SearchKeyRecodeNo = LongVal_RecodeNo
                                For LongVal_SRKRecode = LongVal_RecodeNo + 1 To LongVal_SearchRecodeEnd
                                    If ReadSearchKeyTable(ClsVal_SearchArgument, LongVal_SRKRecode, ClsVal_SearchKeyTable, True) = False Then
                                        Exit For
                                    End If
                                    SearchKeyCompeaStartKey(ClsVal_SearchKeyTable, ClsVal_SearchArgument, IntVal_GetStyle, IntVal_CompeaRet, -1)
                                    IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle, IntVal_CompeaRet)
                                    Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                            LongRet_SearchKeyRecodeNo = LongVal_SRKRecode
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                            Select Case (IntVal_GetStyle(IntVal_CheckNo) And &HFFFF)
                                                Case CYRIBEX_SEARCH_GET_STYLE.GET_LT
                                                    Exit For
                                                Case CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                    LongRet_SearchKeyRecodeNo = LongVal_SRKRecode
                                            End Select
                                        Case Else
                                            Exit For
                                    End Select
                                Next
                                ' The forward walk settles the result, so bisection stops.
                                Exit While
                        End Select
                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL 'キー一致
                        Dim IntVal_GetStyleCheck As CYRIBEX_SEARCH_GET_STYLE = CType(IntVal_GetStyle(IntVal_CheckNo) And &HFFFF, CYRIBEX_SEARCH_GET_STYLE)
                        ' As in the caller, a GET_ALL_LARGE bit on the next style element turns
                        ' the equal case into GET_LT_EQUAL.
                        If IntVal_GetStyle.Length > IntVal_CheckNo + 1 AndAlso (IntVal_GetStyle(IntVal_CheckNo + 1) And CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE) <> 0 Then
                            IntVal_GetStyleCheck = CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                        End If
                        Select Case IntVal_GetStyleCheck
                            ' Walks back from the equal entry to the first of its run of equal
                            ' keys, not going below the start bound.
                            Case CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL '検索対象キーを見つける為、前レコードを検索
                                LongRet_SearchKeyRecodeNo = LongVal_RecodeNo
                                For LongVal_SRKRecode = LongVal_RecodeNo - 1 To LongVal_SearchRecodeStart Step -1
                                    If ReadSearchKeyTable(ClsVal_SearchArgument, LongVal_SRKRecode, ClsVal_SearchKeyTable, True) = False Then
                                        Exit For
                                    End If
                                    SearchKeyCompeaStartKey(ClsVal_SearchKeyTable, ClsVal_SearchArgument, IntVal_GetStyle, IntVal_CompeaRet, -1)
                                    IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle, IntVal_CompeaRet)
                                    Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                            LongRet_SearchKeyRecodeNo = LongVal_SRKRecode
                                        Case Else
                                            Exit For
                                    End Select
                                Next
                                Exit While
                            Case CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                'キー一致で検索結果一覧の後ろの方にあるレコードを取得
                                LongRet_SearchKeyRecodeNo = LongVal_RecodeNo
                                ' Walks forward to the last of the run of equal keys, not going
                                ' past the end bound.
                                For LongVal_SRKRecode = LongVal_RecodeNo + 1 To LongVal_SearchRecodeEnd
                                    If ReadSearchKeyTable(ClsVal_SearchArgument, LongVal_SRKRecode, ClsVal_SearchKeyTable, True) = False Then
                                        Exit For
                                    End If
                                    SearchKeyCompeaStartKey(ClsVal_SearchKeyTable, ClsVal_SearchArgument, IntVal_GetStyle, IntVal_CompeaRet, -1)
                                    IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle, IntVal_CompeaRet)
                                    Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                            LongRet_SearchKeyRecodeNo = LongVal_SRKRecode
                                        Case Else
                                            Exit For
                                    End Select
                                Next
                                Exit While
                            Case CYRIBEX_SEARCH_GET_STYLE.GET_LT
                                'キー一致で検索結果一覧の前の方にあるレコードを取得
                                LongVal_SearchRecodeEnd = LongVal_SearchRecodeEnd - 1
                            ' Strictly greater answers lie after the equal run, so the start bound
                            ' moves up as in the below-key case.
                            Case CYRIBEX_SEARCH_GET_STYLE.GET_GT
                                If LongVal_SearchRecodeStart = LongVal_SearchKeyRecodeNoWrk Then 'レコード番号が最小の場合は、処理しない
                                    LongVal_SearchRecodeStart += 1 'キーは全てキー小であった場合は、最後のレコードへ
                                Else
                                    LongVal_SearchRecodeStart = LongVal_SearchKeyRecodeNoWrk 'キーは全てキー小であった場合は、対象キーへ
                                End If
                        End Select
                    Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT 'キー大
                        Select Case (IntVal_GetStyle(IntVal_CheckNo) And &HFFFF)
                            ' The answer lies lower, so the end bound moves to the midpoint, or
                            ' one below it when already equal.
                            Case CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL, CYRIBEX_SEARCH_GET_STYLE.GET_LT, CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                If LongVal_SearchRecodeEnd = LongVal_SearchKeyRecodeNoWrk Then
                                    LongVal_SearchRecodeEnd -= 1
                                Else
                                    LongVal_SearchRecodeEnd = LongVal_SearchKeyRecodeNoWrk
                                End If
                            Case CYRIBEX_SEARCH_GET_STYLE.GET_GT, CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                '前キーを見る
                                LongRet_SearchKeyRecodeNo = LongVal_RecodeNo
                                ' Walks back while entries stay above the key (or equal, for
                                ' GET_GT_EQUAL): with B, C, D and GET_GT on B probed at D, the
                                ' walk takes C and stops at B, giving C.
                                For LongVal_SRKRecode = LongVal_RecodeNo - 1 To LongVal_SearchRecodeStart Step -1
                                    If ReadSearchKeyTable(ClsVal_SearchArgument, LongVal_SRKRecode, ClsVal_SearchKeyTable, True) = False Then
                                        Exit For
                                    End If
                                    SearchKeyCompeaStartKey(ClsVal_SearchKeyTable, ClsVal_SearchArgument, IntVal_GetStyle, IntVal_CompeaRet, -1)
                                    IntVal_CheckNo = GetStyleCheckNo(IntVal_GetStyle, IntVal_CompeaRet)
                                    Select Case IntVal_CompeaRet(IntVal_CheckNo)
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                            Exit For
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQUAL
                                            Select Case (IntVal_GetStyle(IntVal_CheckNo) And &HFFFF)
                                                Case CYRIBEX_SEARCH_GET_STYLE.GET_GT
                                                    Exit For
                                                Case CYRIBEX_SEARCH_GET_STYLE.GET_GT_EQUAL
                                                    LongRet_SearchKeyRecodeNo = LongVal_SRKRecode
                                            End Select
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_GT
                                            LongRet_SearchKeyRecodeNo = LongVal_SRKRecode '大なり・大なり一致の場合は検索範囲内のデータを対象にする
                                    End Select
                                Next
                                Exit While
                        End Select
                End Select
            End While
        Catch ex As Exception
            ' An exception keeps this code, but the Finally still reports any candidate found
            ' before it.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_INPUT_SEARCH_KEY_ONE_DATA2)
            Exit Try
        Finally
            ' Writing the ByRef result here makes every exit, including an exception, report a
            ' nonzero candidate the same way.
            If LongRet_SearchKeyRecodeNo <> 0 Then
                IntRef_SearchKeyRecodeNo = LongRet_SearchKeyRecodeNo
                BlnRetc = True
            End If
        End Try
        Return BlnRetc
    End Function
#End Region

End Class
