' Looks up a customer's close records in one table through the shared data file object
' ClsPub_DataFile. It searches on key 0, whose first field is a prefixed customer ID and whose
' second field is a date. CheckEditData asks for up to two keys from a check day onward and maps
' how many it finds, and the end day of a single hit, to an edit style. GetLastNewData asks for
' every key from the customer's start up to a date bound and reads the last two records. Both
' methods build the search key the same way and catch exceptions without rethrowing, and a
' property holds one table record for callers.
Option Explicit On

Public Class CYRIBEX_SaikenTable
    Implements IDisposable

    ''' <summary>
    ''' Table number that both methods pass to GetFileInfo; its search info 0 supplies the key field
    ''' names.
    ''' </summary>
    Private IntCls_MainTableNo As CYRIBEXSystemTable.TableNo = CYRIBEXSystemTable.TableNo.Tbl_Saiken
    Private Cls_SaikenTableInfo As CYRIBEXSystemTable.CYRIBEXTbl_Saiken = Nothing

    Public Sub New()

        Try
        Catch ex As Exception
        End Try
    End Sub

    Public Overridable Sub Dispose() Implements System.IDisposable.Dispose

        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Result type of CheckEditData; EDIT_OK is also what it returns on an empty check day, a
    ''' failed read or a caught exception.
    ''' </summary>
    Public Enum CYRIBEX_SAIKEN_EDIT_STYLE
        EDIT_OK = 0                 '' 編集可能
        EDIT_REPRINT = 1            '' 再印刷可能
        EDIT_LOCK = 2               '' 文書ロック
    End Enum

    ''' <summary>
    ''' Returns EDIT_LOCK when two keys from the check day on are found, and EDIT_REPRINT or EDIT_OK
    ''' from the end day check when exactly one is found. It returns EDIT_OK when none are found.
    ''' </summary>
    Public Function CheckEditData(ByVal IntVal_CustomerID As Long, ByVal StrVal_CheckDay As String) As CYRIBEX_SAIKEN_EDIT_STYLE
        Dim EndDate As CYRIBEXDate = Nothing
        Dim DateDiffData As CYRIBEXDate.NSDDateDiff = Nothing
        CheckEditData = CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK
        Try
            ' Exit Try keeps the default already assigned, so an empty check day gives EDIT_OK
            ' without opening the file.
            If String.IsNullOrEmpty(StrVal_CheckDay) Then Exit Try
            EndDate = New CYRIBEXDate
            DateDiffData = New CYRIBEXDate.NSDDateDiff
            Dim IntLoopCnt As Integer = 0
            Dim objWork() As Object = Nothing
            Dim DtmCheckDay As New Date
            Dim IntLoopMaxCnt As Integer = 0
            Dim IntSearchKeyNumber As Integer = 0
            Dim IntFieldCount As Integer = 0
            Dim typDataFileInfo As CYRIBEXDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(IntCls_MainTableNo)
            ' The field count of key 0 sizes both the style array and the key field array; fields
            ' past index 1 keep the default style and get no search data value.
            IntFieldCount = typDataFileInfo.SearchInfo(IntSearchKeyNumber).FieldNames.Length
            Dim GetStyles(IntFieldCount - 1) As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE
            ' The customer field must match exactly while the date field is a lower bound, so the
            ' search starts at the check day.
            For IntLoopCnt = 0 To GetStyles.Length - 1
                Select Case IntLoopCnt
                    Case 0
                        GetStyles(IntLoopCnt) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                    Case 1
                        GetStyles(IntLoopCnt) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                End Select
            Next
            ' Fixed two-character prefix placed before the customer ID, so customer 123 is
            ' searched as "10123".
            Dim StrIndex As String = Convert.ToString(10).PadLeft(2, "0"c)
            Dim typSearchKeyFieldsInfo As New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            ReDim typSearchKeyFieldsInfo.Item(IntFieldCount - 1)
            For IntLoopCnt = 0 To IntFieldCount - 1
                typSearchKeyFieldsInfo.Item(IntLoopCnt) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO
                With typSearchKeyFieldsInfo.Item(IntLoopCnt)
                    .FieldName = CType(typDataFileInfo.SearchInfo(IntSearchKeyNumber).FieldNames(IntLoopCnt).Clone(), String)
                    ReDim .SearchData(0)
                    Select Case IntLoopCnt
                        Case 0
                            .SearchData(0) = StrIndex & IntVal_CustomerID.ToString
                        Case 1
                            If Not String.IsNullOrEmpty(StrVal_CheckDay) Then
                                ' When the check day is not a date, field 1 gets no search data
                                ' and DtmCheckDay keeps Date's default value, which the day
                                ' comparison below then uses.
                                If (IsDate(StrVal_CheckDay) = True) Then
                                    .SearchData(0) = EndDate.DateFormat(StrVal_CheckDay, "yyyy/MM/dd")
                                    DtmCheckDay = EndDate.GetDateTime(StrVal_CheckDay)
                                End If
                            End If
                    End Select
                End With
            Next
            Dim typSearchDataNameInfo = typDataFileInfo.SearchInfo(IntSearchKeyNumber)
            Dim objSearchKeyData As Object = ClsPub_DataFile.SetDataClassSearchKeyData(typDataFileInfo, typSearchKeyFieldsInfo)
            Dim typArgumentInfo As New CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO
            typArgumentInfo = ClsPub_DataFile.GetArgumentInfo(typDataFileInfo, IntSearchKeyNumber, 0, objSearchKeyData, typSearchDataNameInfo, Nothing, -1)
            ' A limit of two keys is enough to tell none, one and more than one apart; the Select
            ' on typReadKeys.Length depends on this cap.
            IntLoopMaxCnt = 2
            Dim typReadKeys() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo = Nothing
            Dim blnFind As Boolean = False
            ' Uses the same STYLE_SMALL and False settings as GetLastNewData; when the call
            ' returns False, blnFind stays False and the result stays EDIT_OK.
            If (ClsPub_DataFile.GetInputSearchKeyData(typArgumentInfo, GetStyles, typSearchDataNameInfo, _
                                                  IntSearchKeyNumber, typReadKeys, IntLoopMaxCnt, CYRIBEXDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True) Then
                blnFind = True
            End If

            If blnFind = True Then
                ' Two keys give EDIT_LOCK without reading a record, and one key leads to the end
                ' day check. Any other count leaves EDIT_OK.
                Select Case typReadKeys.Length
                    Case 1
                        Dim SaikenData As New CYRIBEXSystemTable.CYRIBEXTbl_Saiken
                        Dim IntLockFile As Integer = 0
                        Dim ObjBufferData As Object = Nothing
                        '排他制御のため請求情報を取得
                        If Not ClsPub_DataFile.Read_DataFile(ObjBufferData, IntLockFile, typDataFileInfo.FileNo, typReadKeys(0).Int64_RecodeNo, Nothing) Then
                            ' A failed read leaves the function at EDIT_OK.
                            Exit Try
                        End If
                        SaikenData = CType(ObjBufferData, CYRIBEXSystemTable.CYRIBEXTbl_Saiken)
                        ' The check day goes first and the record's end day second; a result of
                        ' zero or more gives EDIT_REPRINT and a negative one gives EDIT_OK.
                        If (DateDiffData.DateDiff(DateInterval.Day, _
                                              DtmCheckDay, SaikenData.Date_Seikyu_EndDay, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) >= 0) Then
                            '請求年月日の締め年月日より後の日付の場合
                            CheckEditData = CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_REPRINT
                        Else
                            CheckEditData = CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK
                        End If
                        Exit Try
                    Case 2
                        CheckEditData = CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_LOCK
                        Exit Try
                    Case Else
                        Exit Try
                End Select
            End If

        Catch ex As Exception
        Finally
            ' Only local references are cleared here; the result is already held in the function
            ' name.
            If EndDate IsNot Nothing Then EndDate = Nothing
            If DateDiffData IsNot Nothing Then DateDiffData = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns False only when an exception is caught. When nothing matches, it still returns
    ''' True and leaves ClsRef_Data as passed in. Otherwise ClsRef_Data is resized to hold the
    ''' latest two keys found, the latest first (or the one key found).
    ''' </summary>
    Public Function GetLastNewData(ByRef ClsRef_Data() As Object, ByVal IntVal_CustomerID As Long, ByVal StrVal_Date As String) As Boolean
        ' Starts False so a caught exception returns False; True is set only after the search and
        ' reads finish.
        GetLastNewData = False
        Dim EndDate As CYRIBEXDate = Nothing
        Try
            EndDate = New CYRIBEXDate
            Dim IntLoopCnt As Integer = 0
            Dim IntDataCnt As Integer = 0
            Dim IntSearchKeyNumber As Integer = 0
            Dim IntFieldCount As Integer = 0
            Dim typDataFileInfo As CYRIBEXDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(IntCls_MainTableNo)
            IntFieldCount = typDataFileInfo.SearchInfo(IntSearchKeyNumber).FieldNames.Length
            Dim GetStyles(IntFieldCount - 1) As CYRIBEXDataFile.NSD_SEARCH_GET_STYLE
            For IntLoopCnt = 0 To GetStyles.Length - 1
                Select Case IntLoopCnt
                    Case 0
                        GetStyles(IntLoopCnt) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
                    Case 1
                        ' Field 1 uses a range style, so both the start key and the end key passed
                        ' to GetArgumentInfo bound the date.
                        GetStyles(IntLoopCnt) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL_LE_EQUAL
                End Select
            Next
            Dim StrIndex As String = Convert.ToString(10).PadLeft(2, "0"c)
            Dim typSearchKeyFieldsInfo As New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            ReDim typSearchKeyFieldsInfo.Item(IntFieldCount - 1)
            For IntLoopCnt = 0 To IntFieldCount - 1
                typSearchKeyFieldsInfo.Item(IntLoopCnt) = New CYRIBEXDataFile.NSD_SEARCH_KEY_FIELD_INFO
                With typSearchKeyFieldsInfo.Item(IntLoopCnt)
                    .FieldName = CType(typDataFileInfo.SearchInfo(IntSearchKeyNumber).FieldNames(IntLoopCnt).Clone(), String)
                    ReDim .SearchData(0)
                    Select Case IntLoopCnt
                        Case 0
                            .SearchData(0) = StrIndex & IntVal_CustomerID.ToString
                        Case 1
                            ' Default upper bound used when StrVal_Date is empty or not a date, so
                            ' with the time appended it becomes "9999/12/31 23:59:59" and covers
                            ' all of the customer's records.
                            .SearchData(0) = "9999/12/31"
                            If Not String.IsNullOrEmpty(StrVal_Date) Then
                                If (IsDate(StrVal_Date) = True) Then
                                    .SearchData(0) = EndDate.DateFormat(StrVal_Date, "yyyy/MM/dd")
                                End If
                            End If
                            '日付は、該当日数のデータも含むため 当日の最終時間に設定
                            .SearchData(0) &= " 23:59:59"
                    End Select
                End With
            Next
            Dim typSearchDataNameInfo = typDataFileInfo.SearchInfo(IntSearchKeyNumber)
            ' objWork is the end key of the range, built from the prepared customer and date
            ' values.
            Dim objWork As Object = ClsPub_DataFile.SetDataClassSearchKeyData(typDataFileInfo, typSearchKeyFieldsInfo)
            ' The range starts at the customer's first close (no date) and ends at the bound.
            Dim objStart As Object = objWork.Clone : objStart.Date_Seikyu_EndDay = Nothing
            Dim typArgumentInfo As New CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO
            ' The start key goes in the fourth argument and the end key in the sixth, while
            ' CheckEditData passes Nothing for the end key.
            typArgumentInfo = ClsPub_DataFile.GetArgumentInfo(typDataFileInfo, IntSearchKeyNumber, 0, objStart, typSearchDataNameInfo, objWork, -1)
            ' STYLE_SMALL with no limit (0) returns every key of the range in date order; the
            ' latest two are read from its end.
            Dim IntLoopMaxCnt As Integer = 0
            Dim typReadKeys() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo = Nothing
            Dim blnFind As Boolean = False
            If (ClsPub_DataFile.GetInputSearchKeyData(typArgumentInfo, GetStyles, typSearchDataNameInfo, _
                                                  IntSearchKeyNumber, typReadKeys, IntLoopMaxCnt, CYRIBEXDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True) Then
                blnFind = True
            End If
            If (blnFind = True) Then
                If (typReadKeys.Length >= 1) Then
                    ' With five keys found, the array gets two elements; element 0 is read from
                    ' key index 4 and element 1 from key index 3. With one key, it gets a single
                    ' element read from index 0.
                    ReDim ClsRef_Data(Math.Min(typReadKeys.Length, 2) - 1)
                    For IntDataCnt = 0 To ClsRef_Data.Length - 1
                        Dim IntLockFile As Integer = 0
                        ClsPub_DataFile.Read_DataFile(ClsRef_Data(IntDataCnt), IntLockFile, typDataFileInfo.FileNo, typReadKeys(typReadKeys.Length - 1 - IntDataCnt).Int64_RecodeNo, Nothing)
                    Next
                End If
            End If
            '正常終了
            GetLastNewData = True
            Exit Try

        Catch ex As Exception
        Finally
            If EndDate IsNot Nothing Then EndDate = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Holds one table record for callers; the getter returns Nothing until a value is set, and
    ''' neither search method reads or writes it.
    ''' </summary>
    Public Property SaikenTablData() As CYRIBEXSystemTable.CYRIBEXTbl_Saiken
        Get
            Return Cls_SaikenTableInfo
        End Get
        Set(ByVal value As CYRIBEXSystemTable.CYRIBEXTbl_Saiken)
            Cls_SaikenTableInfo = Nothing
            Cls_SaikenTableInfo = value
        End Set
    End Property
End Class
