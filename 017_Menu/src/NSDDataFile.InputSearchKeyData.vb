' Searches a file-based key index for rows that match a start key, and optionally an end key,
' under either ordered (<, <=, =, >=, >) or special (prefix, sequence, bit) comparison styles, and
' appends the matches to the caller's array. GetInputSearchKeyData opens the management and search
' files unless the caller says they are already open. It then locates the starting key row with
' GetInputSearchKeyOneData and reads the management record to learn how many search records exist.
' Next it walks the search records and, inside each, the range of key-table rows that record
' covers. Two events let handlers stop the scan early and accept or reject each candidate.
' GetInputSearchKeyData_AddList_SearchKeyInfo appends accepted rows and reports when the scan
' should end, either through the shared stop flag or because the maximum count was reached, and
' the thread culture is held at invariant for the whole call.
Option Strict Off
Option Explicit On
Imports System.Threading
Imports System.IO
Imports System.Math

Partial Public Class NSDDataFile
    Implements IDisposable


    ''' <summary>
    ''' Raised once for each candidate row that meets the conditions. The handler decides through
    ''' Bln_OkSearchKey whether the row is kept.
    ''' </summary>
    ''' <summary>
    ''' Raised before each key-table row is read. Setting Bln_Stop ends the scan.
    ''' </summary>
    ''' <summary>
    ''' Read in AddList. It is reset only at the start of GetInputSearchKeyData.
    ''' </summary>


    Public Function GetInputSearchKeyData(ByVal ClsVal_SearchArgument As NSD_SEARCH_ARGUMENT_INFO, ByVal IntVal_GetStyle() As NSD_SEARCH_GET_STYLE, ByVal IntVal_GetEndStyle() As NSD_SEARCH_GET_STYLE, ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, ByVal IntVal_SearchInfoNo As Integer, ByRef ObjRef_SearchKeyInfo() As NSD_DATA_SearchKeyInfo, Optional ByVal IntVal_MaxCount As Integer = 0, Optional ByVal IntVal_GetStyleLargeSmall As NSD_SEARCH_GET_STYLE_LARGE_SAMLL = NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, Optional ByVal BlnVal_SkipOpen As Boolean = False) As Boolean
        ' Stays False unless a scan finishes without a file read failure; every error path leaves
        ' it False and records an error number through SetErrorNo instead.
        Dim BlnRet As Boolean = False


        ' Clears any error number left by an earlier call, so a caller checking it after a
        ' successful search does not see a stale failure.
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' Kept so the outer Finally can put the caller's culture back even when an exception
        ' escapes the search.
        Dim BeforeCultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Try

            ' String.StartsWith(String) compares with the current culture, so fixing the invariant
            ' culture keeps the end-key prefix checks and ToString conversions below independent
            ' of the user's locale.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            ' AddList checks this shared flag for each candidate, so clearing it here stops a stop
            ' request from an earlier search from ending this one at once.
            BlnPrv_SearchStop = False
            ' 範囲(GET_GT_EQUAL_LE_EQUAL)は開始キー以上(>=)、終了キー以下(<=)で検索する(終了キーが無い時は開始キーの値以下)
            If Array.IndexOf(IntVal_GetStyle, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL_LE_EQUAL) >= 0 Then
                IntVal_GetEndStyle = Array.ConvertAll(IntVal_GetStyle, Function(S) If(S = NSD_SEARCH_GET_STYLE.GET_GT_EQUAL_LE_EQUAL, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, S))
                ' Splits the range style into two ordinary styles. For example
                ' {GET_GT_EQUAL_LE_EQUAL, GET_EQUAL} with an end key gives start styles
                ' {GET_GT_EQUAL, GET_EQUAL} and end styles {GET_LT_EQUAL, GET_EQUAL}. Without an
                ' end key the start styles become {GET_LT_EQUAL, GET_EQUAL}. The parameters are
                ' ByVal, so only the local array references change.
                IntVal_GetStyle = Array.ConvertAll(IntVal_GetStyle, Function(S) If(S = NSD_SEARCH_GET_STYLE.GET_GT_EQUAL_LE_EQUAL, If(ClsVal_SearchArgument.SearchEndKey Is Nothing, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL), S))
            End If

            ' With BlnVal_SkipOpen the caller has the files open already and OpenFile_Management
            ' is not called. Otherwise the management file must open, or nothing is searched and
            ' False is returned.
            If BlnVal_SkipOpen OrElse OpenFile_Management() Then

                Dim ClsL_SearchArgumentData As NSD_SEARCH_ARGUMENT_INFO = ClsVal_SearchArgument
                If BlnVal_SkipOpen = False Then
                    ' Opened only when this call owns the files; the inner Finally closes them
                    ' under the same condition.
                    OpenSearchFileAll(ClsL_SearchArgumentData.FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo)
                End If
                Try

                    Dim ClsL_SearchKeyInfo As New NSD_DATA_SearchKeyInfo
                    ' Finds the starting key-table row. Its Int64_SSearchRecodeNo (search record)
                    ' and Int64_SearchKeyRecodeNo (key row) seed the scan below, and if it fails
                    ' nothing is searched and the result stays False.
                    If GetInputSearchKeyOneData(ClsVal_SearchArgument, IntVal_GetStyle, ClsVal_SearchInfo, IntVal_SearchInfoNo, ClsL_SearchKeyInfo, IntVal_GetStyleLargeSmall, BlnVal_SkipOpen = False) Then
                        If ClsL_SearchKeyInfo IsNot Nothing Then

                            Dim ClsL_SearchManagementInfo As New NSD_DATA_SearchManagementInfo

                            ' The management record is addressed at IntVal_SearchInfoNo + 1. Its
                            ' Int64_SearchManagementRecodeCount is the upper bound of the
                            ' ascending walk over search records.
                            ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_READ, ClsL_SearchArgumentData.FileInfo.SearchManagementFileNo,
                                                       IntVal_SearchInfoNo + 1, ClsL_SearchManagementInfo)


                            ' Current search record number; the outer loops move it by one record
                            ' per pass.
                            Dim Int64_SearchStartRecodeNo As Long = 0
                            Dim ClsL_SearchRecodeInfo As New NSD_DATA_SearchRecodeInfo

                            Dim BlnL_SearchRecodeOk As Boolean = False
                            Dim BlnL_SearchEndOk As Boolean = False
                            Dim BlnL_SameOk As Boolean = False
                            Dim Int64L_Memory As Long = 0
                            Int64_SearchStartRecodeNo = ClsL_SearchKeyInfo.Int64_SSearchRecodeNo
                            ' Filled by the comparison routines with one result per key item;
                            ' GetStyleCheckNo chooses which entry decides the row.
                            Dim Bytes_CompeaRetStyleStartKey() As NSD_COMPEA_RET_STYLE = Nothing
                            Dim IntL_KeyItemPoint As Integer = 0

                            Dim IntL_GetStyleSmallLarge() As NSD_SEARCH_GET_STYLE
                            ' A separate array object holding the same styles, used to choose the
                            ' direction and for the per-row comparisons.
                            IntL_GetStyleSmallLarge = DirectCast(IntVal_GetStyle.Clone, NSD_SEARCH_GET_STYLE())
                            ' 状況チェック
                            IntL_KeyItemPoint = 0
                            ' Only the low 16 bits of the style choose the case. Ordered styles
                            ' take the positioned scan, special styles take the linear scan, and
                            ' any other style searches nothing and returns False.
                            Select Case IntL_GetStyleSmallLarge(IntL_KeyItemPoint) And &HFFFF
                                Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT
                                    Dim IntL_RLoop As Integer = 1

                                    Dim SearchStyle1 As NSD_SEARCH_GET_STYLE = IntL_GetStyleSmallLarge(IntL_KeyItemPoint) And &HFFFF
                                    ' A GET_ALL_LARGE bit on the next key item makes the scan run
                                    ' as if the first style were <=, which means descending.
                                    If IntL_GetStyleSmallLarge.Length > IntL_KeyItemPoint + 1 AndAlso (IntL_GetStyleSmallLarge(IntL_KeyItemPoint + 1) And NSD_SEARCH_GET_STYLE.GET_ALL_LARGE) Then
                                        SearchStyle1 = NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                    End If
                                    If SearchStyle1 = NSD_SEARCH_GET_STYLE.GET_LT OrElse SearchStyle1 = NSD_SEARCH_GET_STYLE.GET_LT_EQUAL Then
                                        ' A step of -1 makes the row loop run backwards, and the
                                        ' record number decreases between passes further down.
                                        IntL_RLoop = -1
                                    End If


                                    ' 検索レコードリードループ★

                                    Dim BlnL_ReadSearchRecodeEnd As Boolean = False
                                    ' Each pass reads one search record, which gives the start and
                                    ' end key-table rows it covers.
                                    Do
                                        ' A Bln_Stop set by an event handler in the previous pass
                                        ' takes effect here, after the Select at the end of the
                                        ' pass has already moved the record number.
                                        If BlnL_ReadSearchRecodeEnd Then
                                            Exit Do
                                        ElseIf Not ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_READ, ClsVal_SearchArgument.FileInfo.SearchFileNoS, Int64_SearchStartRecodeNo, ClsL_SearchRecodeInfo, True) Then
                                            BlnL_SearchEndOk = True
                                            Exit Do
                                        End If

                                        ' 検索スタート位置設定
                                        If BlnL_SearchRecodeOk = False Then
                                            ' On the first pass only, the row range is adjusted so
                                            ' that a descending scan begins exactly at the row the
                                            ' start key was found on.
                                            Select Case SearchStyle1
                                                Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                    ' Example: the key was found at row 57 of a record
                                                    ' covering rows 50 to 60. The range becomes 57 down
                                                    ' to 50, so rows after the key are never visited.
                                                    ClsL_SearchRecodeInfo.Int64_EndRecodeNo = ClsL_SearchRecodeInfo.Int64_StartRecodeNo
                                                    ClsL_SearchRecodeInfo.Int64_StartRecodeNo = ClsL_SearchKeyInfo.Int64_SearchKeyRecodeNo

                                                ' For = and >= the first record is scanned from its
                                                ' first row. Rows below the start key are compared
                                                ' and then passed over by Continue For in the checks
                                                ' below.
                                                Case NSD_SEARCH_GET_STYLE.GET_EQUAL

                                                Case NSD_SEARCH_GET_STYLE.GET_GT_EQUAL


                                            End Select
                                            BlnL_SearchRecodeOk = True
                                        Else
                                            ' Later records are read with start lower than end.
                                            ' Swapping makes the step -1 loop run, for example, 49
                                            ' down to 40 for a record covering rows 40 to 49.
                                            If SearchStyle1 = NSD_SEARCH_GET_STYLE.GET_LT OrElse SearchStyle1 = NSD_SEARCH_GET_STYLE.GET_LT_EQUAL Then
                                                Int64L_Memory = ClsL_SearchRecodeInfo.Int64_EndRecodeNo
                                                ClsL_SearchRecodeInfo.Int64_EndRecodeNo = ClsL_SearchRecodeInfo.Int64_StartRecodeNo
                                                ClsL_SearchRecodeInfo.Int64_StartRecodeNo = Int64L_Memory
                                            End If

                                        End If

                                        ' レコードループ★
                                        For IntL_Loop As Long = ClsL_SearchRecodeInfo.Int64_StartRecodeNo To ClsL_SearchRecodeInfo.Int64_EndRecodeNo Step IntL_RLoop
                                            ' Progress details for the handler: the row range of
                                            ' the current record and the row about to be read.
                                            Dim SeaOneData As New NSD_SEARCH_ONE_DATA_CHECK_INFO
                                            With SeaOneData
                                                .Int64_StartNo1 = ClsL_SearchRecodeInfo.Int64_StartRecodeNo
                                                .Int64_EndNo1 = ClsL_SearchRecodeInfo.Int64_EndRecodeNo
                                                .Int64_Value1 = IntL_Loop
                                            End With
                                            RaiseEvent Event_SearchOneDataCheck(Me, SeaOneData)
                                            ' A handler that sets Bln_Stop ends the row loop; the
                                            ' outer loop then exits at its next check.
                                            BlnL_ReadSearchRecodeEnd = SeaOneData.Bln_Stop
                                            If BlnL_ReadSearchRecodeEnd Then
                                                Exit For
                                            End If
                                            ' キー間隔ファイルリード★

                                            Dim ClsL_SearchKeyOneData As New NSD_DATA_SearchKeyInfo
                                            ' A failed key-table read ends the whole scan as a
                                            ' read failure, so the result is False.
                                            If Not ReadSearchKeyTable(ClsVal_SearchArgument, IntL_Loop, ClsL_SearchKeyOneData, True) Then
                                                BlnL_SearchEndOk = True
                                                Exit Do
                                            End If

                                            ' キー比較チェック
                                            BlnL_SameOk = False
                                            ' Passing -1 compares every key item of the row
                                            ' against the start key.
                                            SearchKeyCompeaStartKey(ClsL_SearchKeyOneData, ClsVal_SearchArgument, IntL_GetStyleSmallLarge, Bytes_CompeaRetStyleStartKey, -1)
                                            ' キー比較終了チェック
                                            IntL_KeyItemPoint = GetStyleCheckNo(IntL_GetStyleSmallLarge, Bytes_CompeaRetStyleStartKey)
                                            ' In the checks below, Continue For skips the row and
                                            ' keeps scanning. BlnL_SameOk ends the whole search as
                                            ' a normal finish. Falling through sends the row on to
                                            ' be added.
                                            Select Case Bytes_CompeaRetStyleStartKey(IntL_KeyItemPoint)
                                                Case NSD_COMPEA_RET_STYLE.STYLE_LT
                                                    Select Case IntL_GetStyleSmallLarge(IntL_KeyItemPoint) And &HFFFF
                                                        ' A row below the start key under < or <= is a
                                                        ' candidate. When an end key and end styles exist,
                                                        ' the row must also compare LT or EQUAL against the
                                                        ' end key, or the search ends.
                                                        Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL ' <,<=
                                                            If ClsVal_SearchArgument.SearchEndKey IsNot Nothing AndAlso IntVal_GetEndStyle IsNot Nothing Then
                                                                SearchKeyCompeaEndKey(ClsL_SearchKeyOneData, ClsVal_SearchArgument, IntVal_GetEndStyle, Bytes_CompeaRetStyleStartKey, -1)
                                                                IntL_KeyItemPoint = GetStyleCheckNo(IntVal_GetEndStyle, Bytes_CompeaRetStyleStartKey)
                                                                Select Case Bytes_CompeaRetStyleStartKey(IntL_KeyItemPoint)
                                                                    Case NSD_COMPEA_RET_STYLE.STYLE_LT, NSD_COMPEA_RET_STYLE.STYLE_EQUAL

                                                                    Case Else
                                                                        BlnL_SameOk = True
                                                                End Select
                                                            End If
                                                        ' Under =, > or >=, a row below the start key lies
                                                        ' before the wanted range, so it is skipped and the
                                                        ' scan continues.
                                                        Case NSD_SEARCH_GET_STYLE.GET_EQUAL
                                                            Continue For
                                                        Case NSD_SEARCH_GET_STYLE.GET_GT
                                                            Continue For
                                                        Case NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                                                            Continue For
                                                        ' Any other style on a row below the start key ends
                                                        ' the search.
                                                        Case Else
                                                            BlnL_SameOk = True
                                                    End Select
                                                Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                                                    ' 位置合わせ
                                                    Dim SearchStyle2 As NSD_SEARCH_GET_STYLE = IntL_GetStyleSmallLarge(IntL_KeyItemPoint) And &HFFFF
                                                    ' The same GET_ALL_LARGE override as the direction
                                                    ' check above: an equal row is then judged as if the
                                                    ' style were <=.
                                                    If IntL_GetStyleSmallLarge.Length > IntL_KeyItemPoint + 1 AndAlso (IntL_GetStyleSmallLarge(IntL_KeyItemPoint + 1) And NSD_SEARCH_GET_STYLE.GET_ALL_LARGE) Then
                                                        SearchStyle2 = NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                    End If
                                                    Select Case SearchStyle2
                                                        ' Inclusive styles accept a row equal to the start
                                                        ' key.
                                                        Case NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL

                                                        ' Strict styles skip rows equal to the start key and
                                                        ' keep scanning toward rows that differ from it.
                                                        Case NSD_SEARCH_GET_STYLE.GET_LT
                                                            ' 比較キーが見つかった場合、スタート位置まで移動→レコードループ★
                                                            Continue For
                                                        Case NSD_SEARCH_GET_STYLE.GET_GT
                                                            ' 比較キーが見つかった場合、スタート位置まで移動→レコードループ★
                                                            Continue For
                                                        ' Any other style on an equal row ends the search.
                                                        Case Else
                                                            BlnL_SameOk = True
                                                    End Select
                                                ' A row above the start key under > or >= goes
                                                ' through the same end-key check as the < case. Any
                                                ' other style ends the search here.
                                                Case Else
                                                    ' 位置合わせ
                                                    Select Case IntL_GetStyleSmallLarge(IntL_KeyItemPoint) And &HFFFF
                                                        Case NSD_SEARCH_GET_STYLE.GET_GT, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL ' >,>=
                                                            If ClsVal_SearchArgument.SearchEndKey IsNot Nothing AndAlso IntVal_GetEndStyle IsNot Nothing Then
                                                                SearchKeyCompeaEndKey(ClsL_SearchKeyOneData, ClsVal_SearchArgument, IntVal_GetEndStyle, Bytes_CompeaRetStyleStartKey, -1)
                                                                IntL_KeyItemPoint = GetStyleCheckNo(IntVal_GetEndStyle, Bytes_CompeaRetStyleStartKey)
                                                                Select Case Bytes_CompeaRetStyleStartKey(IntL_KeyItemPoint)
                                                                    Case NSD_COMPEA_RET_STYLE.STYLE_LT, NSD_COMPEA_RET_STYLE.STYLE_EQUAL

                                                                    Case Else
                                                                        BlnL_SameOk = True
                                                                End Select
                                                            End If
                                                        Case Else
                                                            BlnL_SameOk = True
                                                    End Select
                                            End Select
                                            ' The GoTo leaves both the row loop and the record
                                            ' loop; because BlnL_SearchEndOk is still False, the
                                            ' result becomes True.
                                            If BlnL_SameOk Then
                                                GoTo Search_END
                                            End If

                                            ' ------------------------------------------------------------------------------
                                            ' 複数キー検索
                                            ClsL_SearchKeyOneData.Int64_SearchKeyRecodeNo = IntL_Loop
                                            ClsL_SearchKeyOneData.Int64_SSearchRecodeNo = Int64_SearchStartRecodeNo

                                            Dim BlnL_CompeaEndItemOk As Boolean = True
                                            If IntL_GetStyleSmallLarge.Length <> IntVal_GetStyle.Length Then
                                                For IntL_GetStyleLoop As Integer = 1 To IntVal_GetStyle.Length - 1

                                                    Select Case IntVal_GetStyle(IntL_GetStyleLoop) And &HFFFF
                                                        Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT
                                                            ' 通常キー検査
                                                            SearchKeyCompeaStartKey(ClsL_SearchKeyOneData, ClsVal_SearchArgument, IntVal_GetStyle, Bytes_CompeaRetStyleStartKey, IntL_GetStyleLoop)
                                                            IntL_KeyItemPoint = GetStyleCheckNo(IntVal_GetStyle, Bytes_CompeaRetStyleStartKey)
                                                            Select Case Bytes_CompeaRetStyleStartKey(IntL_KeyItemPoint)
                                                                Case NSD_COMPEA_RET_STYLE.STYLE_LT
                                                                    Select Case IntVal_GetStyle(IntL_GetStyleLoop) And &HFFFF
                                                                        Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL ' <,<=
                                                                        Case Else
                                                                            BlnL_CompeaEndItemOk = False
                                                                            Exit For
                                                                    End Select

                                                                Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                                                                    Select Case IntVal_GetStyle(IntL_GetStyleLoop) And &HFFFF
                                                                        Case NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL

                                                                        Case Else
                                                                            BlnL_CompeaEndItemOk = False
                                                                            Exit For
                                                                    End Select

                                                                Case NSD_COMPEA_RET_STYLE.STYLE_GT
                                                                    Select Case IntVal_GetStyle(IntL_GetStyleLoop) And &HFFFF
                                                                        Case NSD_SEARCH_GET_STYLE.GET_GT, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL ' >,>=
                                                                        Case Else
                                                                            BlnL_CompeaEndItemOk = False
                                                                            Exit For
                                                                    End Select
                                                            End Select
                                                        Case NSD_SEARCH_GET_STYLE.GET_PREFIX, NSD_SEARCH_GET_STYLE.GET_SEQUENCE, NSD_SEARCH_GET_STYLE.GET_NOT_SEQUENCE, NSD_SEARCH_GET_STYLE.GET_INSERT_SEQUENCE, NSD_SEARCH_GET_STYLE.GET_BITBYTE_ON
                                                            Dim BlnL_CompeaEndItemOk1 As Boolean
                                                            BlnL_CompeaEndItemOk1 = SearchKeySpecialCompea(ClsL_SearchKeyOneData, ClsVal_SearchArgument.SearchStartKey, ClsVal_SearchArgument.SearchInfo, IntVal_GetStyle, Bytes_CompeaRetStyleStartKey, IntL_GetStyleLoop)
                                                            If BlnL_CompeaEndItemOk1 AndAlso ClsVal_SearchArgument.SearchEndKey IsNot Nothing Then
                                                                BlnL_CompeaEndItemOk1 = ClsL_SearchKeyOneData.Obj_Data(0).ToString().StartsWith(ClsVal_SearchArgument.SearchEndKey.Obj_Data(IntL_GetStyleLoop).ToString())
                                                            End If
                                                            If Not BlnL_CompeaEndItemOk1 Then
                                                                BlnL_CompeaEndItemOk = False
                                                                Exit For
                                                            End If

                                                    End Select
                                                Next
                                            End If
                                            ' リストに追加
                                            If BlnL_CompeaEndItemOk AndAlso GetInputSearchKeyData_AddList_SearchKeyInfo(ObjRef_SearchKeyInfo, ClsL_SearchKeyOneData, IntVal_MaxCount) Then
                                                GoTo Search_END
                                            End If
                                        Next

                                        ' Once a record's rows are used up, the style of the item
                                        ' last chosen by GetStyleCheckNo (item 0 if no row was
                                        ' compared) decides which way the next record lies.
                                        Select Case IntL_GetStyleSmallLarge(IntL_KeyItemPoint) And &HFFFF
                                            Case NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                                                ' Records run from 1 to the management count. With a
                                                ' count of 5, being on record 4 moves to 5, and
                                                ' being on record 5 ends the loop.
                                                If ClsL_SearchManagementInfo.Int64_SearchManagementRecodeCount <= Int64_SearchStartRecodeNo Then
                                                    Exit Do
                                                End If
                                                Int64_SearchStartRecodeNo += 1
                                                Continue Do
                                            Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                                ' Descending stops after record 1, so record 0 is
                                                ' never read on this path.
                                                Int64_SearchStartRecodeNo -= 1
                                                If Int64_SearchStartRecodeNo <= 0 Then
                                                    Exit Do
                                                End If

                                        End Select

                                    Loop
' Reached by the loop ending normally or by a GoTo from a finished search.
Search_END:


                                    ' Only a read failure leaves the result False here.
                                    If BlnL_SearchEndOk Then
                                        ' ファイルからの読み終わり★

                                    Else
                                        BlnRet = True
                                    End If

                                ' Special styles cannot be positioned by key order. Every row from
                                ' the starting record onward is tested one after another.
                                Case NSD_SEARCH_GET_STYLE.GET_PREFIX, NSD_SEARCH_GET_STYLE.GET_SEQUENCE, NSD_SEARCH_GET_STYLE.GET_NOT_SEQUENCE, NSD_SEARCH_GET_STYLE.GET_INSERT_SEQUENCE, NSD_SEARCH_GET_STYLE.GET_BITBYTE_ON

                                    Dim IntL_RLoop As Integer = 1
                                    Dim Int64_Loop As Long = 0
                                    Dim Int64_StartLoop As Long = 0
                                    Dim Int64_EndLoop As Long = 0
                                    Dim BlnL_SearchStartOk As Boolean = False
                                    ' With STYLE_SMALL the scan runs from the starting record up
                                    ' to the management count. With STYLE_LARGE it runs down to
                                    ' record 0. Rows inside each record are always read in
                                    ' ascending order.
                                    Select Case IntVal_GetStyleLargeSmall
                                        Case NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL
                                            Int64_StartLoop = Int64_SearchStartRecodeNo
                                            Int64_EndLoop = ClsL_SearchManagementInfo.Int64_SearchManagementRecodeCount
                                        Case NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_LARGE
                                            Int64_StartLoop = Int64_SearchStartRecodeNo
                                            Int64_EndLoop = 0
                                            IntL_RLoop = -1
                                    End Select
                                    ' Assigning Nothing to a Boolean gives False.
                                    BlnL_SearchStartOk = Nothing

                                    Dim BlnL_SearchFileOneOk As Boolean = False
                                    For Int64_Loop = Int64_StartLoop To Int64_EndLoop Step IntL_RLoop
                                        ' A Bln_Stop set while scanning the previous record's rows
                                        ' ends the record loop here.
                                        If BlnL_SearchStartOk Then
                                            Exit For
                                        End If
                                        ' Under Option Strict Off a False result equals 0. The
                                        ' jump to search_close_END leaves the Try, but its Finally
                                        ' still closes the search files, and the result stays
                                        ' False.
                                        If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_READ, ClsVal_SearchArgument.FileInfo.SearchFileNoS, Int64_Loop, ClsL_SearchRecodeInfo, True) = 0 Then
                                            BlnL_SearchEndOk = True
                                            GoTo search_close_END
                                        End If
                                        ' Progress details for the handler, at two levels: the
                                        ' record range and current record, then the row range and
                                        ' current row within it.
                                        For IntL_StartLoop As Long = ClsL_SearchRecodeInfo.Int64_StartRecodeNo To ClsL_SearchRecodeInfo.Int64_EndRecodeNo

                                            Dim SeaOneData As New NSD_SEARCH_ONE_DATA_CHECK_INFO
                                            With SeaOneData
                                                .Int64_StartNo1 = Int64_StartLoop
                                                .Int64_EndNo1 = Int64_EndLoop
                                                .Int64_Value1 = Int64_Loop
                                                .Int64_StartNo2 = ClsL_SearchRecodeInfo.Int64_StartRecodeNo
                                                .Int64_EndNo2 = ClsL_SearchRecodeInfo.Int64_EndRecodeNo
                                                .Int64_Value2 = IntL_StartLoop
                                            End With
                                            RaiseEvent Event_SearchOneDataCheck(Me, SeaOneData)
                                            BlnL_SearchStartOk = SeaOneData.Bln_Stop
                                            If BlnL_SearchStartOk Then
                                                Exit For
                                            End If
                                            ' キー間隔ファイルリード★
                                            Dim ClsL_SearchKeyOneData As New NSD_DATA_SearchKeyInfo
                                            ' A failed key-table read takes the same exit as a
                                            ' failed record read, so the result is False.
                                            If ReadSearchKeyTable(ClsVal_SearchArgument, IntL_StartLoop, ClsL_SearchKeyOneData, True) = 0 Then
                                                BlnL_SearchEndOk = True
                                                GoTo search_close_END
                                            End If
                                            Dim BlnL_CompeaOK As Boolean
                                            ' Passing -1 tests every key item of the row against
                                            ' the start key using the special styles.
                                            BlnL_CompeaOK = SearchKeySpecialCompea(ClsL_SearchKeyOneData, ClsVal_SearchArgument.SearchStartKey, ClsVal_SearchArgument.SearchInfo, IntVal_GetStyle, Bytes_CompeaRetStyleStartKey, -1)
                                            ' With an end key, the row's first item text must also
                                            ' begin with the end key's first item text. For
                                            ' example, row "ABC123" with end key "ABC" passes, and
                                            ' "ABD1" does not.
                                            If BlnL_CompeaOK AndAlso ClsVal_SearchArgument.SearchEndKey IsNot Nothing Then
                                                BlnL_CompeaOK = ClsL_SearchKeyOneData.Obj_Data(0).ToString().StartsWith(ClsVal_SearchArgument.SearchEndKey.Obj_Data(0).ToString())
                                            End If
                                            If BlnL_CompeaOK Then

                                                ' Stores where the match was found, as the
                                                ' positioned scan does.
                                                ClsL_SearchKeyOneData.Int64_SearchKeyRecodeNo = IntL_StartLoop
                                                ClsL_SearchKeyOneData.Int64_SSearchRecodeNo = Int64_Loop


                                                Dim BlnL_CompeaEndItemOk As Boolean = True
                                                If IntL_GetStyleSmallLarge.Length <> IntVal_GetStyle.Length Then
                                                    For IntL_GetStyleLoop As Integer = 1 To IntVal_GetStyle.Length - 1

                                                        Select Case IntVal_GetStyle(IntL_GetStyleLoop) And &HFFFF
                                                            Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT
                                                                ' 通常キー検査
                                                                SearchKeyCompeaStartKey(ClsL_SearchKeyOneData, ClsVal_SearchArgument, IntVal_GetStyle, Bytes_CompeaRetStyleStartKey, IntL_GetStyleLoop)
                                                                IntL_KeyItemPoint = GetStyleCheckNo(IntVal_GetStyle, Bytes_CompeaRetStyleStartKey)
                                                                Select Case Bytes_CompeaRetStyleStartKey(IntL_KeyItemPoint)
                                                                    Case NSD_COMPEA_RET_STYLE.STYLE_LT
                                                                        Select Case IntVal_GetStyle(IntL_GetStyleLoop) And &HFFFF
                                                                            Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL ' <,<=
                                                                            Case Else
                                                                                BlnL_CompeaEndItemOk = False
                                                                                Exit For
                                                                        End Select

                                                                    Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                                                                        Select Case IntVal_GetStyle(IntL_GetStyleLoop) And &HFFFF
                                                                            Case NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL

                                                                            Case Else
                                                                                BlnL_CompeaEndItemOk = False
                                                                                Exit For
                                                                        End Select

                                                                    Case NSD_COMPEA_RET_STYLE.STYLE_GT
                                                                        Select Case IntVal_GetStyle(IntL_GetStyleLoop) And &HFFFF
                                                                            Case NSD_SEARCH_GET_STYLE.GET_GT, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL ' >,>=
                                                                            Case Else
                                                                                BlnL_CompeaEndItemOk = False
                                                                                Exit For
                                                                        End Select
                                                                End Select
                                                            Case NSD_SEARCH_GET_STYLE.GET_PREFIX, NSD_SEARCH_GET_STYLE.GET_SEQUENCE, NSD_SEARCH_GET_STYLE.GET_NOT_SEQUENCE, NSD_SEARCH_GET_STYLE.GET_INSERT_SEQUENCE, NSD_SEARCH_GET_STYLE.GET_BITBYTE_ON
                                                                Dim BlnL_CompeaEndItemOk1 As Boolean
                                                                BlnL_CompeaEndItemOk1 = SearchKeySpecialCompea(ClsL_SearchKeyOneData, ClsVal_SearchArgument.SearchStartKey, ClsVal_SearchArgument.SearchInfo, IntVal_GetStyle, Bytes_CompeaRetStyleStartKey, IntL_GetStyleLoop)
                                                                If BlnL_CompeaEndItemOk1 AndAlso ClsVal_SearchArgument.SearchEndKey IsNot Nothing Then
                                                                    BlnL_CompeaEndItemOk1 = ClsL_SearchKeyOneData.Obj_Data(0).ToString.StartsWith(ClsVal_SearchArgument.SearchEndKey.Obj_Data(0).ToString)
                                                                End If
                                                                If Not BlnL_CompeaEndItemOk1 Then
                                                                    BlnL_CompeaEndItemOk = False
                                                                    Exit For
                                                                End If

                                                        End Select

                                                    Next
                                                End If
                                                ' リストに追加
                                                If BlnL_CompeaEndItemOk AndAlso GetInputSearchKeyData_AddList_SearchKeyInfo(ObjRef_SearchKeyInfo, ClsL_SearchKeyOneData, IntVal_MaxCount) Then
                                                    BlnL_SearchFileOneOk = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                        If BlnL_SearchFileOneOk Then
                                            Exit For
                                        End If

                                    Next

                                    ' ファイルからの読み込み終わり★
                                    If BlnL_SearchEndOk = False Then
                                        ' Read failures jump past this point, so reaching it means
                                        ' the linear scan ended normally.
                                        BlnRet = True
                                    End If

                                ' A first style outside both groups searches nothing and returns
                                ' False.
                                Case Else
                                    ' ★★　条件がなし

                            End Select

                        Else
                            ' 指定キーデータなし

                        End If
                    End If
                Catch ex As Exception
                    ' Any exception during the scan is recorded under its own error number. BlnRet
                    ' is only set once a scan completes, so the result stays False.
                    SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_INPUT_SEARCH_KEY_DATA1)
                Finally
                    ' Search files are closed only when this call opened them, including after the
                    ' read-failure jumps to search_close_END.
                    If BlnVal_SkipOpen = False Then
                        CloseSearchFileAll(ClsL_SearchArgumentData.FileInfo, IntVal_SearchInfoNo)
                    End If
                End Try
' Target of the read-failure jumps; the result at this point is still False.
search_close_END:
                ' ファイルＣｌｏｓｅ

            End If

        Catch ex As Exception
            ' Exceptions from opening or reading the management record end up here with a separate
            ' error number.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_INPUT_SEARCH_KEY_DATA)
        Finally
            ' Runs whenever this call was responsible for opening, including when
            ' OpenFile_Management failed.
            If BlnVal_SkipOpen = False Then
                CloseFile_Management()
            End If
            ' カルチャを確実に元に戻す
            System.Threading.Thread.CurrentThread.CurrentCulture = BeforeCultureInfo
        End Try

        Return BlnRet
    End Function

    ''' <summary>
    ''' Offers one matching row to the Event_SearchGetOneData handler and appends it if accepted.
    ''' Returns True when the caller should stop scanning, either because the stop flag is set or
    ''' because the list has reached IntVal_MaxCount.
    ''' </summary>
    Private Function GetInputSearchKeyData_AddList_SearchKeyInfo(ByRef ObjRef_SearchKeyInfo() As NSD_DATA_SearchKeyInfo, ByVal ObjVal_SearchKey As NSD_DATA_SearchKeyInfo, ByVal IntVal_MaxCount As Integer) As Boolean

        Dim BlnRet As Boolean = False
        ' Resets the error number for each candidate offered.
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' Once the shared stop flag is set, no further rows are offered to the handler or
            ' added, and True tells the scan to finish.
            If BlnPrv_SearchStop Then
                BlnRet = True
            Else
                RaiseEvent Event_SearchGetOneData(Me, ObjVal_SearchKey)

                ' Only rows the handler left marked as accepted are added; rejected rows leave the
                ' array unchanged and scanning goes on.
                If ObjVal_SearchKey.Bln_OkSearchKey Then

                    Dim IntL_Max As Integer = 0
                    If ObjRef_SearchKeyInfo IsNot Nothing Then
                        IntL_Max = ObjRef_SearchKeyInfo.Length
                    End If
                    ' Grows the array by exactly one slot; a Nothing array becomes a one-item
                    ' array.
                    ReDim Preserve ObjRef_SearchKeyInfo(IntL_Max)
                    ObjRef_SearchKeyInfo(IntL_Max) = ObjVal_SearchKey

                    ' A maximum of 0 means no limit. Example: with IntVal_MaxCount = 3 and two
                    ' items already present, the third append makes the length 3, 3 <= 3 is true,
                    ' and the scan stops.
                    If IntVal_MaxCount <> 0 AndAlso IntVal_MaxCount <= ObjRef_SearchKeyInfo.Length Then
                        BlnRet = True
                    End If

                End If
            End If

        Catch ex As Exception

        End Try

        ' An exception inside the handler or the append is swallowed. The return value is whatever
        ' BlnRet held at that moment, normally False, so the scan continues.
        Return BlnRet
    End Function

End Class
