' Searches in-memory sorted search lists of a data file for record numbers, and maps file names
' and reflected field types to values the class uses elsewhere. CheckSearchArgument turns a search
' key name into a position in the file's SearchName array. The first, selected and last lookups
' then read the record number stored at a position in the matching SearchDataList entry.
' GetSearchData_RecodeList walks one such list from a start position, in the direction of the
' first sort type, matches each row's key items against a search key and collects record numbers;
' when a count limit stops it, it saves a resume position in the search argument. Every function
' first sets the error number to ERR_SUCCESS and starts from a failure result, and on an exception
' it records its own error number instead of throwing, so callers must check both the return value
' and the error number.
Option Compare Binary
Option Explicit On
Option Infer Off

Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Partial Public Class NSDDataFile
    Implements System.IDisposable

#Region "設定インタフェース"

#End Region

#Region "定数の定義"

#End Region

#Region "変数の定義"

#End Region

#Region "競合回避機能"
    'SearchData_Compare - SearchData関連
    Private Function SearchData_Compare(ByVal ObjVal_SearchData As Object, ByVal ObjVal_SourceData As Object, ByVal ClsVal_SearchArgument As NSD_SEARCH_DATA_ARGUMENT) As Boolean
        ' The operands are compared late bound as Object, and Option Compare Binary makes string
        ' comparisons ordinal and case-sensitive. GET_LT is True when the source is below the
        ' search value (search 5, source 3 gives True), and GET_GT is the reverse. GET_CONTAIN and
        ' GET_NOTCONTAIN are plain equality and inequality here. GET_FIRST_EQUAL and
        ' GET_LAST_EQUAL test whether the search text starts or ends with the source text. A style
        ' not listed leaves False.
        SearchData_Compare = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Select Case ClsVal_SearchArgument.Int32_GetStyle
                Case NSD_SEARCH_GET_STYLE.GET_EQUAL
                    SearchData_Compare = (ObjVal_SearchData = ObjVal_SourceData)
                Case NSD_SEARCH_GET_STYLE.GET_LT
                    SearchData_Compare = (ObjVal_SearchData > ObjVal_SourceData)
                Case NSD_SEARCH_GET_STYLE.GET_GT
                    SearchData_Compare = (ObjVal_SearchData < ObjVal_SourceData)
                Case NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                    SearchData_Compare = (ObjVal_SearchData >= ObjVal_SourceData)
                Case NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                    SearchData_Compare = (ObjVal_SearchData <= ObjVal_SourceData)
                Case NSD_SEARCH_GET_STYLE.GET_NOT_EQUAL
                    SearchData_Compare = (ObjVal_SearchData <> ObjVal_SourceData)
                Case NSD_SEARCH_GET_STYLE.GET_CONTAIN
                    SearchData_Compare = (ObjVal_SearchData = ObjVal_SourceData)
                Case NSD_SEARCH_GET_STYLE.GET_NOTCONTAIN
                    SearchData_Compare = (ObjVal_SearchData <> ObjVal_SourceData)
                Case NSD_SEARCH_GET_STYLE.GET_FIRST_EQUAL
                    SearchData_Compare = ObjVal_SearchData.ToString.StartsWith(ObjVal_SourceData.ToString)
                Case NSD_SEARCH_GET_STYLE.GET_LAST_EQUAL
                    SearchData_Compare = ObjVal_SearchData.ToString.EndsWith(ObjVal_SourceData.ToString)
            End Select
        Catch ex As Exception
            ' A comparison that throws returns False with this error number, for example a Nothing
            ' operand for the prefix and suffix styles, or two types that cannot be compared.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_DATA_COMPARE)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the scan finishes, even with no matches; in that case Int64Ref_RecodeNo is
    ''' left Nothing rather than an empty array. A thrown exception returns False and keeps whatever
    ''' records were gathered so far, for example a start position outside the list or a StartID
    ''' beyond the Integer range.
    ''' </summary>
    Public Function GetSearchData_RecodeList(ByVal Int64Val_StartID As Long, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ClsRef_SearchArgument As NSD_SEARCH_DATA_ARGUMENT, ByVal ClsVal_SearchKey As NSD_SEARCH_DATA_INFO, ByRef Int64Ref_RecodeNo() As Long) As Boolean
        GetSearchData_RecodeList = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim Int32_StartIndex As Integer, Int32_EndIndex As Integer, Int32_Add As Integer
            Int32_StartIndex = 0
            Int32_EndIndex = ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).Count - 1

            ' Int32_Sub is the index of the last key item compared, so ItemLoopMax 3 gives items 0
            ' to 2.
            Dim Int32_Sub As Integer = ClsRef_SearchArgument.Int32_ItemLoopMax - 1
            Dim Int32_GetCount As Integer = ClsRef_SearchArgument.Int32_GetCount
            ' Becomes True once any key item is actually compared on any row, and decides below
            ' whether the no-key fallback runs.
            Dim Bln_CheckFlag As Boolean = False

            ' Cleared so that each call returns only its own matches.
            Int64Ref_RecodeNo = Nothing
            Dim i As Integer = 0
            Dim k As Integer, l As Integer

            '---------------------------------------------------------------------------------------------
            '最初の一件を見つける
            Select Case ClsRef_SearchArgument.Int32_SortType(0)
                ' The first sort type sets the scan direction. Ascending walks from the start
                ' position up to the last entry, and descending walks down to entry 0.
                Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.ASC
                    Int32_StartIndex = CInt(Int64Val_StartID)
                    Int32_EndIndex = ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).Count - 1
                    Int32_Add = 1
                Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.DESC
                    Int32_StartIndex = CInt(Int64Val_StartID)
                    Int32_EndIndex = 0
                    Int32_Add = -1
            End Select
            ' A start of -1 resumes from the position saved by an earlier call that hit its count
            ' limit. With DESC the saved value is one below the last returned row.
            If Int32_StartIndex = -1 Then Int32_StartIndex = CInt(ClsRef_SearchArgument.Int64_SearchID)

            ' When the last item check is off, the final key item is left out, so ItemLoopMax 3
            ' compares items 0 and 1 only. A single-item key (Int32_Sub 0) is not reduced.
            If ClsRef_SearchArgument.Bln_LastItemChcek = False AndAlso Int32_Sub <> 0 Then
                Int32_Sub -= 1
            End If

            For k = Int32_StartIndex To Int32_EndIndex Step Int32_Add
                ' Ends True only if at least one key item was compared and every compared item
                ' matched. A row whose key items are all Nothing, or empty on string columns,
                ' counts as not matching.
                Dim BlnVal_CheckFlag2 As Boolean = False
                For l = 0 To Int32_Sub
                    ' A Nothing key item, or an empty one on a string-typed column, acts as a
                    ' wildcard and is skipped.
                    If ClsVal_SearchKey.Item(l) IsNot Nothing Then
                        Select Case ClsVal_FileInfo.SearchDataInfo(ClsRef_SearchArgument.Int32_SearchDataListIndex).SearchType(l).Name.ToUpper
                            Case "STRING"
                                ' Continue For here moves to the next key item, not to the next
                                ' row.
                                If String.IsNullOrEmpty(CStr(ClsVal_SearchKey.Item(l))) Then Continue For
                        End Select

                        Bln_CheckFlag = True

                        ' Item l of the row's sort key is read, so the key item positions must
                        ' line up with the SearchType positions of the same list.
                        Dim Data_Value As Object = ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).GetKey(k).Item(l)

                        Dim BlnVal_Compare As Boolean = False
                        ' Both branches pass the values through CStr, so non-string columns are
                        ' compared in their string form.
                        Select Case ClsVal_FileInfo.SearchDataInfo(ClsRef_SearchArgument.Int32_SearchDataListIndex).SearchType(l).Name.ToUpper
                            Case "STRING"
                                BlnVal_Compare = SearchData_StringCompare(CStr(ClsVal_SearchKey.Item(l)), CStr(Data_Value), ClsRef_SearchArgument)
                            Case Else
                                BlnVal_Compare = SearchData_StringCompare(CStr(ClsVal_SearchKey.Item(l)), CStr(Data_Value), ClsRef_SearchArgument)
                        End Select

                        ' The first failing item ends the item loop, so CheckFlag2 is False for
                        ' that row even if earlier items matched.
                        If BlnVal_Compare Then
                            BlnVal_CheckFlag2 = True
                        Else
                            BlnVal_CheckFlag2 = False
                            Exit For
                        End If
                    End If
                Next
                If BlnVal_CheckFlag2 Then
                    ' The array grows by one slot per match through ReDim Preserve. The stored
                    ' number is the row's value in the list, not its position.
                    ReDim Preserve Int64Ref_RecodeNo(i)
                    Int64Ref_RecodeNo(i) = CLng(ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).GetValueList.Item(k))
                    '---------------------------------------------------------------------------------
                    i += 1
                    ' Int32_GetCount -1 means no limit. When the limit is reached, k + Int32_Add is
                    ' saved so a later call with start -1 carries on from there. Example: GetCount 10,
                    ' start 0, matches at 0 to 9 gives Int64_SearchID 10.
                    If Int32_GetCount <> -1 AndAlso Int32_GetCount = i Then
                        '取得数が指定されている場合
                        ClsRef_SearchArgument.Int64_SearchID = k + Int32_Add
                        ' If the loop ends without reaching the limit, Int64_SearchID is not
                        ' written and keeps the value it had.
                        Exit For
                    End If
                Else
                    ' For EQUAL, LT, GT and unlisted styles, the first non-matching row ends the
                    ' scan, so only the run of matches that begins at the start position is
                    ' returned. The other styles skip the row and keep scanning to the end.
                    Select Case ClsRef_SearchArgument.Int32_GetStyle
                        Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                            Exit For
                        Case NSD_SEARCH_GET_STYLE.GET_EQUAL
                            Exit For
                        Case NSD_SEARCH_GET_STYLE.GET_GT, NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                            Exit For
                        Case NSD_SEARCH_GET_STYLE.GET_NOT_EQUAL
                            Continue For
                        Case NSD_SEARCH_GET_STYLE.GET_CONTAIN
                            Continue For
                        Case NSD_SEARCH_GET_STYLE.GET_NOTCONTAIN
                            Continue For
                        Case NSD_SEARCH_GET_STYLE.GET_FIRST_EQUAL
                            Continue For
                        Case NSD_SEARCH_GET_STYLE.GET_LAST_EQUAL
                            Continue For
                        Case Else
                            Exit For
                    End Select
                End If
            Next
            ' When no key item was compared at all, LT and LT_EQUAL searches return every row from
            ' the start position in scan order and still keep the count limit. Other styles return
            ' no records.
            If Bln_CheckFlag = False Then
                Select Case ClsRef_SearchArgument.Int32_GetStyle
                    Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                        For k = Int32_StartIndex To Int32_EndIndex Step Int32_Add
                            ReDim Preserve Int64Ref_RecodeNo(i)
                            Int64Ref_RecodeNo(i) = CLng(ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).GetValueList.Item(k))
                            i += 1
                            If Int32_GetCount <> -1 AndAlso Int32_GetCount = i Then
                                ' The resume position saved here is k + 1 in both directions. For
                                ' example, GetCount 5 starting at 0 ascending saves 5.
                                ClsRef_SearchArgument.Int64_SearchID = k + 1
                                Exit For
                            End If
                        Next
                End Select
            End If
            '---------------------------------------------------------------------------------------------
            GetSearchData_RecodeList = True
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_DATA_RECODE_LIST)
        End Try
    End Function

    '探索キーで検索する時の関数
    Private Function GetFirstData_MemorySearch(ByVal StrVal_SearchKeyName As String, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef Int64Ref_RecodeNo As Long) As Boolean
        GetFirstData_MemorySearch = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            ' -1 is the result when the key's list is empty. An unknown key name also leaves -1
            ' but returns False.
            Int64Ref_RecodeNo = -1
            Dim ClsVal_SearchArgument As NSD_SEARCH_DATA_ARGUMENT
            ' This instance is replaced by a new one inside CheckSearchArgument, which also fills
            ' in the list index.
            ClsVal_SearchArgument = New NSD_SEARCH_DATA_ARGUMENT
            Dim BlnVal_DataNothing As Boolean
            If CheckSearchArgument(StrVal_SearchKeyName, ClsVal_FileInfo, ClsVal_SearchArgument, BlnVal_DataNothing) Then
                If BlnVal_DataNothing = True Then
                    GetFirstData_MemorySearch = True
                    Exit Function '------------------------------------------------>>
                End If
                ' GetByIndex(0) is the value of the lowest-sorted key, which is the record number
                ' of the first entry.
                Int64Ref_RecodeNo = CLng(ClsVal_FileInfo.SearchDataList(ClsVal_SearchArgument.Int32_SearchDataListIndex).GetByIndex(0))
                GetFirstData_MemorySearch = True
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_FIRST_DATA_MEMORY_SEARCH)
        End Try
    End Function

    '探索キーで検索する時の関数
    Public Function GetSelectNoData_MemorySearch(ByVal StrVal_SearchKeyName As String, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_IndexNo As Integer, ByRef Int64Ref_RecodeNo As Long) As Boolean
        GetSelectNoData_MemorySearch = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Int64Ref_RecodeNo = -1
            Dim ClsVal_SearchArgument As NSD_SEARCH_DATA_ARGUMENT
            ClsVal_SearchArgument = New NSD_SEARCH_DATA_ARGUMENT
            Dim BlnVal_DataNothing As Boolean
            If CheckSearchArgument(StrVal_SearchKeyName, ClsVal_FileInfo, ClsVal_SearchArgument, BlnVal_DataNothing) Then
                If BlnVal_DataNothing = True Then
                    GetSelectNoData_MemorySearch = True
                    Exit Function '------------------------------------------------>>
                End If
                ' An index at or past the end leaves -1 and still returns True; for example, Count
                ' 3 with IndexNo 3 gives -1.
                If ClsVal_FileInfo.SearchDataList(ClsVal_SearchArgument.Int32_SearchDataListIndex).Count > IntVal_IndexNo Then
                    Int64Ref_RecodeNo = CLng(ClsVal_FileInfo.SearchDataList(ClsVal_SearchArgument.Int32_SearchDataListIndex).GetByIndex(IntVal_IndexNo))
                End If
                GetSelectNoData_MemorySearch = True
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SELECT_NO_DATA_MEMORY_SEARCH)
        End Try
    End Function

    '探索キーで検索する時の関数
    Public Function GetLastData_MemorySearch(ByVal StrVal_SearchKeyName As String, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef Int64Ref_RecodeNo As Long) As Boolean
        GetLastData_MemorySearch = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Int64Ref_RecodeNo = -1
            Dim ClsVal_SearchArgument As NSD_SEARCH_DATA_ARGUMENT
            ClsVal_SearchArgument = New NSD_SEARCH_DATA_ARGUMENT
            Dim BlnVal_DataNothing As Boolean
            If CheckSearchArgument(StrVal_SearchKeyName, ClsVal_FileInfo, ClsVal_SearchArgument, BlnVal_DataNothing) Then
                If BlnVal_DataNothing = True Then
                    GetLastData_MemorySearch = True
                    Exit Function '------------------------------------------------>>
                End If
                With ClsVal_FileInfo.SearchDataList(ClsVal_SearchArgument.Int32_SearchDataListIndex)
                    ' Count is at least 1 here because an empty list already returned above, so
                    ' Count - 1 is the last entry.
                    Int64Ref_RecodeNo = CLng(.GetByIndex(.Count - 1))
                End With
                GetLastData_MemorySearch = True
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_LAST_DATA_MEMORY_SEARCH)
        End Try
    End Function

    '探索キーで検索する時の関数
    Private Function CheckSearchArgument(ByVal StrVal_SearchKeyName As String, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ClsRef_SearchArgument As NSD_SEARCH_DATA_ARGUMENT, ByRef BlnRef_DataNothing As Boolean) As Boolean
        CheckSearchArgument = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            BlnRef_DataNothing = False
            ClsRef_SearchArgument = New NSD_SEARCH_DATA_ARGUMENT
            If ClsVal_FileInfo.SearchName IsNot Nothing Then
                For i As Integer = 0 To ClsVal_FileInfo.SearchName.Length - 1
                    ' Names are compared under Option Compare Binary, so the match is exact and
                    ' case-sensitive, and the first of any duplicate names wins.
                    If StrVal_SearchKeyName = ClsVal_FileInfo.SearchName(i) Then
                        ClsRef_SearchArgument.Int32_SearchDataListIndex = i
                        Exit For
                    End If
                Next
                ' An index of -1 is treated as no match and returns False while the error number
                ' stays ERR_SUCCESS. A missing SearchName array ends the same way.
                If ClsRef_SearchArgument.Int32_SearchDataListIndex <> -1 Then
                    ' An empty index sets BlnRef_DataNothing and returns True.
                    If ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).Count = 0 Then
                        BlnRef_DataNothing = True
                        CheckSearchArgument = True
                    ElseIf ClsVal_FileInfo IsNot Nothing AndAlso ClsVal_FileInfo.SearchInfo IsNot Nothing Then
                        CheckSearchArgument = True
                    End If
                End If
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CHECK_SEARCH_ARGUMENT)
        End Try
    End Function

    '探索キーで検索する時の関数
    Private Function CheckSearchArgument_File(ByVal StrVal_SearchKeyName As String, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ClsRef_SearchArgument As NSD_SEARCH_DATA_ARGUMENT, ByRef BlnRef_DataNothing As Boolean) As Boolean
        ' Only checks that the file has search names and that a key name was given. Unlike
        ' CheckSearchArgument it does not look the name up, so the list index keeps the new
        ' argument's default and BlnRef_DataNothing is False on return.
        CheckSearchArgument_File = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            BlnRef_DataNothing = False
            ClsRef_SearchArgument = New NSD_SEARCH_DATA_ARGUMENT
            If ClsVal_FileInfo.SearchName IsNot Nothing AndAlso String.IsNullOrEmpty(StrVal_SearchKeyName) = False Then
                CheckSearchArgument_File = True
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CHECK_SEARCH_ARGUMENT_FILE)
        End Try
    End Function

    ''' <summary>
    ''' Scans the file-info list in order for an exact, case-sensitive name match and returns that
    ''' entry's file number. It returns File_UnKnown when the list is missing, when no name matches,
    ''' or when an error stops the scan before a match.
    ''' </summary>
    Public Function DataFileNameToFileNo(ByVal StrVal_Name As String) As NSD_FILE_NO
        DataFileNameToFileNo = NSD_FILE_NO.File_UnKnown
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            If ClsPrv_FileInfoList IsNot Nothing Then
                For i As Integer = 0 To ClsPrv_FileInfoList.Count - 1
                    ' Each entry is cast to NSD_DataFileInfoName. An entry of another kind makes
                    ' the cast throw, and the call ends with ERR_DATA_FILE_NAME_TO_FILE_NO.
                    With CType(ClsPrv_FileInfoList(i), NSD_DataFileInfoName)
                        If .Name = StrVal_Name Then
                            DataFileNameToFileNo = .FileNo
                            Exit For
                        End If
                    End With
                Next
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DATA_FILE_NAME_TO_FILE_NO)
        End Try
    End Function

    ''' <summary>
    ''' Maps a reflected field to the System type used for its search values by rewriting the full
    ''' name of the field's type. It returns Nothing for any name it does not map, including types
    ''' outside the System namespace.
    ''' </summary>
    Private Function GetSearch_FieldType(ByVal Val_Field As System.Reflection.FieldInfo) As Type
        GetSearch_FieldType = Nothing
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim BlnVal_ReCheck As Boolean = False
            Dim StrVal_TypeName As String = Val_Field.FieldType.FullName.ToUpper
            ' For an enum field the base type name is used, which is System.Enum, so the loop
            ' below takes the type from the field's own name.
            If Val_Field.FieldType.IsEnum Then
                StrVal_TypeName = Val_Field.FieldType.BaseType.FullName.ToUpper
            End If
            ' Arrays map to their element type, so SYSTEM.INT32[] becomes SYSTEM.INT32.
            If StrVal_TypeName.EndsWith("[]") Then
                StrVal_TypeName = StrVal_TypeName.Substring(0, StrVal_TypeName.Length - 2)
            End If
            ' Only names in the System namespace are mapped; SYSTEM.INT32 becomes INT32. Any other
            ' name skips the loop and returns Nothing.
            If StrVal_TypeName.StartsWith("SYSTEM.") Then
                StrVal_TypeName = StrVal_TypeName.Substring(7)
                BlnVal_ReCheck = True
            End If

            If BlnVal_ReCheck Then
                ' The loop repeats only when a case sets BlnVal_ReCheck again, which only the ENUM
                ' case does. An unmatched name ends it with Nothing.
                Do
                    BlnVal_ReCheck = False
                    ' After the System. prefix is removed, CLR names such as INT32 or STRING
                    ' arrive here. The VB-style names such as INTEGER, SHORT or ULONG are reached
                    ' only through the enum field-name prefix.
                    Select Case StrVal_TypeName
                        Case "ENUM"
                            ' The part of the field name before its first underscore becomes the
                            ' type name, and the Select runs again. For example, an enum field
                            ' named Short_Mode maps to System.Int16.
                            StrVal_TypeName = Val_Field.Name.ToUpper.Split("_"c)(0)
                            BlnVal_ReCheck = True
                        Case "BYTE"
                            GetSearch_FieldType = System.Type.GetType("System.Byte")
                        Case "SBYTE"
                            GetSearch_FieldType = System.Type.GetType("System.SByte")
                        Case "USHORT"
                            GetSearch_FieldType = System.Type.GetType("System.UInt16")
                        Case "SHORT"
                            GetSearch_FieldType = System.Type.GetType("System.Int16")
                        Case "UINTEGER"
                            ' Marshal.SizeOf(0UI) measures a UInteger, which is 4 bytes, so this
                            ' yields System.UInt32.
                            Select Case Marshal.SizeOf(0UI)
                                Case 4
                                    GetSearch_FieldType = System.Type.GetType("System.UInt32")
                                Case 8
                                    GetSearch_FieldType = System.Type.GetType("System.UInt64")
                                Case Is > 8
                                    GetSearch_FieldType = System.Type.GetType("System.UInt64")
                                Case Else
                                    GetSearch_FieldType = System.Type.GetType("System.UInt32")
                            End Select
                        Case "INTEGER"
                            ' The literal 0 is an Integer of 4 bytes, so this branch yields
                            ' System.Int32.
                            Select Case Marshal.SizeOf(0)
                                Case 4
                                    GetSearch_FieldType = System.Type.GetType("System.Int32")
                                Case 8
                                    GetSearch_FieldType = System.Type.GetType("System.Int64")
                                Case Is > 8
                                    GetSearch_FieldType = System.Type.GetType("System.Int64")
                                Case Else
                                    GetSearch_FieldType = System.Type.GetType("System.Int32")
                            End Select
                        Case "ULONG"
                            GetSearch_FieldType = System.Type.GetType("System.UInt64")
                        Case "LONG", "INT64"
                            GetSearch_FieldType = System.Type.GetType("System.Int64")
                        Case "SINGLE"
                            GetSearch_FieldType = System.Type.GetType("System.Single")
                        Case "DOUBLE"
                            GetSearch_FieldType = System.Type.GetType("System.Double")
                        Case "CHAR"
                            GetSearch_FieldType = System.Type.GetType("System.Char")
                        Case "STRING"
                            GetSearch_FieldType = System.Type.GetType("System.String")
                        Case "BOOLEAN"
                            GetSearch_FieldType = System.Type.GetType("System.Boolean")
                        Case "DATE", "DATETIME"
                            GetSearch_FieldType = System.Type.GetType("System.DateTime")
                        Case "DECIMAL"
                            GetSearch_FieldType = System.Type.GetType("System.Decimal")
                        Case "INT16"
                            GetSearch_FieldType = System.Type.GetType("System.Int16")
                        Case "INT32"
                            GetSearch_FieldType = System.Type.GetType("System.Int32")
                        Case "UINT16"
                            GetSearch_FieldType = System.Type.GetType("System.UInt16")
                        Case "UINT32"
                            GetSearch_FieldType = System.Type.GetType("System.UInt32")
                        Case "UINT64"
                            GetSearch_FieldType = System.Type.GetType("System.UInt64")
                        ' Pointer-sized types map to the 64-bit types whatever the width of the
                        ' process.
                        Case "INTPTR"
                            GetSearch_FieldType = System.Type.GetType("System.Int64")
                        Case "UINTPTR"
                            GetSearch_FieldType = System.Type.GetType("System.UInt64")
                    End Select
                Loop While BlnVal_ReCheck
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_FIELD_TYPE)
        End Try
    End Function

#End Region

End Class
