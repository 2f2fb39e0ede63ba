' Reads records and search keys for a data file through its search conditions. GetFirstData and
' the search-info overload of GetLastData open the condition's search files, read that condition's
' record count from search management, take the first or last search record, and turn it into a
' search key. GetSelectNoData, GetSelectDataFile and the memory-search path of GetLastData read a
' data-file record by record number. The First, Last and SelectNo key methods fill one style per
' search field and pass it to GetSelectSearchKeyData, while GetSearchOneData runs equality
' searches once per use kind and collects the keys. Most public methods reset the error number to
' success on entry and set a method-specific error number only when an exception is caught, and
' search files opened here are closed in Finally.
Imports System.Text

Partial Public Class NSDDataFile
	Implements IDisposable
	''' <summary>
	''' Returns the first key for search condition IntVal_SearchInfoNo in ObjRef_Class. Management
	''' records are addressed one past the condition index, so condition 0 reads management record
	''' 1. A count of zero gives True with ObjRef_Class set to Nothing. Otherwise search record 1 is
	''' read and the key is loaded from its start record number. Lookup failures return False
	''' without changing the error number, which changes only when an exception is caught.
	''' </summary>
	Public Function GetFirstData(ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, ByVal IntVal_SearchInfoNo As Integer, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ObjRef_Class As Object) As Boolean
		Dim BlnRet As Boolean = False
           ' Cleared first so that a False return without an exception leaves the success code in
           ' place.
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
               ' The search files must be open before the management and search-record reads; the
               ' Finally block closes them on every path.
               Call OpenSearchFileAll(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), IntVal_SearchInfoNo)
               Dim ClsSearchMGLocal As NSD_DATA_SearchManagementInfo = New NSD_DATA_SearchManagementInfo
               '検索管理からこの条件のレコード数を獲得
               Call ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.SearchManagementFileNo, CType((IntVal_SearchInfoNo + 1), NSD_FILE_MANAGEMENT_RECODE_INFO), ClsSearchMGLocal)
               ' Success with Nothing, not False, so a caller must check for Nothing before
               ' casting the result to a search key.
               If (ClsSearchMGLocal.Int64_SearchManagementRecodeCount = 0) Then
                   '全件取得
                   ObjRef_Class = Nothing
                   BlnRet = True
               Else
                   Dim ClsSearchRecodeInfo As New NSD_DATA_SearchRecodeInfo
                   ' Search record number 1 selects the first record of this condition.
                   If (Me.GetSearchRecode(ClsVal_FileInfo, ClsVal_SearchInfo, 1, ClsSearchRecodeInfo, IntVal_SearchInfoNo) = True) Then
                       '情報セット
                       Dim ClsSearchKey As New NSD_DATA_SearchKeyInfo
                       Dim IntLocal_IndexNo As Integer = Me.GetSearchNameIndexNo(ClsVal_SearchInfo, ClsVal_FileInfo)
                       If (Me.GetSearchKeyData(ClsVal_FileInfo, ClsVal_SearchInfo, IntLocal_IndexNo, ClsSearchRecodeInfo.Int64_StartRecodeNo, ClsSearchKey) = True) Then
                           ' The start record number is only passed into GetSearchKeyData, so it
                           ' is stored on the key here to show which record the key came from.
                           ClsSearchKey.Int64_SearchKeyRecodeNo = ClsSearchRecodeInfo.Int64_StartRecodeNo
                           ObjRef_Class = ClsSearchKey
                           BlnRet = True
                       Else
                           'データ取得失敗
                       End If
                   Else
                       'レコード情報取得失敗
                   End If
               End If
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_FIRST_DATA1)
		Finally
               ' Runs after a success, after a lookup failure and after an exception, so the files
               ' opened above never stay open.
               Call CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Uses the in-memory search to turn a key name and index into a data-file record number, then
	''' reads that record into ObjRef_Class and Int32Ref_ChangeCount. No search files are opened
	''' here. A failed memory search or read returns False with the success error number still set.
	''' </summary>
	Public Function GetSelectNoData(ByVal StrVal_SearchKeyName As String, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_IndexNo As Integer, ByRef ObjRef_Class As Object, ByRef Int32Ref_ChangeCount As Int32) As Boolean
           Dim BlnRet As Boolean = False
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
               Dim Int64_RecodeNo As Int64 = -1
               If Me.GetSelectNoData_MemorySearch(StrVal_SearchKeyName, ClsVal_FileInfo, IntVal_IndexNo, Int64_RecodeNo) = True Then
                   If Me.Read_DataFile(ObjRef_Class, Int32Ref_ChangeCount, ClsVal_FileInfo.FileNo, Int64_RecodeNo, Nothing) = True Then
                       BlnRet = True
                   Else
                       'データ読み取り失敗
                   End If
               Else
                   'データ取得失敗
               End If
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SELECT_NO_DATA)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Reads one data-file record directly by record number with no search lookup. False comes from
	''' either a failed read or an exception, and only the exception sets an error number.
	''' </summary>
	Public Function GetSelectDataFile(ByVal Int64_RecodeNo As Int64, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ObjRef_Class As Object, ByRef Int32Ref_ChangeCount As Int32) As Boolean
           Dim BlnRet As Boolean = False
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
			If Me.Read_DataFile(ObjRef_Class, Int32Ref_ChangeCount, ClsVal_FileInfo.FileNo, Int64_RecodeNo, Nothing) = True Then
				BlnRet = True
			End If
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SELECT_DATA_FILE)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Returns the mirror-table value for Int64_RecodeNo while the condition's search files are
	''' open. It returns 0 if an exception occurs before the read completes, because LngRet starts
	''' at 0.
	''' </summary>
	Public Function GetSelectMirrorID(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_SearchInfoNo As Integer, ByVal Int64_RecodeNo As Int64) As Int64
		Dim LngRet As Int64 = 0
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
               Call OpenSearchFileAll(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), IntVal_SearchInfoNo)
               LngRet = Me.ReadSearchMirrorTable(ClsVal_FileInfo, Int64_RecodeNo)
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SELECT_MIRROR_ID)
		Finally
               Call CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)
		End Try
		Return LngRet
	End Function
	''' <summary>
	''' Chooses a path by IsMemorySearch, and the two paths fill ObjRef_Class differently. The file
	''' path delegates to the search-info overload, which puts an NSD_DATA_SearchKeyInfo or Nothing
	''' there and leaves Int32Ref_ChangeCount unchanged. The memory path reads the data record
	''' itself and sets the change count.
	''' </summary>
	Public Function GetLastData(ByVal StrVal_SearchKeyName As String, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ObjRef_Class As Object, ByRef Int32Ref_ChangeCount As Int32) As Boolean
		Dim BlnRet As Boolean = False
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
               If (ClsVal_FileInfo.IsMemorySearch = False) Then
                   ' The index found from the name both selects the SearchInfo entry and is passed
                   ' on as the condition number, so the two stay consistent.
                   Dim IntLocal_SearchInfoNo As Integer = Me.GetSearchNameIndexNo(StrVal_SearchKeyName, ClsVal_FileInfo)
                   If Me.GetLastData(ClsVal_FileInfo.SearchInfo(IntLocal_SearchInfoNo), IntLocal_SearchInfoNo, ClsVal_FileInfo, ObjRef_Class) = True Then
                       BlnRet = True
                   Else
                       'データセット失敗
                   End If
               Else
                   'メモリ検索時
                   Dim Int64_RecodeNo As Int64 = -1
                   If Me.GetLastData_MemorySearch(StrVal_SearchKeyName, ClsVal_FileInfo, Int64_RecodeNo) = True Then
                       If Me.Read_DataFile(ObjRef_Class, Int32Ref_ChangeCount, ClsVal_FileInfo.FileNo, Int64_RecodeNo, Nothing) = True Then
                           BlnRet = True
                       Else
                           'データセット失敗
                       End If
                   Else
                       'データ取得失敗
                   End If
               End If
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_LAST_DATA)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Works like GetFirstData but targets the last search record. For example, a management count
	''' of 5 reads search record 5, loads the key at that record's end record number, and stores 5
	''' in Int64_SSearchRecodeNo. A count of zero again returns True with Nothing.
	''' </summary>
	Public Function GetLastData(ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, ByVal IntVal_SearchInfoNo As Integer, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ObjRef_Class As Object) As Boolean
		Dim BlnRet As Boolean = False
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
               Call OpenSearchFileAll(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), IntVal_SearchInfoNo)
               Dim ClsSearchMGLocal As NSD_DATA_SearchManagementInfo = New NSD_DATA_SearchManagementInfo
               '検索管理からこの条件のレコード数を獲得
               Call ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.SearchManagementFileNo, CType((IntVal_SearchInfoNo + 1), NSD_FILE_MANAGEMENT_RECODE_INFO), ClsSearchMGLocal)
               If (ClsSearchMGLocal.Int64_SearchManagementRecodeCount = 0) Then
                   '全件取得
                   ObjRef_Class = Nothing
                   BlnRet = True
               Else
                   Dim ClsSearchRecodeInfo As New NSD_DATA_SearchRecodeInfo
                   ' The record count doubles as the number of the last search record of this
                   ' condition.
                   If (Me.GetSearchRecode(ClsVal_FileInfo, ClsVal_SearchInfo, ClsSearchMGLocal.Int64_SearchManagementRecodeCount, ClsSearchRecodeInfo, IntVal_SearchInfoNo) = True) Then
                       '情報セット
                       Dim ClsSearchKey As New NSD_DATA_SearchKeyInfo
                       Dim IntLocal_IndexNo As Integer = Me.GetSearchNameIndexNo(ClsVal_SearchInfo, ClsVal_FileInfo)
                       If (Me.GetSearchKeyData(ClsVal_FileInfo, ClsVal_SearchInfo, IntLocal_IndexNo, ClsSearchRecodeInfo.Int64_EndRecodeNo, ClsSearchKey) = True) Then
                           ' Unlike GetFirstData, the last path also records which search record
                           ' was used, here equal to the count.
                           ClsSearchKey.Int64_SSearchRecodeNo = ClsSearchMGLocal.Int64_SearchManagementRecodeCount
                           ClsSearchKey.Int64_SearchKeyRecodeNo = ClsSearchRecodeInfo.Int64_EndRecodeNo
                           ObjRef_Class = ClsSearchKey
                           BlnRet = True
                       Else
                           'データ取得失敗
                       End If
                   Else
                       'レコード情報取得失敗
                   End If
               End If
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_LAST_DATA01)
		Finally
               ' Closes the files opened above whether the lookup succeeded, failed or threw.
               Call CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' For each entry of IntVal_UseKind, builds a key in which every field of the condition must
	''' equal the two-digit use kind followed by StrVal_Data. It runs an equality search and appends
	''' the keys found to ClsRef_SearchKeyInfo until IntVal_GetDataCount keys are held. The error
	''' number is not touched, and an exception is swallowed, returning whatever BlnRet held at that
	''' point.
	''' </summary>
	Public Function GetSearchOneData(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_SearchInfoNo As Integer, ByVal StrVal_Data As String, ByVal IntVal_GetDataCount As Integer, ByVal IntVal_UseKind As NSD_DATA_USE_KIND(), ByRef ClsRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo()) As Boolean
		Dim BlnRet As Boolean = False
		Try
               Dim IntLocal_SearchFieldCount As Integer = 0
               Dim ClsLocal_GetStyle As NSD_SEARCH_GET_STYLE()

               Dim ClsLocal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo)
               IntLocal_SearchFieldCount = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames.Length
               ' Holds one match style per search field, and every field is set to GET_EQUAL.
               ReDim ClsLocal_GetStyle((IntLocal_SearchFieldCount) - (1))
			For i As Integer = (0) To (ClsLocal_GetStyle.Length - (1))
                   ClsLocal_GetStyle(i) = NSD_SEARCH_GET_STYLE.GET_EQUAL
			Next
			'該当するキー全てを取得
			Dim IntLocal_RetArrayPtr As Integer = 0
			For i As Integer = (0) To (IntVal_UseKind.Length - (1))
                   ' Formats the use kind as at least two digits, so kind 3 with data "ABC"
                   ' searches for "03ABC". PadLeft does not truncate, so a value of 100 or more
                   ' gives three digits.
                   Dim StrLocal_SearchUseKind As String = System.Convert.ToString(CInt(IntVal_UseKind(i))).PadLeft(2, "0"c)
                   Dim ClsLocal_SearchKey As New NSD_SEARCH_KEY_FIELDS_INFO
                   ReDim ClsLocal_SearchKey.Item((IntLocal_SearchFieldCount) - (1))
				For j As Integer = (0) To (IntLocal_SearchFieldCount - (1))
					ClsLocal_SearchKey.Item(j) = New NSD_SEARCH_KEY_FIELD_INFO
                       With ClsLocal_SearchKey.Item(j)
                           .FieldName = CType((ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames(j).Clone), String)
                           ' Creates a one-element array (upper bound 0) so that each field
                           ' carries exactly one search value.
                           .SearchData = New Object((1) - (1)) {}
                           .SearchData(0) = (StrLocal_SearchUseKind + StrVal_Data)
                       End With
				Next
                   ' Converts the per-field name and value list into the data-class key object
                   ' that GetArgumentInfo expects.
                   Dim ObjLocal_SearchKeyData As Object = Me.SetDataClassSearchKeyData(ClsVal_FileInfo, ClsLocal_SearchKey)
                   Dim ClsLocal_SearchArgumentLocal As NSD_SEARCH_ARGUMENT_INFO = New NSD_SEARCH_ARGUMENT_INFO
                   ClsLocal_SearchArgumentLocal = GetArgumentInfo(ClsVal_FileInfo, IntVal_SearchInfoNo, 0, ObjLocal_SearchKeyData, ClsLocal_SearchInfo, Nothing, -1)
                   Dim ClsLocal_SearchKeyInfoLocal As NSD_DATA_SearchKeyInfo() = Nothing
                   ' IntVal_GetDataCount is also passed as the maximum count, so a single search
                   ' does not return more keys than the method can keep.
                   If Me.GetInputSearchKeyData(ClsLocal_SearchArgumentLocal, ClsLocal_GetStyle, ClsLocal_SearchInfo, IntVal_SearchInfoNo, ClsLocal_SearchKeyInfoLocal, IntVal_GetDataCount, NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL) = True Then
                       'データセット成功
                       If (ClsLocal_SearchKeyInfoLocal Is Nothing = False) Then
                           For j As Integer = (0) To (ClsLocal_SearchKeyInfoLocal.Length - (1))
                               '項目が増えるため領域を確保する
                               ReDim Preserve ClsRef_SearchKeyInfo((IntLocal_RetArrayPtr + (1)) - (1))
                               ClsRef_SearchKeyInfo(IntLocal_RetArrayPtr) = ClsLocal_SearchKeyInfoLocal(j)
                               IntLocal_RetArrayPtr += 1
                               ' Stops once enough keys are held. A count of 2 with three hits
                               ' from the first kind keeps two keys and also ends the outer loop
                               ' below. A count of 0 or less still keeps one key, because the
                               ' pointer reaches 1 before the check.
                               If (IntLocal_RetArrayPtr >= IntVal_GetDataCount) Then
                                   'これ以上必要ない
                                   Exit For
                               End If
                           Next
                           ' Once set, BlnRet stays True even if searches for later use kinds fail
                           ' or return nothing.
                           BlnRet = True
                       Else
                           'データがNothing
                       End If
                   Else
                       'データセット失敗
                   End If
                   ' Ends the use-kind loop as soon as the requested number of keys is reached.
                   If (IntLocal_RetArrayPtr >= IntVal_GetDataCount) Then
                       '必要な数だけデータを獲得した
                       Exit For
                   End If
			Next
		Catch ex As Exception
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Resolves the key name to a condition index and delegates to the search-info overload, which
	''' sets its own error number on failure.
	''' </summary>
	Public Function GetFirstSearchKeyData(ByVal StrVal_SearchKeyName As String, ByVal IntVal_UseKind As NSD_DATA_USE_KIND, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ObjRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo) As Boolean
		Dim BlnRet As Boolean = False
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
               'キーの取得
               Dim IntLocal_SearchInfoNo As Integer = Me.GetSearchNameIndexNo(StrVal_SearchKeyName, ClsVal_FileInfo)
               If Me.GetFirstSearchKeyData(ClsVal_FileInfo.SearchInfo(IntLocal_SearchInfoNo), IntVal_UseKind, IntLocal_SearchInfoNo, ClsVal_FileInfo, ObjRef_SearchKeyInfo) = True Then
                   'キーの取得に成功
                   BlnRet = True
               Else
                   'キー情報が取得できなかった
               End If
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_FIRST_SEARCH_KEY_DATA)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Requests the first key by giving every search field the DATA_FIRST style before calling
	''' GetSelectSearchKeyData. The fixed trailing arguments 0, 0 and -1 are the same as in the
	''' last-key variant.
	''' </summary>
	Public Function GetFirstSearchKeyData(ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, ByVal IntVal_UseKind As NSD_DATA_USE_KIND, ByVal IntVal_SearchInfoNo As Integer, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ObjRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo) As Boolean
		Dim BlnRet As Boolean = False
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
               'キーの取得
               '取得設定
               Dim ClsGetStyle As NSD_SEARCH_GET_DATA_NO_STYLE()
               ReDim ClsGetStyle((ClsVal_SearchInfo.FieldNames.Length) - (1))
			For i As Integer = (0) To (ClsGetStyle.Length - (1))
                   ClsGetStyle(i) = NSD_SEARCH_GET_DATA_NO_STYLE.DATA_FIRST
			Next
               BlnRet = Me.GetSelectSearchKeyData(ClsGetStyle, IntVal_UseKind, ClsVal_SearchInfo, IntVal_SearchInfoNo, ClsVal_FileInfo, ObjRef_SearchKeyInfo, 0, 0, -1)
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_FIRST_SEARCH_KEY_DATA01)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Resolves the key name to a condition index and delegates to the search-info overload below.
	''' </summary>
	Public Function GetLastSearchKeyData(ByVal StrVal_SearchKeyName As String, ByVal IntVal_UseKind As NSD_DATA_USE_KIND, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ObjRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo) As Boolean
		Dim BlnRet As Boolean = False
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
               'キーの取得
               Dim IntLocal_SearchInfoNo As Integer = Me.GetSearchNameIndexNo(StrVal_SearchKeyName, ClsVal_FileInfo)
               If Me.GetLastSearchKeyData(ClsVal_FileInfo.SearchInfo(IntLocal_SearchInfoNo), IntVal_UseKind, IntLocal_SearchInfoNo, ClsVal_FileInfo, ObjRef_SearchKeyInfo) = True Then
                   'キーの取得に成功
                   BlnRet = True
               Else
                   'キー情報が取得できなかった
               End If
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_LAST_SEARCH_KEY_DATA)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Same as the first-key variant, except that every field uses DATA_LAST.
	''' </summary>
	Public Function GetLastSearchKeyData(ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, ByVal IntVal_UseKind As NSD_DATA_USE_KIND, ByVal IntVal_SearchInfoNo As Integer, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef ObjRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo) As Boolean
		Dim BlnRet As Boolean = False
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
			Dim ClsGetStyle As NSD_SEARCH_GET_DATA_NO_STYLE()
               'キーの取得
               ReDim ClsGetStyle((ClsVal_SearchInfo.FieldNames.Length) - (1))
			For i As Integer = (0) To (ClsGetStyle.Length - (1))
                   ClsGetStyle(i) = NSD_SEARCH_GET_DATA_NO_STYLE.DATA_LAST
			Next
               BlnRet = Me.GetSelectSearchKeyData(ClsGetStyle, IntVal_UseKind, ClsVal_SearchInfo, IntVal_SearchInfoNo, ClsVal_FileInfo, ObjRef_SearchKeyInfo, 0, 0, -1)
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_LAST_SEARCH_KEY_DATA01)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Uses DATA_SELECT_NO for every field and passes IntVal_DataCount in the last argument, where
	''' the first and last variants pass -1.
	''' </summary>
	Public Function GetSelectNoSearchKeyData(ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, ByVal IntVal_UseKind As NSD_DATA_USE_KIND, ByVal IntVal_SearchInfoNo As Integer, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_DataCount As Int64, ByRef ObjRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo) As Boolean
		Dim BlnRet As Boolean = False
           Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

		Try
			Dim ClsGetStyle As NSD_SEARCH_GET_DATA_NO_STYLE()


			'キーの取得
			ReDim ClsGetStyle((ClsVal_SearchInfo.FieldNames.Length) - (1))
			For i As Integer = (0) To (ClsGetStyle.Length - (1))
				ClsGetStyle(i) = NSD_SEARCH_GET_DATA_NO_STYLE.DATA_SELECT_NO
			Next
			BlnRet = GetSelectSearchKeyData(ClsGetStyle, IntVal_UseKind, ClsVal_SearchInfo, IntVal_SearchInfoNo, ClsVal_FileInfo, ObjRef_SearchKeyInfo, 0, 0, IntVal_DataCount)
		Catch ex As Exception
               Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SELECT_NO_SEARCH_KEY_DATA)
		End Try
		Return BlnRet
	End Function
	''' <summary>
	''' Forwards to the fuller overload with Nothing as its third argument and the other values
	''' unchanged. It does not reset the error number itself.
	''' </summary>
	Public Function GetInputSearchKeyData(ByVal ClsVal_SearchArgument As NSD_SEARCH_ARGUMENT_INFO, ByVal IntVal_GetStyle As NSD_SEARCH_GET_STYLE(), ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, ByVal IntVal_SearchInfoNo As Integer, ByRef ObjRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo(), Optional ByVal IntVal_MaxCount As Integer = 0, Optional ByVal IntVal_GetStyleLargeSmall As NSD_SEARCH_GET_STYLE_LARGE_SAMLL = NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, Optional ByVal BlnVal_SkipOpen As Boolean = False) As Boolean
           Return GetInputSearchKeyData(ClsVal_SearchArgument, IntVal_GetStyle, Nothing, ClsVal_SearchInfo, IntVal_SearchInfoNo, ObjRef_SearchKeyInfo, IntVal_MaxCount, IntVal_GetStyleLargeSmall, BlnVal_SkipOpen)
	End Function
End Class
