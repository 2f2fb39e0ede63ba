' Collects search keys that lie after or before a reference key, and finds the single key directly
' before or after one. It does this by walking numbered search records, each of which names a
' start and an end number in a key table. Every public function resets the error number to success
' and opens the search files for one search-info slot. It then reads that slot's management record
' at slot number plus one to learn how many search records exist, and closes the search files in a
' Finally block. GetInputSearchKeyNextData also opens and closes the management file around its
' work; the before and after lookups open only the search files. Each result carries two
' positions, the search record number and the key number in the key table, and the before and
' after lookups take these back as their input.
Option Strict Off
Option Explicit On

Partial Public Class NSDDataFile
    Implements IDisposable

    ''' <summary>
    ''' Fills ObjRef_SearchKeyInfo with keys found by scanning from the reference key
    ''' ObjVal_StdSearchKeyInfo. The first entry of IntVal_GetStyle chooses the scan: a stepwise
    ''' scan stops at the first key that fails the style test, while a range scan skips keys that do
    ''' not match. The function returns True when the scan ends without a read failure, including
    ''' when the style fits neither group and nothing is scanned. A failed record or key read
    ''' returns False, and an exception also records an error number. Adding stops as soon as
    ''' GetInputSearchKeyData_AddList_SearchKeyInfo reports True; IntVal_MaxCount is passed through
    ''' to it unchanged.
    ''' </summary>
    Public Function GetInputSearchKeyNextData( _
            ByVal ClsVal_SearchArgument As CYRIBEX_SEARCH_ARGUMENT_INFO, _
            ByVal IntVal_GetStyle() As CYRIBEX_SEARCH_GET_STYLE, _
            ByVal ClsVal_SearchInfo As CYRIBEX_SEARCH_DATA_NAME_INFO, _
            ByVal IntVal_SearchInfoNo As Integer, _
            ByVal ObjVal_StdSearchKeyInfo As CYRIBEX_DATA_SearchKeyInfo, _
            ByRef ObjRef_SearchKeyInfo() As CYRIBEX_DATA_SearchKeyInfo, _
            Optional ByVal IntVal_MaxCount As Integer = 0, _
            Optional ByVal IntVal_GetBeforeAfterStyle As CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE = CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES, _
            Optional ByVal IntVal_GetStyleLargeSmall As CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL = CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL) As Boolean


        '------------------------------------------------------------------------------------------
        '@ Ví—l–¼ FUNCTION GetInputSearchKeyNextData
        '@ Šª—¯ DATA‚Ì‘ÎÛ‚ÌŒŸõŒ³‚Æ‚È‚é(Œ»İ‚Ì)—v‘f‚Æ‚È‚éDATA‚Ì“ü—Í‚³‚ê‚½Œ¸Œë(ˆø”)‚ğŒƒAˆø”‚Í‹@(1)‚ğŠî‚ÉŒŸõ‚µ
        '@      ‚Ü‚·.
        '@ ˆø”   FileInfo            : DATA“Ç‚İæ‚èŒ³ƒtƒ@ƒCƒ‹î•ñ
        '@      : ClsVal_SearchInfo : ŒŸõ‚·‚éŒ³î•ñ‚ğİ’è(SEARCH_DataInfo)
        '@      : ClsStd_GetInput   : “ü—Í‚³‚ê‚½Œ¸Œë
        '@      : ByRef ArrStd_SearchKeyInfo () : •Ô‚·‚T‚x‚`‚q‚b‚g—v‘f”z—ñ
        '@ ‘Ş”´ True = ³í False=ˆÙí
        '------------------------------------------------------------------------------------------


        GetInputSearchKeyNextData = False


        'ˆÙíƒR[ƒh‚ÌÄİ’è
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' The outer Try owns the management file: its Finally calls CloseFile_Management on every
        ' path, including when OpenFile_Management fails and control leaves through Exit Try.
        Try
            'ƒtƒ@ƒCƒ‹‚ğ”r‘¼ƒŠƒ“ƒN‚ÅOPEN
            If OpenFile_Management() = False Then
                ' Leaving here returns False without opening the search files or touching
                ' ObjRef_SearchKeyInfo.
                Exit Try

            End If

            ' Inside this block .FileInfo means ClsVal_SearchArgument.FileInfo. The search files
            ' opened here are closed by the inner Finally, so every path after this point releases
            ' them.
            With ClsVal_SearchArgument
                'ŒŸõŒ³ƒtƒ@ƒCƒ‹‚ğƒI[ƒvƒ“
                OpenSearchFileAll(.FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo)

                ' The inner Try keeps faults during the scan, which set
                ' ERR_GET_INPUT_SEARCH_KEY_NEXT_DATA1, apart from faults while opening the search
                ' files, which the outer Catch records with the code that has no suffix.
                Try

                    'ƒ[ƒJƒ‹•Ï”‚ÌéŒ¾

                    'ŒŸõˆ—ŠÇ—.
                    Dim ClsLoc_SearchManegement As New CYRIBEX_DATA_SearchManagementInfo

                    'ŒŸõˆ—ŠÇ—‚ÌXV
                    ReadWrite_SearchManagement(CYRIBEX_FILE_READ_WRITE.FILE_READ, .FileInfo.SearchManagementFileNo, IntVal_SearchInfoNo + 1, ClsLoc_SearchManegement)

                    'ƒŒƒR[ƒhî•ñ‚Ì—L–³‚ğ”»’f‚·‚é
                    Dim Int64Loc_SearchRecodeNo As Long
                    ' Current search record number. It starts at the reference key's record, set
                    ' below, and the stepwise scan moves it by one on each outer pass.
                    Int64Loc_SearchRecodeNo = 0

                    'ƒŒƒR[ƒhî•ñ
                    Dim ClsLoc_SearchRecodeInfo As New CYRIBEX_DATA_SearchRecodeInfo

                    '“Ç‚İ•ûŒü‚Ì”½“]‚·‚éŒ^ƒoƒbƒtƒ@‚Ì“Ç‚İ‚İ‚Ì—L–³
                    Dim BlnLoc_ReadRversal As Boolean = False

                    'ŒŸõ‚©‚çŠO‚ê‚½‚±‚Æ‚ª‚ ‚é‚©‚Ç‚¤‚©
                    Dim BlnLoc_Outside As Boolean = False

                    'Šù‘¶“o˜^‚ª‚ ‚é‚©‚Ç‚¤‚©‚Ì”»’f
                    Dim BlnLoc_ErrorEntry As Boolean = False

                    ' In the stepwise scan this holds the key-table position. In the range scan it
                    ' holds the search record number, because the outer For there reuses this
                    ' variable.
                    Dim Int64Loc_SearchKeyNo As Long = 0
                    ' Scratch value for swapping a record's start and end numbers.
                    Dim Int64Loc_ReadTemp As Long = 0

                    ' The scan begins at the search record that holds the reference key.
                    Int64Loc_SearchRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SSearchRecodeNo

                    ' The compare calls fill this array, and GetStyleCheckNo then picks the index
                    ' of the entry whose result decides the style test.
                    Dim ClsEnum_CompeaRet As CYRIBEX_COMPEA_RET_STYLE() = Nothing

                    'ŒŸõŒ³‚©‚çŒŸõˆ—”Ô†‚ğ‚Q‚½‚Ñæ“¾‚·‚é‚±‚Æ‚ğ‚µ‚È‚¢‚½‚ß
                    '‘O‰ñ‚ÌŒŸõˆ—”Ô†
                    'ŒŸõƒL[‚Ì•Û‘¶.
                    Dim ClsLoc_SearchKeyInfo As CYRIBEX_DATA_SearchKeyInfo = Nothing

                    '‚Ç‚¿‚ç‚©‚ÌŒŸõƒL[‚ª‚Q‚Â‚Ì‚İæ“¾’†
                    Dim BlnLoc_AddSearchKeyFlag As Boolean = False

                    ' Step for every For below: 1 walks key or record numbers upward, and -1 walks
                    ' them downward.
                    Dim Int64Loc_RuleDir As Integer = 1
                    ' Index of the style entry that every style check uses. It starts at 0 and is
                    ' replaced by GetStyleCheckNo after each compare, so later checks in the same
                    ' call use the entry it picked, including the check that steps the outer loop.
                    Dim NumLoc_GetIndexNo As Integer = 0

                    ' Only the low 16 bits of the first style entry choose the branch, so any
                    ' higher bits set on it do not change which scan runs.
                    Select Case CInt(IntVal_GetStyle(NumLoc_GetIndexNo)) And &HFFFF
                        ' Stepwise scan: reads search records one after another and walks each
                        ' record's key range, stopping at the first key that fails the style test.
                        Case _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_NON, _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_NEXT, _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_NEXT, _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_BEFORE, _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_BEFORE

                            ' Before-styles walk key numbers downward.
                            Select Case CInt(IntVal_GetStyle(NumLoc_GetIndexNo)) And &HFFFF
                                Case CYRIBEX_SEARCH_GET_STYLE.STYLE_BEFORE, _
                                        CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_BEFORE
                                    '“Ç‚İ‚İ•ûŒü‚Ì”½“]
                                    Int64Loc_RuleDir = -1
                            End Select

                            'ŒŸõˆ—”Ô†‚ğÅŒã¹‚ç‚é
                            Do
                                'ŒŸõˆ—”Ô†–Ú‚ÌŒŸõƒŒƒR[ƒhî•ñ‚ğ“Ç‚İ‚İ
                                If ReadWrite_SearchRecodeData(CYRIBEX_FILE_READ_WRITE.FILE_READ, _
                                        ClsVal_SearchArgument.FileInfo.SearchFileNoS, _
                                        Int64Loc_SearchRecodeNo, _
                                        ClsLoc_SearchRecodeInfo, True) = False Then

                                    'ˆÙíî•ñ‚Ì”»’f
                                    BlnLoc_Outside = True

                                    ' A search record that cannot be read ends the scan with
                                    ' BlnLoc_Outside set, so the function returns False even if
                                    ' keys were already added.
                                    Exit Do

                                End If

                                ' Only the first record read is clipped to the reference key;
                                ' later records are walked over their whole range.
                                If BlnLoc_ReadRversal = False Then
                                    Select Case CInt(IntVal_GetStyle(NumLoc_GetIndexNo)) And &HFFFF
                                        Case CYRIBEX_SEARCH_GET_STYLE.STYLE_NON, _
                                                CYRIBEX_SEARCH_GET_STYLE.STYLE_NEXT, _
                                                CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_NEXT
                                            ' For next-styles, the first record's start is moved
                                            ' to the reference key, so keys earlier in that record
                                            ' are skipped. Example: the record covers keys 10 to
                                            ' 20 and the reference key is 14; with
                                            ' CALL_DATA_NOT_INCLUDES the walk starts at 15,
                                            ' otherwise at 14.
                                            Select Case IntVal_GetBeforeAfterStyle
                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES, _
                                                        CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                                    '‹N“_‚ğ–{“ü—Í‚ªŠÜ‚Ü‚Ê.
                                                    '•Ô‚·ŒŸõ”Ô†‚Ì‹N“_‚ğƒZƒbƒg‚·‚é
                                                    ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo
                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES
                                                    '•Ô‚·ŒŸõ”Ô†‚Ì‹N“_‚ğƒZƒbƒg‚·‚é
                                                    ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo + 1
                                            End Select

                                        Case CYRIBEX_SEARCH_GET_STYLE.STYLE_BEFORE, _
                                                CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_BEFORE
                                            ' For before-styles the end is moved instead. With a
                                            ' record covering 10 to 20 and reference key 14, the
                                            ' walk covers 14 down to 10, or 13 down to 10 with
                                            ' CALL_DATA_NOT_INCLUDES.
                                            Select Case IntVal_GetBeforeAfterStyle
                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES, _
                                                        CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                                    '‹N“_‚ğ–{“ü—Í‚ªŠÜ‚Ü‚ê‚é.
                                                    '•Ô‚·ŒŸõ”Ô†‚ÌI“_‚ğƒZƒbƒg‚·‚é
                                                    ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo

                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES
                                                    '•Ô‚·ŒŸõ”Ô†‚ÌI“_‚ğƒZƒbƒg‚·‚é
                                                    ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo - 1

                                            End Select
                                    End Select

                                    '‘O‰ñ‚ÌŒŸõˆ—”Ô†‚ğ‚à‚æ‚¤‚Æ‚·‚é‚Æ‚«
                                    BlnLoc_ReadRversal = True
                                End If


                                'Œ^ƒoƒbƒtƒ@‚Ì“Ç‚İ‚İ
                                Select Case CInt(IntVal_GetStyle(NumLoc_GetIndexNo)) And &HFFFF
                                    ' Before-styles swap start and end on every record, so the
                                    ' descending For runs from the higher number down. On the
                                    ' first record this puts the clipped end first. Example: start
                                    ' 10 and end 14 become start 14 and end 10, giving 14, 13, 12,
                                    ' 11, 10.
                                    Case CYRIBEX_SEARCH_GET_STYLE.STYLE_BEFORE, _
                                            CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_BEFORE
                                        Int64Loc_ReadTemp = ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo
                                        ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo = ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo
                                        ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo = Int64Loc_ReadTemp
                                End Select


                                'ŒŸõwŒ^ƒL[î•ñ‚ Œã©o‚µ
                                For Int64Loc_SearchKeyNo = ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo To ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo Step Int64Loc_RuleDir

                                    'ŒŸõƒL[î•ñ‚Ì“Ç‚İ‚İ
                                    Dim ClsLoc_SearchKeyInfo1 As New CYRIBEX_DATA_SearchKeyInfo()
                                    ' A key that cannot be read ends the whole scan and the
                                    ' function returns False.
                                    If ReadSearchKeyTable(ClsVal_SearchArgument, _
                                            Int64Loc_SearchKeyNo, _
                                            ClsLoc_SearchKeyInfo1, True) = False Then

                                        'ˆÙíî•ñ‚Ì”»’f
                                        BlnLoc_Outside = True

                                        Exit Do
                                    End If

                                    '@ŒŸõwŒ^ƒL[‚Æ”äŠr
                                    BlnLoc_ErrorEntry = False

                                    ' The compare result lands in ClsEnum_CompeaRet; the
                                    ' function's own return value is not used here.
                                    SearchKeyCompea(ClsLoc_SearchKeyInfo1, _
                                            ClsVal_SearchArgument.SearchStartKey, _
                                            ClsVal_SearchArgument.SearchInfo, _
                                            IntVal_GetStyle, _
                                            ClsEnum_CompeaRet, -1, 0)

                                    '@ŒŸõˆ—‚©‚çŠO‚ê‚½‚Ì‚©’²‚×‚é
                                    NumLoc_GetIndexNo = GetStyleCheckNo(IntVal_GetStyle, ClsEnum_CompeaRet)
                                    ' Acceptance table: an LT result is kept only for
                                    ' before-styles, EQ only for NON, KEY_BEFORE and KEY_NEXT, and
                                    ' any other result only for NEXT and KEY_NEXT. So NEXT and
                                    ' BEFORE leave out keys equal to the start key, the KEY_
                                    ' styles keep them, and NON keeps only equal keys.
                                    Select Case ClsEnum_CompeaRet(NumLoc_GetIndexNo)
                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
                                            Select Case CInt(IntVal_GetStyle(NumLoc_GetIndexNo)) And &HFFFF
                                                Case CYRIBEX_SEARCH_GET_STYLE.STYLE_BEFORE, _
                                                     CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_BEFORE
                                                Case Else
                                                    BlnLoc_ErrorEntry = True
                                            End Select

                                        Case CYRIBEX_COMPEA_RET_STYLE.STYLE_EQ
                                            Select Case CInt(IntVal_GetStyle(NumLoc_GetIndexNo)) And &HFFFF
                                                Case CYRIBEX_SEARCH_GET_STYLE.STYLE_NON, _
                                                     CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_BEFORE, _
                                                     CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_NEXT
                                                Case Else
                                                    BlnLoc_ErrorEntry = True
                                            End Select

                                        Case Else
                                            Select Case CInt(IntVal_GetStyle(NumLoc_GetIndexNo)) And &HFFFF
                                                Case CYRIBEX_SEARCH_GET_STYLE.STYLE_NEXT, _
                                                     CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_NEXT
                                                Case Else
                                                    BlnLoc_ErrorEntry = True
                                            End Select
                                    End Select

                                    ' The first rejected key ends the scan of every record, not
                                    ' just the current one. This counts as a normal stop, so
                                    ' BlnLoc_Outside stays False and the function still returns
                                    ' True.
                                    If BlnLoc_ErrorEntry = True Then
                                        Exit Do
                                    End If

                                    '‚±‚±‚ÅæŸæ“¾DATA‚Ì“o˜^ˆ—
                                    With ClsLoc_SearchKeyInfo1
                                        '“ü—ÍwŒ^ƒL[î•ñ.
                                        '@Š“ü—Í‚³‚ê‚½ŒŸõwŒ^‚Ì‚O‚¿‚p‚h‚î‚e‚n‚P‚O‚u‚y”Ô†.
                                        '@ŠŠù‚É‚p‚h‚î‚e‚n‚P‚O‚f‚`‚s‚`‚Ì‚O‚xŒŸõwŒ^‚Ì”Ô†
                                        .Int64_SearchKeyRecodeNo = Int64Loc_SearchKeyNo

                                        '@ŞŠ—v‘f”.
                                        .Int64_SSearchRecodeNo = Int64Loc_SearchRecodeNo

                                        '@Š¸‰ñ”.
                                        '@•Š”.
                                    End With


                                    ' With CALL_DATA_NOT_DATA_INCLUDES, the first accepted key is
                                    ' held back in ClsLoc_SearchKeyInfo and only later keys are
                                    ' added; the held key is returned at the end only if nothing
                                    ' was added. The other two modes add every accepted key.
                                    Select Case IntVal_GetBeforeAfterStyle
                                        Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES, _
                                                CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES
                                            BlnLoc_AddSearchKeyFlag = False

                                        Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                            '‘O‰ñ‚Ì‹£ãŒŸõƒf[ƒ^‚ª“o˜^—ˆ‚Ä‚¢‚È‚¢ê‡“o˜^.
                                            If ClsLoc_SearchKeyInfo Is Nothing = True Then
                                                'ŒŸõƒL[î•ñì¬
                                                ClsLoc_SearchKeyInfo = New CYRIBEX_DATA_SearchKeyInfo

                                                ' The held key is the same object as
                                                ' ClsLoc_SearchKeyInfo1. That object is created
                                                ' fresh on each pass of the For, so later passes do
                                                ' not overwrite the held key.
                                                ClsLoc_SearchKeyInfo = ClsLoc_SearchKeyInfo1

                                                BlnLoc_AddSearchKeyFlag = True

                                            Else
                                                BlnLoc_AddSearchKeyFlag = False
                                            End If

                                    End Select

                                    If BlnLoc_AddSearchKeyFlag = False Then
                                        ' A True return means the list is full; leaving the Do
                                        ' skips all remaining records.
                                        If GetInputSearchKeyData_AddList_SearchKeyInfo(ObjRef_SearchKeyInfo, ClsLoc_SearchKeyInfo1, IntVal_MaxCount) = True Then
                                            'ŒŸõwŒ^ƒL[î•ñ“o˜^ˆË—ŠÁI—¹
                                            Exit Do
                                        End If
                                    End If

                                Next Int64Loc_SearchKeyNo

                                ' Steps to the next search record. Forward scans stop after the
                                ' record whose number reaches the management count; with a count
                                ' of 5, record 5 is the last read. Backward scans stop once the
                                ' number drops to 0, so record 1 is the last read. This check uses
                                ' the style entry chosen by GetStyleCheckNo, which need not be
                                ' entry 0.
                                Select Case CInt(IntVal_GetStyle(NumLoc_GetIndexNo)) And &HFFFF
                                    Case CYRIBEX_SEARCH_GET_STYLE.STYLE_NON, _
                                            CYRIBEX_SEARCH_GET_STYLE.STYLE_NEXT, _
                                            CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_NEXT
                                        If ClsLoc_SearchManegement.Int64_SearchManagementRecodeCount <= Int64Loc_SearchRecodeNo Then
                                            Exit Do
                                        End If
                                        Int64Loc_SearchRecodeNo = Int64Loc_SearchRecodeNo + 1

                                    Case CYRIBEX_SEARCH_GET_STYLE.STYLE_BEFORE, _
                                            CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_BEFORE
                                        Int64Loc_SearchRecodeNo = Int64Loc_SearchRecodeNo - 1

                                        If Int64Loc_SearchRecodeNo <= 0 Then
                                            Exit Do
                                        End If
                                End Select
                            Loop

                        ' Range scan: walks search records by number with a For loop and tests
                        ' each key with SearchKeySpecialCompea, skipping keys that do not match
                        ' rather than stopping at them.
                        Case _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_EQ_NEXT, _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_EQ_BEFORE, _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_GT_NEXT, _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_LT_BEFORE, _
                                CYRIBEX_SEARCH_GET_STYLE.STYLE_KEY_SPECIAL_NEXT

                            ' Reset here because STYLE_LARGE changes the step below.
                            Int64Loc_RuleDir = 1

                            '‹N“_
                            Dim Int64Loc_SearchStartEndNo As Long = 0
                            '’[“_
                            Dim Int64Loc_EndSearchRecodeNo As Long = 0 'ŒŸõˆ—I—¹”Ô†

                            'ƒŒƒR[ƒhî•ñi©“®”Ôj
                            Dim Int64Loc_AutoNoRecodeNo As Long = 0

                            ' Set when the list fills inside the inner For, so the outer For can
                            ' stop as well.
                            Dim BlnLoc_AddEnd As Boolean = False

                            ' STYLE_SMALL walks records from the reference key's record up to the
                            ' management count; STYLE_LARGE walks them down to record 1. Example:
                            ' with reference record 4 of 9, the walk is 4 to 9 upward or 4 to 1
                            ' downward.
                            Select Case IntVal_GetStyleLargeSmall
                                Case CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL
                                    '‹N“_
                                    Int64Loc_SearchStartEndNo = Int64Loc_SearchRecodeNo
                                    '’[“_
                                    Int64Loc_EndSearchRecodeNo = ClsLoc_SearchManegement.Int64_SearchManagementRecodeCount

                                Case CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_LARGE
                                    '‹N“_
                                    Int64Loc_SearchStartEndNo = Int64Loc_SearchRecodeNo
                                    '’[“_
                                    Int64Loc_EndSearchRecodeNo = 1
                                    Int64Loc_RuleDir = -1

                            End Select

                            'ŒŸõˆ—”Ô†‚ğÅŒã¹‚ç‚é
                            BlnLoc_ReadRversal = False

                            ' Unlike the stepwise scan, a failed record read here leaves through
                            ' Exit Try and skips the result block, so the function returns False.
                            For Int64Loc_SearchKeyNo = Int64Loc_SearchStartEndNo To Int64Loc_EndSearchRecodeNo Step Int64Loc_RuleDir

                                'ŒŸõˆ—”Ô†–Ú‚ÌŒŸõƒŒƒR[ƒhî•ñ‚ğ“Ç‚İ‚İ
                                If ReadWrite_SearchRecodeData(CYRIBEX_FILE_READ_WRITE.FILE_READ, _
                                        ClsVal_SearchArgument.FileInfo.SearchFileNoS, _
                                        Int64Loc_SearchKeyNo, _
                                        ClsLoc_SearchRecodeInfo, True) = False Then

                                    'ˆÙíî•ñ‚Ì”»’f
                                    BlnLoc_Outside = True

                                    Exit Try

                                End If

                                ' On the first record only, the range is clipped at the reference
                                ' key, as in the stepwise scan.
                                If BlnLoc_ReadRversal = False Then
                                    'Œ©‚Â‚©‚Á‚½‚Æ‚©‚Ì¬ŒŸõŒ‹‰Ê.
                                    Select Case IntVal_GetStyleLargeSmall
                                        ' STYLE_SMALL moves the start to the reference key, plus
                                        ' one for CALL_DATA_NOT_INCLUDES; the end stays at the
                                        ' record's own end.
                                        Case CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL
                                            '‘O‚Ì—v‘f‚©‚çŒŸõ—v‘f‚ğW‚ß‚Ä‚¢‚é‚Æ‚«
                                            '‹N“_‚ğ–{“ü—Í‚ğ‚Ü‚ŞŠJn“_‚Æ‚·‚é
                                            ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo

                                            Select Case IntVal_GetBeforeAfterStyle
                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES, _
                                                        CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                                    '‹N“_–{“ü—Í‚ğŠÜ‚Ş.
                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES
                                                    '‹N“_‚Í–{“ü—Í‚ğŠÜ‚Ü‚È‚¢.
                                                    ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo += 1
                                            End Select

                                        ' STYLE_LARGE moves the end to the reference key, minus
                                        ' one for CALL_DATA_NOT_INCLUDES. Example: record 10 to
                                        ' 20, reference 14, CALL_DATA_NOT_INCLUDES; the end
                                        ' becomes 13, and the swap below makes the walk run 13
                                        ' down to 10.
                                        Case CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_LARGE
                                            '‘Oo—Í‚³‚ê‚½—v‘f‚©‚çŒŸõ‚ğ‚·‚é—v‘f‚ğw’è‚·‚é
                                            '’[“_‚ğ–{“ü—Í‚ğ‚Ü‚ŞI—¹“_‚Æ‚·‚é
                                            ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo = ObjVal_StdSearchKeyInfo.Int64_SearchKeyRecodeNo

                                            Select Case IntVal_GetBeforeAfterStyle
                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES, _
                                                        CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES
                                                    '’[“_–{“ü—Í‚ğŠÜ‚Ş.
                                                Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES
                                                    '’[“_‚Í–{“ü—Í‚ğŠÜ‚Ü‚È‚¢
                                                    ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo -= 1
                                            End Select

                                            ' Start and end are swapped so the descending inner For
                                            ' runs from the clipped end down to the record's start.
                                            Int64Loc_ReadTemp = ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo
                                            ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo = ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo
                                            ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo = Int64Loc_ReadTemp

                                    End Select

                                    'Œ^ƒoƒbƒtƒ@‚Ì“Ç‚İ‚İ‚Ì”½“]
                                    BlnLoc_ReadRversal = True

                                Else
                                    ' Records after the first are used whole; STYLE_LARGE still
                                    ' swaps them so the descending walk starts at the record's
                                    ' end.
                                    With ClsLoc_SearchRecodeInfo
                                        Select Case IntVal_GetStyleLargeSmall
                                            Case CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL
                                            Case CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_LARGE
                                                '“Ç‚İ•ûŒü‚Ì”½“].
                                                Int64Loc_ReadTemp = .Int64_StartRecodeNo
                                                .Int64_StartRecodeNo = .Int64_EndRecodeNo
                                                .Int64_EndRecodeNo = Int64Loc_ReadTemp
                                        End Select
                                    End With

                                End If

                                'ŒŸõƒL[‚Ì“Ç‚İ‚İ
                                For Int64Loc_AutoNoRecodeNo = ClsLoc_SearchRecodeInfo.Int64_StartRecodeNo To ClsLoc_SearchRecodeInfo.Int64_EndRecodeNo Step Int64Loc_RuleDir

                                    'ŒŸõƒL[î•ñ‚Ì“Ç‚İ‚İ
                                    Dim ClsLoc_SearchKeyInfo1 As New CYRIBEX_DATA_SearchKeyInfo

                                    ' A key that cannot be read leaves the whole Try, so the
                                    ' function returns False even if keys were already added.
                                    If ReadSearchKeyTable(ClsVal_SearchArgument, _
                                            Int64Loc_AutoNoRecodeNo, _
                                            ClsLoc_SearchKeyInfo1, True) = False Then

                                        'ˆÙíî•ñ‚Ì”»’f
                                        BlnLoc_Outside = True

                                        Exit Try
                                    End If

                                    '@ŒŸõwŒ^ƒL[‚Æ”äŠr
                                    Dim BlnLoc_KeyMatch As Boolean = SearchKeySpecialCompea(ClsLoc_SearchKeyInfo1, _
                                            ClsVal_SearchArgument.SearchStartKey, _
                                            ClsVal_SearchArgument.SearchInfo, _
                                            IntVal_GetStyle, _
                                            ClsEnum_CompeaRet, -1)

                                    'I’[Œ^‚Á‚¢
                                    If BlnLoc_KeyMatch = True AndAlso _
                                            ClsVal_SearchArgument.SearchEndKey Is Nothing = False Then
                                        ' When an end key is given, a match must also have the
                                        ' text of its first data item begin with the text of the
                                        ' end key's first data item; String.StartsWith(String)
                                        ' compares using the current culture. Example: end key
                                        ' "AB" keeps "ABC" but drops "AC".
                                        BlnLoc_KeyMatch = ClsLoc_SearchKeyInfo1.Obj_Data(0).ToString _
                                            .StartsWith(ClsVal_SearchArgument.SearchEndKey.Obj_Data(0).ToString)
                                    End If

                                    ' Matching keys are stamped with their key number and their
                                    ' search record number, which the before and after lookups
                                    ' read back as their starting point.
                                    If BlnLoc_KeyMatch = True Then
                                        'ŒŸõŒ‹‰Ê
                                        With ClsLoc_SearchKeyInfo1
                                            '“ü—ÍwŒ^ƒL[î•ñ.
                                            '@Š“ü—Í‚³‚ê‚½ŒŸõwŒ^‚Ì‚O‚¿‚p‚h‚î‚e‚n‚P‚O‚u‚y”Ô†.
                                            '@ŠŠù‚É‚p‚h‚î‚e‚n‚P‚O‚f‚`‚s‚`‚Ì‚O‚xŒŸõwŒ^‚Ì”Ô†
                                            .Int64_SearchKeyRecodeNo = Int64Loc_AutoNoRecodeNo

                                            '@ŞŠ—v‘f”.
                                            .Int64_SSearchRecodeNo = Int64Loc_SearchKeyNo

                                            '@Š¸‰ñ”.
                                            '@•Š”.
                                        End With


                                        ' Same add rule as the stepwise scan: with
                                        ' CALL_DATA_NOT_DATA_INCLUDES the first match is held back
                                        ' and returned only when nothing else gets added.
                                        Select Case IntVal_GetBeforeAfterStyle

                                            Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_INCLUDES, _
                                                    CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_INCLUDES
                                                BlnLoc_AddSearchKeyFlag = False

                                            Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES

                                                '‘O‰ñ‚Ì‹£ãŒŸõƒf[ƒ^‚ª“o˜^—ˆ‚Ä‚¢‚È‚¢ê‡“o˜^.
                                                If ClsLoc_SearchKeyInfo Is Nothing = True Then
                                                    'ŒŸõƒL[î•ñì¬
                                                    ClsLoc_SearchKeyInfo = New CYRIBEX_DATA_SearchKeyInfo

                                                    ClsLoc_SearchKeyInfo = ClsLoc_SearchKeyInfo1

                                                    BlnLoc_AddSearchKeyFlag = True

                                                Else
                                                    BlnLoc_AddSearchKeyFlag = False
                                                End If

                                        End Select

                                        If BlnLoc_AddSearchKeyFlag = False Then

                                            ' A full list ends both loops, the inner one here and
                                            ' the outer one through BlnLoc_AddEnd.
                                            If GetInputSearchKeyData_AddList_SearchKeyInfo(ObjRef_SearchKeyInfo, ClsLoc_SearchKeyInfo1, IntVal_MaxCount) = True Then
                                                'ŒŸõwŒ^ƒL[î•ñ“o˜^ˆË—ŠÁI—¹
                                                BlnLoc_AddEnd = True
                                                Exit For
                                            End If

                                        End If

                                    End If

                                Next Int64Loc_AutoNoRecodeNo

                                If BlnLoc_AddEnd = True Then
                                    Exit For
                                End If
                            Next Int64Loc_SearchKeyNo

                    End Select


                    ' Reached after a normal end of either scan, or when the first style entry
                    ' fits neither group. A failed read in the stepwise scan sets BlnLoc_Outside,
                    ' so True is not returned.
                    If BlnLoc_Outside = False Then

                        Select Case IntVal_GetBeforeAfterStyle
                            Case CYRIBEX_SEARCH_DATA_BEFORE_AFTER_GET_STYLE.CALL_DATA_NOT_DATA_INCLUDES

                                '‘O‰ñ“o˜^‚µ‚½‚Ì‚ğ•Ô‚·
                                If ObjRef_SearchKeyInfo Is Nothing = True Then

                                    ' When nothing was added in the hold-back mode, the result
                                    ' becomes a one-element array holding the held key, and that
                                    ' element is Nothing if no key matched at all.
                                    ReDim Preserve ObjRef_SearchKeyInfo(0)

                                    ObjRef_SearchKeyInfo(0) = ClsLoc_SearchKeyInfo

                                End If

                        End Select

                        ' True is returned even when no key was found.
                        GetInputSearchKeyNextData = True
                    End If

                Catch ex As Exception
                    'ƒGƒ‰[”ro‚µ
                    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_INPUT_SEARCH_KEY_NEXT_DATA1)

                Finally
                    'ŒŸõŒ³ƒtƒ@ƒCƒ‹‚ğƒNƒ[ƒY
                    CloseSearchFileAll(.FileInfo, IntVal_SearchInfoNo)

                End Try
            End With

        Catch ex As Exception

            'ƒGƒ‰[”ro‚µ
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_INPUT_SEARCH_KEY_NEXT_DATA)

        Finally
            'ƒtƒ@ƒCƒ‹‚ğƒNƒ[ƒY
            CloseFile_Management()

        End Try

    End Function

    ''' <summary>
    ''' Finds the key directly before the reference key in ObjRef_SearchKeyInfo and replaces the
    ''' reference with it, stamped with its search record number and key number. IntRef_ResultValue
    ''' reports NOT_BEFORE_DATA when the reference is the first key of record 1, and NOT_SEARCH_DATA
    ''' when the reference lies outside its own record; both cases return False. When the management
    ''' count is 0, the reference is set to Nothing and True is returned. A reference that is
    ''' Nothing, or has a zero record or key number, returns False with RESULT_UNKNOWN and no file
    ''' opened.
    ''' </summary>
    Public Function GetBeforeSearchKeyData( _
            ByVal ClsVal_SearchInfo As CYRIBEX_SEARCH_DATA_NAME_INFO, _
            ByVal IntVal_SearchInfoNo As Integer, _
            ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, _
            ByRef ObjRef_SearchKeyInfo As CYRIBEX_DATA_SearchKeyInfo, _
            ByRef IntRef_ResultValue As CYRIBEX_SEARCH_GET_DATA_RESULT) As Boolean

        '------------------------------------------------------------------------------------------
        '@ ”Õ”¼–¼ FUNCTION Sub_SearchKeyDataGetBefor
        '@ Šª—¯ “ü—Í‚³‚ê‚½A“Ç‚İæ‚èDATA‚ÌŒ»İƒLĞ‚ÌQÆˆÊ’u‚Ì‚P‚O‚u‚y‘O
        '@      ‚ÌŒŸõˆ—”Ô†A‚b‚c‚cŒ‹‰ÊA‚p‚h‚î‚e‚n‚P‚O‚f‚a‚`‚s‚a‚Ì–{“ü
        '@      —Í”Ô†‚ğø”‚©‚çæ“¾‚·‚é2‚Â‚ÌØİÄØ‚µ‚ÄØ‚µ‚Äæ“¾‚µA•Ô‚·ŒŸõ
        '@      wŒ^ƒL[î•ñ‚ğ•Ô‚·(USUB->ObjRef_SearchKeyInfo)
        '@      A“ü—Í‚³‚ê‚½ŒŸõwŒ^‚©‚ç‚P‚O‚u‚y‘Oƒf[ƒ^‚Ì—L–³
        '@      Ø•Ê q‚b‚s = True:‘O‚ ‚è False:‘OƒL[–³‚µOR“Ç‚İ‚İ‚Å‚«‚È‚¢
        '@      ê‡ False‚ğ•Ô‚·@‚Ü‚½ŒŸõƒL[‚ª‚È‚¢ê‡Ò”Ÿ
        '@ ˆø”   ClsVal_SearchInfo : “ü—ÍŒŸõˆ—ƒCƒ“ƒfƒbƒNƒX
        '       : ObjRef_SearchKeyInfo : ŒŸõƒL[î•ñ
        '       : IntRef_ResultValue : Ø•Ê
        '@ ‘Ş”´ True:³í False:ˆÙí
        '------------------------------------------------------------------------------------------

        '@ ˆÙíƒR[ƒhÊ‰ß
        GetBeforeSearchKeyData = False


        'ˆÙíƒR[ƒh‚ÌÄİ’è
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' This Try has no Finally. Only the inner Try, entered after the search files are opened,
        ' closes them.
        Try
            'Ø•Ê‚Ì‰Šú‰»
            IntRef_ResultValue = CYRIBEX_SEARCH_GET_DATA_RESULT.RESULT_UNKNOWN

            If ObjRef_SearchKeyInfo Is Nothing = False Then

                If ObjRef_SearchKeyInfo.Int64_SSearchRecodeNo <> 0 AndAlso _
                        ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo <> 0 Then

                    'ŒŸõŒ³ƒtƒ@ƒCƒ‹‚ğƒI[ƒvƒ“
                    OpenSearchFileAll(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), IntVal_SearchInfoNo)

                    Try
                        'ƒ[ƒJƒ‹•Ï”‚ÌéŒ¾

                        'ŒŸõˆ—ŠÇ—.
                        Dim ClsLoc_SearchManegement As New CYRIBEX_DATA_SearchManagementInfo

                        'ŒŸõˆ—ŠÇ—‚ÌXV
                        ReadWrite_SearchManagement(CYRIBEX_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.SearchManagementFileNo, IntVal_SearchInfoNo + 1, ClsLoc_SearchManegement)

                        ' No search records counts as success with no key, and the caller's
                        ' reference is cleared.
                        If ClsLoc_SearchManegement.Int64_SearchManagementRecodeCount = 0 Then
                            ObjRef_SearchKeyInfo = Nothing

                            GetBeforeSearchKeyData = True

                            Exit Try

                        ElseIf ClsLoc_SearchManegement.Int64_SearchManagementRecodeCount < ObjRef_SearchKeyInfo.Int64_SSearchRecodeNo Then
                            ' A reference that points past the last search record returns False
                            ' with the result left at RESULT_UNKNOWN.
                            Exit Try

                        Else

                            Dim ClsLoc_SearchRecode As CYRIBEX_DATA_SearchRecodeInfo = New CYRIBEX_DATA_SearchRecodeInfo()

                            ' Starts at the reference key's record and may step back by one
                            ' record.
                            Dim Int64Loc_GetSearchIndexNo As Long = ObjRef_SearchKeyInfo.Int64_SSearchRecodeNo '—L—v‚³‚ê‚éŒŸõˆ—‚Ì”Ô†

                            Dim Int64Loc_Compea As Long = 0

                            ' Pass counter: the Do runs at most two passes, and the second pass
                            ' happens only after stepping back to the previous record.
                            Dim IntLoc_Cnt As Integer = 0

                            'Šù‘¶‚Ìˆ—”Ô†‚ğGet‚µAQÆˆÊ’u‚Ì‚P‚O‚u‚y‘O‚ÌˆÊ’u‚ğŒˆ’è‚·‚é
                            Do
                                ' A record that cannot be read returns False and leaves the
                                ' caller's reference unchanged.
                                If GetSearchRecode(ClsVal_FileInfo, _
                                        ClsVal_SearchInfo, _
                                        Int64Loc_GetSearchIndexNo, _
                                        ClsLoc_SearchRecode, _
                                        IntVal_SearchInfoNo) = False Then
                                    Exit Try
                                End If


                                ' The reference is the first key of its record, so the key before
                                ' it is the last key of the previous record. Example: record 3
                                ' covers keys 10 to 14 and the reference is 10; the index drops to
                                ' 2 and the second pass reads record 2.
                                If ClsLoc_SearchRecode.Int64_StartRecodeNo = ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo Then
                                    '‹N“_
                                    '‚P‚O‚u‚y‘O‚Ì”Ô†•Ê‚S.‚P‘{‚·‚é
                                    Int64Loc_GetSearchIndexNo = Int64Loc_GetSearchIndexNo - 1

                                    ' Stepping back from record 1 leaves no record before it.
                                    If Int64Loc_GetSearchIndexNo = 0 Then
                                        'ŒŸõƒL[‚ª1Œÿ–Ú‚¾‚Á‚½‚Í.‚p‚h‚î‚e‚n‚P‚O‚f‚`‚s‚`‚s‚`‚Ìƒf[ƒ^‚ª‘O
                                        '‚É‘¶İ‚·‚é
                                        IntRef_ResultValue = CYRIBEX_SEARCH_GET_DATA_RESULT.NOT_BEFORE_DATA
                                        Exit Try
                                    End If

                                ElseIf ClsLoc_SearchRecode.Int64_StartRecodeNo <= ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo AndAlso _
                                            ClsLoc_SearchRecode.Int64_EndRecodeNo >= ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo Then

                                    'I—¹˜A”Ô‚ÆŒ»İİ“Ç‚İ“r’†ŠÔ‚Ì˜A”Ô‚Í“¯‚¶

                                    '‚P‚O‚u‚y‘O‚Ì˜A”Ô‚ğŒˆ’è 
                                    Int64Loc_Compea = ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo - 1

                                    ' The reference sits inside its record but is not the first
                                    ' key, so the previous key is one less and no second pass is
                                    ' needed. Example: record 3 covers 10 to 14 and the reference
                                    ' is 12, so key 11 is read with record 3.
                                    Exit Do
                                Else
                                    'I—¹˜A”Ô‚Íæ“¾—v‘fS‘Ì‚Ì‚P‚O‚u‚y‘O‚Ì˜A”Ô‚ğŒˆ’è
                                    If IntLoc_Cnt = 1 Then
                                        ' On the second pass, over the previous record, take its
                                        ' last key. Continuing the example, record 2 covering 5 to
                                        ' 9 gives key 9 with record number 2.
                                        Int64Loc_Compea = ClsLoc_SearchRecode.Int64_EndRecodeNo
                                    Else
                                        ' On the first pass, a reference outside the range of the
                                        ' record it names yields no neighbour, and the lookup
                                        ' fails.
                                        IntRef_ResultValue = CYRIBEX_SEARCH_GET_DATA_RESULT.NOT_SEARCH_DATA
                                        Exit Try

                                    End If
                                End If

                                ' After this increment a second pass runs only when the first pass
                                ' stepped back without leaving the Do.
                                IntLoc_Cnt += 1

                            Loop While IntLoc_Cnt <= 1

                            '‚P‚O‚u‚y‘Oƒf[ƒ^ˆÊ’u‚Ì˜A”Ôƒf[ƒ^‚ğQÆ‚µAŒŸõƒL[‚Æˆä•ûˆä”Ô‚ª‚ ‚é‚©
                            'Š‘Sˆê’vŒŸõ‚ğ‚·‚é
                            Dim ClsLoc_SearchKeyInfo As New CYRIBEX_DATA_SearchKeyInfo
                            ' Reads the key at the chosen number from the key table of this search
                            ' name.
                            Dim IntLoc_SearchNameIndexNo As Integer = GetSearchNameIndexNo(ClsVal_SearchInfo, ClsVal_FileInfo)

                            ' A failed read returns False with the result at RESULT_UNKNOWN and
                            ' the reference left as passed.
                            If GetSearchKeyData(ClsVal_FileInfo, _
                                    ClsVal_SearchInfo, _
                                    IntLoc_SearchNameIndexNo, _
                                    Int64Loc_Compea, _
                                    ClsLoc_SearchKeyInfo) = False Then

                                Exit Try

                            Else
                                ' The new key carries the record that holds it, so calling again
                                ' with the returned object keeps stepping backward one key at a
                                ' time.
                                ClsLoc_SearchKeyInfo.Int64_SSearchRecodeNo = Int64Loc_GetSearchIndexNo
                                ClsLoc_SearchKeyInfo.Int64_SearchKeyRecodeNo = Int64Loc_Compea


                                '’l‚ğİ’è‚·‚é
                                ObjRef_SearchKeyInfo = ClsLoc_SearchKeyInfo

                                GetBeforeSearchKeyData = True

                            End If

                        End If

                    Catch ex As Exception

                        'ƒGƒ‰[”ro‚µ
                        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_BEFORE_SEARCH_KEY_DATA1)

                    Finally
                        'ŒŸõŒ³ƒtƒ@ƒCƒ‹‚ğƒNƒ[ƒY
                        CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)

                    End Try

                End If
            End If

        Catch ex As Exception

            'ƒGƒ‰[”ro‚µ
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_BEFORE_SEARCH_KEY_DATA)

        End Try

    End Function

    ''' <summary>
    ''' Mirror of GetBeforeSearchKeyData for the key directly after the reference. A reference that
    ''' is its record's last key moves to the first key of the next record, and NOT_AFTER_DATA is
    ''' reported when that would pass the management count. A reference inside its record gives its
    ''' key number plus one. Empty searches, out-of-range references and invalid input behave as in
    ''' the before lookup.
    ''' </summary>
    Public Function GetAfterSearchKeyData( _
        ByVal ClsVal_SearchInfo As CYRIBEX_SEARCH_DATA_NAME_INFO, _
        ByVal IntVal_SearchInfoNo As Integer, _
        ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, _
        ByRef ObjRef_SearchKeyInfo As CYRIBEX_DATA_SearchKeyInfo, _
        ByRef IntRef_ResultValue As CYRIBEX_SEARCH_GET_DATA_RESULT) As Boolean

        '------------------------------------------------------------------------------------------
        '@ “ú–{–¼ FUNCTION Sub_SearchKeyDataGetAfter
        '@ Šª—¯ “ü—Í‚³‚ê‚½A’l‚Ì“n‚³‚ê‚½DATA‚ÌŒÀ‰Ÿ‚Ìˆ— “ü—Í‚³‚ê‚½A“Ç
        '@ Šª—¯ ‚İæ‚èDATA‚ÌŒ»İƒLĞ‚ÌQÆˆÊ’u‚Ì‚P‚O‚u‚y‚ÌŒŸõˆ—”Ô
        '@ ‚e    †A‚b‚c‚cŒ‹‰ÊA‚p‚h‚î‚e‚n‚P‚O‚f‚`‚s‚`‚Ì–{“ü—Í”Ô†
        '@ ‚b‚i‚`‚j‚`‚P‚P‚X‚`‚p‚h‚i‚p‚P‚W‚`‚kA‚P‚O‚u‚yŒã•¶Žš—ñˆÊ’u‚ğ
        '@      IGuÉÀ‚·L‚Rç®çUÌ‚p+‚R‚ã‚ãIG°‚P‚ROË’è‚â‚ÉÀèA´êAJ‚YÖA‚b
        '@ØİÄØ‚µ‚ÄØ‚µ‚Äæ“¾‚µA•Ô‚·ŒŸõwŒ^ƒL[î•ñ‚ğØİÄØ‚µ‚ÄØ‚µ‚Äæ“¾
        '@      A“ü—Í‚³‚ê‚½ŒŸõwŒ^‚©‚ç‚P‚O‚u‚yŒã—v‘f‚Ì—L–³Ø•Ê ‚p‚h‚î‚e
        '@ ‚n‚Q‚Q‚P‚Q‚P‚W‚Û‚Å‚b‚a‚`‚q‚`‚b‚s‚d‚q“o˜^‚³‚ê‚½“ú–{“ü—Í”Ô†‚ğI
        '@ ‚¤¦Oz¬s¨—§ˆ¼Æ—¿ˆ¨‹ƒzº Ú‚ÌŒŸõwŒ^‚Ì˜A”Ô‚²‚Æ‚É‘P
        '@ ‰óˆ—”Ô†‚ğg—p‚·‚é (–{“ü‚é)
        '@ ˆø”   ClsVal_SearchInfo : “ü—ÍŒŸõˆ—ƒCƒ“ƒfƒbƒNƒX
        '@      : ObjRef_SearchKeyInfo : ŒŸõƒL[î•ñ
        '@      : IntRef_ResultValue : Ø•Ê
        '@ ‘Ş”´ True:³í False:ˆÙí
        '------------------------------------------------------------------------------------------

        '@ ˆÙíƒRæ‚¦¨ —p–Vw’è
        GetAfterSearchKeyData = False


        'ˆÙíƒ‰æ‚¦Í‚©‚è—p–Vw’è
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            'Ø•Ê‚Ì‰Šú‰»
            IntRef_ResultValue = CYRIBEX_SEARCH_GET_DATA_RESULT.RESULT_UNKNOWN

            ' A reference that is Nothing, or has a zero record or key number, skips everything
            ' and returns False with RESULT_UNKNOWN.
            If ObjRef_SearchKeyInfo Is Nothing = False Then

                If ObjRef_SearchKeyInfo.Int64_SSearchRecodeNo <> 0 AndAlso _
                        ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo <> 0 Then

                    'ŒŸõŒ³ƒtƒ@ƒCƒ‹‚ğƒI[ƒvƒ“
                    OpenSearchFileAll(ClsVal_FileInfo, _
                            ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), IntVal_SearchInfoNo)

                    Try
                        'ƒ[ƒJƒ‹•Ï”‚ÌéŒ¾

                        'ŒŸõˆ—ŠÇ—.
                        Dim ClsLoc_SearchManegement As New CYRIBEX_DATA_SearchManagementInfo

                        'ŒŸõˆ—ŠÇ—‚ÌXV
                        ReadWrite_SearchManagement(CYRIBEX_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.SearchManagementFileNo, IntVal_SearchInfoNo + 1, ClsLoc_SearchManegement)

                        ' No search records counts as success with no key, and the caller's
                        ' reference is cleared.
                        If ClsLoc_SearchManegement.Int64_SearchManagementRecodeCount = 0 Then
                            ObjRef_SearchKeyInfo = Nothing

                            GetAfterSearchKeyData = True

                            Exit Try

                        ElseIf ClsLoc_SearchManegement.Int64_SearchManagementRecodeCount < ObjRef_SearchKeyInfo.Int64_SSearchRecodeNo Then
                            ' A reference past the last search record returns False with
                            ' RESULT_UNKNOWN.
                            Exit Try

                        Else

                            Dim ClsLoc_SearchRecode As CYRIBEX_DATA_SearchRecodeInfo = New CYRIBEX_DATA_SearchRecodeInfo()

                            Dim Int64Loc_GetSearchIndexNo As Long = ObjRef_SearchKeyInfo.Int64_SSearchRecodeNo '—L—v‚³‚ê‚éŒŸõˆ—‚Ì”Ô†

                            Dim Int64Loc_Compea As Long = 0

                            ' Pass counter limiting the Do to two passes, the second only after
                            ' stepping forward one record.
                            Dim IntLoc_Cnt As Integer = 0

                            'Šù‘¶‚Ìˆ—”Ô†‚ğGet‚µAQÆˆÊ’u‚Ì‚P‚O‚u‚y‘O‚ÌˆÊ’u‚ğŒˆ’è‚·‚é
                            Do
                                If GetSearchRecode(ClsVal_FileInfo, _
                                        ClsVal_SearchInfo, _
                                        Int64Loc_GetSearchIndexNo, _
                                        ClsLoc_SearchRecode, _
                                        IntVal_SearchInfoNo) = False Then
                                    Exit Try
                                End If


                                ' The reference is the last key of its record, so the next key is
                                ' the first key of the following record. Example: record 3 covers
                                ' 10 to 14 and the reference is 14; the index becomes 4.
                                If ClsLoc_SearchRecode.Int64_EndRecodeNo = ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo Then
                                    '‹N“_
                                    '‚P‚O‚u‚y‘O‚Ì”Ô†•Ê‚S.‚P‘{‚·‚é
                                    Int64Loc_GetSearchIndexNo = Int64Loc_GetSearchIndexNo + 1

                                    ' With a management count of 9, stepping past record 9 to 10
                                    ' means no later key exists.
                                    If Int64Loc_GetSearchIndexNo = ClsLoc_SearchManegement.Int64_SearchManagementRecodeCount + 1 Then
                                        'ŒŸõƒL[‚ªÅI‚ÌÏŠ—‚¾‚Á‚½‚Í‚p‚h‚î‚e‚n‚P
                                        '‚O‚f‚`‚s‚°‚`‚s‚`‚Ìƒf[ƒ^‚ª‚±‚êˆÈŒã‚É‘¶İ‚·‚é
                                        IntRef_ResultValue = CYRIBEX_SEARCH_GET_DATA_RESULT.NOT_AFTER_DATA
                                        Exit Try
                                    End If

                                ElseIf ClsLoc_SearchRecode.Int64_StartRecodeNo <= ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo AndAlso _
                                            ClsLoc_SearchRecode.Int64_EndRecodeNo >= ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo Then

                                    'I—¹˜A”Ô‚ÆŒ»İİ“Ç‚İ“r’†ŠÔ‚Ì˜A”Ô‚Í“¯‚¶

                                    '‚P‚O‚u‚y‘O‚Ì˜A”Ô‚ğŒˆ’è
                                    Int64Loc_Compea = ObjRef_SearchKeyInfo.Int64_SearchKeyRecodeNo + 1

                                    ' The reference sits inside its record but is not the last
                                    ' key, so the next key is one more: in record 3 covering 10 to
                                    ' 14, reference 12 gives 13.
                                    Exit Do
                                Else
                                    '‹N“_˜A”Ôhh
                                    '‚P‚O‚u‚y‘O‚Ì˜A”Ô‚ğŒˆ’è¢
                                    If IntLoc_Cnt = 1 Then
                                        ' On the second pass, over the following record, take its
                                        ' first key; record 4 covering 15 to 20 gives key 15 with
                                        ' record number 4.
                                        Int64Loc_Compea = ClsLoc_SearchRecode.Int64_StartRecodeNo
                                    Else
                                        ' On the first pass, a reference outside its own record's
                                        ' range yields no neighbour.
                                        IntRef_ResultValue = CYRIBEX_SEARCH_GET_DATA_RESULT.NOT_SEARCH_DATA
                                        Exit Try

                                    End If
                                End If

                                IntLoc_Cnt += 1

                            Loop While IntLoc_Cnt <= 1

                            '‚P‚O‚u‚y‘Oƒf[ƒ^ˆÊ’u‚Ì˜A”Ôƒf[ƒ^‚ğQÆ‚µAŒŸõƒL[‚Æˆä•ûˆä”Ô‚ª‚ ‚é‚©
                            'Š‘Sˆê’vŒŸõ‚ğ‚·‚é
                            Dim ClsLoc_SearchKeyInfo As New CYRIBEX_DATA_SearchKeyInfo
                            Dim IntLoc_SearchNameIndexNo As Integer = GetSearchNameIndexNo(ClsVal_SearchInfo, ClsVal_FileInfo)

                            If GetSearchKeyData(ClsVal_FileInfo, _
                                    ClsVal_SearchInfo, _
                                    IntLoc_SearchNameIndexNo, _
                                    Int64Loc_Compea, _
                                    ClsLoc_SearchKeyInfo) = False Then

                                ' A failed key read returns False and leaves the caller's
                                ' reference unchanged.
                                Exit Try

                            Else
                                ' The record number stored here is the one holding the new key, so
                                ' repeated calls keep stepping forward one key at a time.
                                ClsLoc_SearchKeyInfo.Int64_SSearchRecodeNo = Int64Loc_GetSearchIndexNo
                                ClsLoc_SearchKeyInfo.Int64_SearchKeyRecodeNo = Int64Loc_Compea


                                '’l‚ğİ’è‚·‚é
                                ObjRef_SearchKeyInfo = ClsLoc_SearchKeyInfo

                                GetAfterSearchKeyData = True

                            End If

                        End If

                    Catch ex As Exception

                        'ƒGƒ‰[”ro‚µ
                        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_AFTER_SEARCH_KEY_DATA1)

                    Finally
                        'ŒŸõŒ³ƒtƒ@ƒCƒ‹‚ğƒNƒ[ƒY
                        CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)

                    End Try

                End If
            End If

        Catch ex As Exception

            'ƒGƒ‰[”ro‚µ
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_AFTER_SEARCH_KEY_DATA)

        End Try
    End Function


End Class
