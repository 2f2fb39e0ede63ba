' Reads counts and search-key positions from a family of shared management and search files, and
' controls the FileStreams and byte-range locks used on them. Each reading method brackets its
' work with OpenFile_Management and CloseFile_Management, which share one reference counter per
' file index, so nested calls reuse one open stream. GetSelectSearchKeyData builds a key from a
' use kind, finds the first matching key, and can walk search records forward to the N-th entry.
' Lock_Management and UnLock_Management lock one fixed-size management record by its 1-based
' number and need the management stream to be open already.
Option Explicit On


Imports System.IO

Partial Public Class NSDDataFile
    Implements System.IDisposable




#Region "検索関連"

    ''' <summary>
    ''' Finds one search key for a use kind and returns it through ObjRef_SearchKeyInfo. It returns
    ''' True only when a key was found and, for IntVal_DataCount above 1, its record was read.
    ''' Management files are opened first and closed last, and search files are opened and closed
    ''' inside that. A failure in the search step reports ERR_GET_SELECT_SEARCH_KEY_DATA1. Any other
    ''' failure reports ERR_GET_SELECT_SEARCH_KEY_DATA.
    ''' </summary>
    Private Function GetSelectSearchKeyData(ByVal IntVal_GetDataNoStyle() As NSD_SEARCH_GET_DATA_NO_STYLE _
                                                        , ByVal IntVal_UseKind As NSD_DATA_USE_KIND _
                                                        , ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO _
                                                        , ByVal IntVal_SearchInfoNo As Integer _
                                                        , ByVal ClsVal_FileInfo As NSD_DataFileInfo _
                                                        , ByRef ObjRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo _
                                                        , Optional ByVal IntVal_SSearchRecodeNo As Long = 0 _
                                                        , Optional ByVal IntVal_SearchKeyRecodeNo As Long = 0 _
                                                        , Optional ByVal IntVal_DataCount As Long = -1 _
                                                        ) As Boolean
        GetSelectSearchKeyData = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            If OpenFile_Management() Then
                Dim ClsSearchKeyFieldsInfo As New NSD_SEARCH_KEY_FIELDS_INFO
                Dim IntStyle() As NSD_SEARCH_GET_STYLE

                ' One key field is made per search field name. Each SearchData starts as Nothing,
                ' so a field with no matching entry in IntVal_GetDataNoStyle carries no search
                ' value.
                ReDim ClsSearchKeyFieldsInfo.Item(ClsVal_SearchInfo.FieldNames.Length - 1)
                For i As Integer = 0 To ClsVal_SearchInfo.FieldNames.Length - 1
                    ClsSearchKeyFieldsInfo.Item(i) = New NSD_SEARCH_KEY_FIELD_INFO

                    With ClsSearchKeyFieldsInfo.Item(i)
                        .FieldName = CStr(ClsVal_SearchInfo.FieldNames(i).Clone())
                        .SearchData = Nothing
                    End With
                Next i

                ' Entry i of IntVal_GetDataNoStyle sets the value and compare style of key field
                ' i. The value is the use kind as a two-digit, zero-padded string. For example,
                ' use kind 3 gives "03".
                ReDim IntStyle(IntVal_GetDataNoStyle.Length - 1)
                For i As Integer = 0 To IntVal_GetDataNoStyle.Length - 1
                    Select Case IntVal_GetDataNoStyle(i)
                        ' First and selected-number searches both look for the first key at or
                        ' above the use kind, so they share a starting point.
                        Case NSD_SEARCH_GET_DATA_NO_STYLE.DATA_FIRST
                            ReDim ClsSearchKeyFieldsInfo.Item(i).SearchData(0)
                            ClsSearchKeyFieldsInfo.Item(i).SearchData(0) = System.Convert.ToString(CInt(IntVal_UseKind)).PadLeft(2, "0"c)
                            IntStyle(i) = NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                        Case NSD_SEARCH_GET_DATA_NO_STYLE.DATA_LAST
                            ReDim ClsSearchKeyFieldsInfo.Item(i).SearchData(0)
                            ' The last entry of a kind is found as the greatest key below the next
                            ' kind. For use kind 3 this searches for keys less than "04", which
                            ' stops at the last "03" key.
                            ClsSearchKeyFieldsInfo.Item(i).SearchData(0) = System.Convert.ToString(CInt(IntVal_UseKind) + 1).PadLeft(2, "0"c)
                            IntStyle(i) = NSD_SEARCH_GET_STYLE.GET_LT
                        Case NSD_SEARCH_GET_DATA_NO_STYLE.DATA_SELECT_NO
                            ReDim ClsSearchKeyFieldsInfo.Item(i).SearchData(0)
                            ClsSearchKeyFieldsInfo.Item(i).SearchData(0) = System.Convert.ToString(CInt(IntVal_UseKind)).PadLeft(2, "0"c)
                            IntStyle(i) = NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                        Case Else
                            ' なにもしない
                    End Select
                Next i

                ' The string values are converted into the file's data-class key layout before the
                ' argument info is built. The search files are then opened for that argument's
                ' file info.
                Dim SearchDataconv As Object = SetDataClassSearchKeyData(ClsVal_FileInfo, ClsSearchKeyFieldsInfo)
                Dim ClsArgInfo As New NSD_SEARCH_ARGUMENT_INFO
                ClsArgInfo = GetArgumentInfo(ClsVal_FileInfo, IntVal_SearchInfoNo, 0, SearchDataconv, ClsVal_SearchInfo, Nothing, -1)
                ' Every search file opened here is closed in the Finally below, whether or not a
                ' key is found.
                OpenSearchFileAll(ClsArgInfo.FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo)
                Try


                    Try
                        Dim IntGetSearchKeyCount As Integer = 1
                        Dim ClsGetSearchKeyInfo() As NSD_DATA_SearchKeyInfo = Nothing
                        ' Exactly one key is asked for (count 1), in the small-first direction.
                        ' Index 0 of the result array is the match used from here on.
                        If GetInputSearchKeyData(ClsArgInfo, IntStyle, ClsVal_SearchInfo, IntVal_SearchInfoNo, ClsGetSearchKeyInfo, IntGetSearchKeyCount, NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) Then
                            ' A data count of 1 or less, including the default -1, keeps the first
                            ' match as it is. Only larger counts walk forward to a later entry.
                            If IntVal_DataCount > 1 Then
                                Dim IntCount As Long = IntVal_DataCount
                                If IntCount <= 0 Then
                                    Exit Try
                                End If

                                Dim ClsSearchManagementInfo As New NSD_DATA_SearchManagementInfo
                                ' Search management records are numbered from 1, so search info
                                ' number n is read as record n + 1. Its record count bounds the
                                ' walk below.
                                Call ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.SearchManagementFileNo, CType(IntVal_SearchInfoNo + 1, NSD_FILE_MANAGEMENT_RECODE_INFO), ClsSearchManagementInfo)

                                Dim ClsSearchRecodeInfo As New NSD_DATA_SearchRecodeInfo
                                Dim IntDataRecodeNo As Long = IntVal_SearchKeyRecodeNo
                                Dim IntSSearchRecodeNo As Long = IntVal_SSearchRecodeNo
                                Dim IntSearchRecodeCount As Integer = 0
                                ' Each search record covers a run of key records from Start to
                                ' End. The walk subtracts whole runs from the remaining count
                                ' until the count falls inside a run. Counting begins at the start
                                ' of the run holding the first match. If the runs run out first,
                                ' the record number stays at IntVal_SearchKeyRecodeNo.
                                For i As Long = ClsGetSearchKeyInfo(0).Int64_SSearchRecodeNo To ClsSearchManagementInfo.Int64_SearchManagementRecodeCount
                                    If GetSearchRecode(ClsVal_FileInfo, ClsVal_SearchInfo, i, ClsSearchRecodeInfo, IntVal_SearchInfoNo) = False Then
                                        Exit Try
                                    End If

                                    IntSSearchRecodeNo = i
                                    IntSearchRecodeCount = CInt(ClsSearchRecodeInfo.Int64_EndRecodeNo - ClsSearchRecodeInfo.Int64_StartRecodeNo + 1)

                                    ' Example: count 5 with runs of 3 then 4. The first run leaves
                                    ' 5 - 3 = 2. In the second run 2 - 4 is below zero, so the
                                    ' target is that run's Start + 1.
                                    If IntCount - IntSearchRecodeCount < 0 Then
                                        IntDataRecodeNo = ClsSearchRecodeInfo.Int64_StartRecodeNo + (IntCount - 1)
                                        Exit For
                                    ElseIf IntCount - IntSearchRecodeCount = 0 Then
                                        IntDataRecodeNo = ClsSearchRecodeInfo.Int64_EndRecodeNo
                                        Exit For
                                    Else
                                        IntCount = IntCount - IntSearchRecodeCount
                                    End If

                                Next i

                                ' The key data at the chosen record replaces the first match. The
                                ' search-record and key-record numbers are then saved in it, so
                                ' the caller can continue from that position.
                                If GetSearchKeyData(ClsVal_FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo, IntDataRecodeNo, ClsGetSearchKeyInfo(0)) = False Then
                                    Exit Try
                                End If

                                ClsGetSearchKeyInfo(0).Int64_SSearchRecodeNo = IntSSearchRecodeNo
                                ClsGetSearchKeyInfo(0).Int64_SearchKeyRecodeNo = IntDataRecodeNo
                            End If

                            ObjRef_SearchKeyInfo = ClsGetSearchKeyInfo(0)

                            GetSelectSearchKeyData = True

                        End If
                    Catch ex As Exception
                        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SELECT_SEARCH_KEY_DATA1)
                    End Try
                Finally
                    CloseSearchFileAll(ClsArgInfo.FileInfo, IntVal_SearchInfoNo)
                End Try
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SELECT_SEARCH_KEY_DATA)
        Finally
            Call CloseFile_Management()
        End Try
    End Function


    Public Function GetSearchDataList(ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO _
                                                , ByVal ClsVal_FileInfo As NSD_DataFileInfo _
                                                , ByRef IntRef_IDList() As Long _
                                                ) As Boolean
        GetSearchDataList = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            GetSearchDataList = True

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Checks compare results against the requested compare styles and returns an index. It returns
    ''' 0 when there are no results or just one. Otherwise it returns the first index whose result
    ''' falls outside its requested style, or the last index when every result fits. A return of 0
    ''' can therefore mean either a mismatch at index 0 or too little input.
    ''' </summary>
    Private Function GetStyleCheckNo(ByVal IntVal_GetStyle() As NSD_SEARCH_GET_STYLE, ByVal IntVal_RetStyle() As NSD_COMPEA_RET_STYLE) As Integer
        GetStyleCheckNo = 0

        Try
            If IntVal_RetStyle Is Nothing OrElse IntVal_RetStyle.Length <= 1 Then
                Exit Try
            End If

            Dim IntGetEndIndex As Integer = -1
            If Not (IntVal_GetStyle Is Nothing) Then
                IntGetEndIndex = IntVal_GetStyle.Length - 1
            End If
            Dim IntRetIndex As Integer = 0
            Dim BlnRetFlg As Boolean = True
            For IntGetIndex As Integer = 0 To IntVal_RetStyle.Length - 1
                IntRetIndex = IntGetIndex
                If IntGetIndex <= IntGetEndIndex Then
                    ' Only the low 12 bits of the requested style are compared, so any higher bits
                    ' in it do not change the match.
                    Dim ObjGetStyle As NSD_SEARCH_GET_STYLE = IntVal_GetStyle(IntGetIndex) And &HFFF
                    Select Case IntVal_RetStyle(IntGetIndex)
                        ' A greater-than result fits a request for greater, greater-or-equal, or
                        ' not-equal. Any other request means the search has left its range.
                        Case NSD_COMPEA_RET_STYLE.STYLE_GT
                            Select Case ObjGetStyle
                                Case NSD_SEARCH_GET_STYLE.GET_GT, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL, NSD_SEARCH_GET_STYLE.GET_NOT_EQUAL
                                    ' 範囲内の場合はスキップ
                                Case Else
                                    ' 範囲外の検索の為検索終了
                                    BlnRetFlg = False
                                    GetStyleCheckNo = IntGetIndex
                                    Exit For
                            End Select
                        Case NSD_COMPEA_RET_STYLE.STYLE_LT
                            Select Case ObjGetStyle
                                Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, NSD_SEARCH_GET_STYLE.GET_NOT_EQUAL
                                    ' 範囲内の場合はスキップ
                                Case Else
                                    ' 範囲外の検索の為検索終了
                                    BlnRetFlg = False
                                    GetStyleCheckNo = IntGetIndex
                                    Exit For
                            End Select
                        ' An equal result fits every style that accepts equality, including
                        ' first-equal and last-equal.
                        Case NSD_COMPEA_RET_STYLE.STYLE_EQUAL
                            Select Case ObjGetStyle
                                Case NSD_SEARCH_GET_STYLE.GET_EQUAL, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL, NSD_SEARCH_GET_STYLE.GET_FIRST_EQUAL, NSD_SEARCH_GET_STYLE.GET_LAST_EQUAL
                                    ' 範囲内の場合はスキップ
                                Case Else
                                    ' 範囲外の検索の為検索終了
                                    BlnRetFlg = False
                                    GetStyleCheckNo = IntGetIndex
                                    Exit For
                            End Select
                        Case Else
                            ' キーデータ
                    End Select
                Else
                    ' Results beyond the requested styles must be key data or equal (an equal key
                    ' goes on to the next key). Any other result ends the check at that index.
                    If IntVal_RetStyle(IntGetIndex) <> NSD_COMPEA_RET_STYLE.STYLE_KEY AndAlso IntVal_RetStyle(IntGetIndex) <> NSD_COMPEA_RET_STYLE.STYLE_EQUAL Then
                        BlnRetFlg = False
                        GetStyleCheckNo = IntGetIndex
                        Exit For

                    End If
                End If
            Next IntGetIndex

            ' Example: requested {GET_GT_EQUAL} and results {STYLE_GT, STYLE_KEY}. Index 0 fits
            ' and index 1 is key data, so 1 is returned. Results {STYLE_LT, STYLE_KEY} would
            ' return 0 instead.
            If BlnRetFlg = True Then
                GetStyleCheckNo = IntRetIndex
            End If
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' データ数取得
    ''' </summary>
    ''' <param name="ClsVal_FileInfo"></param>
    ''' <param name="IntVal_UseKind"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDataCount(ByVal ClsVal_FileInfo As NSD_DataFileInfo, Optional ByVal IntVal_UseKind As NSD_DATA_USE_KIND = NSD_DATA_USE_KIND.USE_UNKNOWN) As Long
        ' -1 is returned when the count cannot be read, or when memory search has no list or
        ' search info.
        GetDataCount = -1

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try


            ' File-based data reads its counts from the management record. Memory-search data
            ' counts the entries of an in-memory list.
            If ClsVal_FileInfo.IsMemorySearch = False Then

                Try
                    'データ登録数取得

                    If OpenFile_Management() Then

                        Dim ClsDataManagementInfo As New NSD_DATA_ManagementInfo
                        Dim ClsDataManagementInfoEx As New NSD_DATA_ManagementInfo

                        ' The server-side management record of this data file is read. The use
                        ' kind then picks one of its counters.
                        Call ReadWrite_Management(NSD_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.FileNo, NSD_FILE_STATE.STATE_SERVER, ClsDataManagementInfo, ClsDataManagementInfoEx)
                        Select Case IntVal_UseKind
                            Case NSD_DATA_USE_KIND.USE_OK
                                GetDataCount = ClsDataManagementInfo.Int64_DataUseCount
                            Case NSD_DATA_USE_KIND.USE_STOP
                                GetDataCount = ClsDataManagementInfo.Int64_DataStopCount
                            Case NSD_DATA_USE_KIND.USE_DELETE
                                GetDataCount = ClsDataManagementInfo.Int64_DataDeleteCount
                            Case NSD_DATA_USE_KIND.USE_ALL
                                ' USE_ALL adds the three counters. For example, 10 in use, 2
                                ' stopped and 3 deleted give 15. Any kind not listed returns the
                                ' active data count.
                                GetDataCount = ClsDataManagementInfo.Int64_DataUseCount + ClsDataManagementInfo.Int64_DataStopCount + ClsDataManagementInfo.Int64_DataDeleteCount
                            Case Else
                                GetDataCount = ClsDataManagementInfo.Int64_ActiveDataCount
                        End Select

                    End If
                Catch ex As Exception
                    SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_DATA_COUNT1)
                Finally
                    Call CloseFile_Management()
                End Try

            Else
                ' The in-memory count is the size of the list chosen by the first search info's
                ' Index.
                If ClsVal_FileInfo.SearchDataList IsNot Nothing AndAlso Not ClsVal_FileInfo.SearchInfo Is Nothing Then

                    'データ登録数取得

                    GetDataCount = ClsVal_FileInfo.SearchDataList(ClsVal_FileInfo.SearchInfo(0).Index).Count

                End If
            End If

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_DATA_COUNT)
        End Try

    End Function


    ''' <summary>
    ''' フィールドの最大値を取得
    ''' </summary>
    ''' <param name="Val_Field"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetFieldTypeMaxValue(ByVal Val_Field As Reflection.FieldInfo) As Object
        ' Nothing is returned for a type outside the System namespace, and for a name no case
        ' matches.
        GetFieldTypeMaxValue = Nothing

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim BlnSys As Boolean = False

            ' The field type's full name is upper-cased. Array types are reduced to their element
            ' type, and the "SYSTEM." prefix is stripped. For example, Int32[] becomes "INT32".
            Dim StrFieldType As String = Val_Field.FieldType.FullName.ToUpper

            If Val_Field.FieldType.IsEnum Then
                ' An enum's base type is System.Enum, so every enum arrives at the "ENUM" case
                ' below.
                StrFieldType = Val_Field.FieldType.BaseType.FullName.ToUpper
            End If

            If StrFieldType.EndsWith("[]") Then
                StrFieldType = StrFieldType.Substring(0, StrFieldType.Length - 2)
            End If

            If StrFieldType.StartsWith("SYSTEM.") Then
                StrFieldType = StrFieldType.Substring(7)
                BlnSys = True
            End If

            If BlnSys Then
                Dim BlnCheck As Boolean = False

                '順番に処理しないとバグる
                Do
                    BlnCheck = False
                    Select Case StrFieldType
                        Case "ENUM"
                            ' For an enum, the field's own name up to its first underscore is used
                            ' as the type name, and the match runs again. A field named
                            ' "Int32_Kind" would be handled as "INT32". This is why VB-style names
                            ' such as "INTEGER" and "LONG" also have cases.
                            StrFieldType = Val_Field.Name.ToUpper.Split("_"c)(0)
                            BlnCheck = True

                        Case "BYTE"
                            GetFieldTypeMaxValue = CType(255, Byte)

                        Case "SBYTE"
                            GetFieldTypeMaxValue = CSByte(127)

                        Case "USHORT"
                            GetFieldTypeMaxValue = CType(65535, UShort)

                        Case "SHORT"
                            GetFieldTypeMaxValue = CShort(32767)

                        Case "UINTEGER"
                            ' The branch is chosen by the size Marshal reports for the type. A
                            ' 4-byte size gives UInt32.MaxValue.
                            Select Case System.Runtime.InteropServices.Marshal.SizeOf(CType(0, UInteger))
                                Case 4
                                    GetFieldTypeMaxValue = CType(4294967295, UInteger)
                                Case 8
                                    GetFieldTypeMaxValue = 18446744073709551615UL
                                Case Is > 8
                                    GetFieldTypeMaxValue = 18446744073709551615UL
                                Case Else
                                    GetFieldTypeMaxValue = CType(4294967295, UInteger)
                            End Select
                        Case "INTEGER"
                            Select Case System.Runtime.InteropServices.Marshal.SizeOf(0)
                                Case 4
                                    GetFieldTypeMaxValue = CInt(2147483647)
                                Case 8
                                    GetFieldTypeMaxValue = CLng(9223372036854775807)
                                Case Is > 8
                                    GetFieldTypeMaxValue = CLng(9223372036854775807)
                                Case Else
                                    GetFieldTypeMaxValue = CInt(2147483647)
                            End Select

                        Case "ULONG"
                            GetFieldTypeMaxValue = 18446744073709551615UL

                        Case "LONG", "INT64"
                            GetFieldTypeMaxValue = CLng(9223372036854775807)

                        Case "SINGLE"
                            GetFieldTypeMaxValue = CType(3.40282347E+38, Single)

                        Case "DOUBLE"
                            GetFieldTypeMaxValue = CDbl(1.7976931348623157E+308)

                        Case "CHAR"
                            ' Strings and chars both use the single highest UTF-16 code unit as
                            ' their maximum.
                            GetFieldTypeMaxValue = ChrW(65535)

                        Case "STRING"
                            GetFieldTypeMaxValue = ChrW(65535)

                        Case "BOOLEAN"
                            GetFieldTypeMaxValue = True

                        Case "DATE", "DATETIME"
                            GetFieldTypeMaxValue = DateTime.MaxValue

                        Case "DECIMAL"
                            ' All three 32-bit parts set to -1, positive, with scale 0, is
                            ' Decimal.MaxValue.
                            GetFieldTypeMaxValue = New Decimal(-1, -1, -1, False, 0)

                        Case "INT16"
                            GetFieldTypeMaxValue = CShort(32767)

                        Case "INT32"
                            GetFieldTypeMaxValue = CInt(2147483647)

                        Case "UINT16"
                            GetFieldTypeMaxValue = CType(65535, UInt16)

                        Case "UINT32"
                            GetFieldTypeMaxValue = CType(4294967295, UInt32)

                        Case "UINT64"
                            GetFieldTypeMaxValue = 18446744073709551615UL

                        Case "INTPTR"
                            GetFieldTypeMaxValue = CLng(9223372036854775807)

                        Case "UINTPTR"
                            GetFieldTypeMaxValue = 18446744073709551615UL

                    End Select
                Loop While BlnCheck
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_FIELD_TYPE_MAX_VALUE)
        End Try
    End Function
#End Region

#Region " ファイルオブジェクト制御 "

    ''' <summary>
    ''' ファイルストリームを作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OpenFile_Management() As Boolean
        ' Opens the management file streams that are not open yet and increments each file's open
        ' counter. Each successful call must be matched by one CloseFile_Management call. A
        ' missing server or client folder stops the call with its own error number.
        OpenFile_Management = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' The loop covers every file number from File_Management through
            ' File_ClientManagement. Only those two ends need a folder check.
            For i As NSD_FILE_NO = NSD_FILE_NO.File_Management To NSD_FILE_NO.File_ClientManagement
                If ClsPrv_FileStream(i) Is Nothing Then
                    Select Case i
                        Case NSD_FILE_NO.File_Management
                            If ClsPrv_ServerFolder Is Nothing Then
                                SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_NOT_SERVER_FOLDER)
                                Exit Try
                            End If

                        Case NSD_FILE_NO.File_ClientManagement
                            If ClsPrv_ClientFolder Is Nothing Then
                                SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_NOT_CLIENT_FOLDER)
                                Exit Try
                            End If

                    End Select

                    ' The streams open in read/write mode, and the file is created if it is
                    ' missing. Other handles may also read and write the files, which is why
                    ' records are guarded with Lock_Management. Random-access options suit
                    ' per-record positioning.
                    ClsPrv_FileStream(i) = New FileStream(ClsPrv_FileInfo(i).FullPath, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite, 8, FileOptions.RandomAccess)
                End If

                ' The counter is incremented even when the stream was already open. Nested
                ' open/close pairs therefore close the stream only at the outermost close.
                IntPrv_OpenFileStreamClassCounter(i) += 1
            Next i


            OpenFile_Management = True

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_MANAGEMENT_NOT_OPEN)
        End Try
    End Function

    ''' <summary>
    ''' ファイルストリームをリリース
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CloseFile_Management() As Boolean
        ' Decrements each file's open counter, and closes and releases the stream when the counter
        ' reaches zero.
        CloseFile_Management = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            For i As NSD_FILE_NO = NSD_FILE_NO.File_Management To NSD_FILE_NO.File_ClientManagement

                IntPrv_OpenFileStreamClassCounter(i) -= 1

                If IntPrv_OpenFileStreamClassCounter(i) <= 0 Then
                    If Not ClsPrv_FileStream(i) Is Nothing Then
                        ClsPrv_FileStream(i).Close()
                        ClsPrv_FileStream(i).Dispose()
                        ClsPrv_FileStream(i) = Nothing
                    End If
                    ' The counter is reset to 0 so that an extra close cannot push it below zero.
                    IntPrv_OpenFileStreamClassCounter(i) = 0
                End If
            Next i
            CloseFile_Management = True

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_MANAGEMENT_NOT_CLOSE)
        End Try
    End Function

    ''' <summary>
    ''' Locks one management record, numbered from 1, with a byte-range lock on the open management
    ''' stream. An IOException is taken as a lock held elsewhere and retried. Any other exception
    ''' ends the attempts at once.
    ''' </summary>
    Public Function Lock_Management(ByVal IntVal_LockRecode As Integer) As Boolean
        Lock_Management = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            If ClsPrv_FileStream(NSD_FILE_NO.File_Management) Is Nothing Then
                SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_MANAGEMENT_NOT_OPEN)
            Else
                ' The record's byte offset is the block size times (record - 1). For example, a
                ' 64-byte block and record 3 lock bytes 128 to 191.
                Dim IntPos As Integer = ClsPrv_FileInfo(NSD_FILE_NO.File_Management).OneDataBlockSize * (IntVal_LockRecode - 1)

                ' The lock is tried at most IntPrv_LockRetryCount + 1 times. With a retry count of
                ' 2, three attempts are made, with a sleep after each of the first two failures.
                Dim IntCounter As Integer = IntPrv_LockRetryCount + 1
                Do
                    Try
                        ClsPrv_FileStream(NSD_FILE_NO.File_Management).Lock(IntPos, ClsPrv_FileInfo(NSD_FILE_NO.File_Management).OneDataBlockSize)
                        Lock_Management = True
                        Exit Do

                    Catch ex As IOException
                        IntCounter -= 1
                    Catch ex As Exception
                        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_NOT_LOCK_ERR)
                        Exit Do
                    End Try

                    ' When the attempts are used up, the loop ends with the result still False.
                    If IntCounter <= 0 Then
                        Exit Do
                    Else
                        If IntPrv_LockRetryTime > 0 Then
                            System.Threading.Thread.Sleep(IntPrv_LockRetryTime)
                        End If
                    End If
                Loop
            End If

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_NOT_LOCK_ERR)
        Finally
            ' Every failed lock, whatever the cause, also reports ERR_NOT_LOCK.
            If Lock_Management = False Then
                SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_NOT_LOCK)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Releases the byte range locked by Lock_Management for the same record number.
    ''' </summary>
    Public Function UnLock_Management(ByVal IntVal_LockRecode As Integer) As Boolean
        UnLock_Management = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            If ClsPrv_FileStream(NSD_FILE_NO.File_Management) Is Nothing Then
                SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_MANAGEMENT_NOT_OPEN)
            Else
                ' The offset and length must be the same as in Lock_Management, so the released
                ' range matches the locked one.
                Dim IntPos As Integer = ClsPrv_FileInfo(NSD_FILE_NO.File_Management).OneDataBlockSize * (IntVal_LockRecode - 1)

                ClsPrv_FileStream(NSD_FILE_NO.File_Management).Unlock(IntPos, ClsPrv_FileInfo(NSD_FILE_NO.File_Management).OneDataBlockSize)
                UnLock_Management = True
            End If

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_NOT_UNLOCK)
        End Try
    End Function

#End Region

End Class 'NSDDataFile
