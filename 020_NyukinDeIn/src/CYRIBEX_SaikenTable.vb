Option Explicit On

''' <summary>
''' Checks and reads billing records of the Tbl_Saiken table, found by search key 0 (customer and
''' close date).
''' </summary>
Public Class CYRIBEX_SaikenTable
    Implements IDisposable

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

    Public Enum CYRIBEX_SAIKEN_EDIT_STYLE
        EDIT_OK = 0                 '' 編集可能
        EDIT_REPRINT = 1            '' 再印刷可能
        EDIT_LOCK = 2               '' 文書ロック
    End Enum

    ''' <summary>
    ''' Flags a slip of the check day from the customer's latest closes (GetLastNewData):
    ''' EDIT_REPRINT when the latest close falls on or after the day, EDIT_LOCK when the close
    ''' before it does too. EDIT_OK otherwise, for an empty or non-date day and on any exception.
    ''' </summary>
    Public Function CheckEditData(ByVal IntVal_CustomerID As Long, ByVal StrVal_CheckDay As String) As CYRIBEX_SAIKEN_EDIT_STYLE
        Dim EndDate As CYRIBEXDate = Nothing
        CheckEditData = CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK
        Try
            If String.IsNullOrEmpty(StrVal_CheckDay) OrElse Not IsDate(StrVal_CheckDay) Then Exit Try
            EndDate = New CYRIBEXDate
            Dim DtmCheckDay As Date = EndDate.GetDateTime(StrVal_CheckDay).Date
            Dim ObjCloses() As Object = Nothing
            If Not GetLastNewData(ObjCloses, IntVal_CustomerID, Nothing) OrElse ObjCloses Is Nothing Then Exit Try
            Dim IntCount As Integer = 0
            For Each ClsClose As CYRIBEXSystemTable.CYRIBEXTbl_Saiken In ObjCloses
                If ClsClose.Date_Seikyu_EndDay.Date >= DtmCheckDay Then IntCount += 1
            Next
            Select Case IntCount
                Case 1
                    '請求年月日の締め年月日より後の日付の場合
                    CheckEditData = CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_REPRINT
                Case 2
                    CheckEditData = CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_LOCK
            End Select
        Catch ex As Exception
        Finally
            If EndDate IsNot Nothing Then EndDate = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns False only when an exception is caught. When nothing matches, it still returns
    ''' True and leaves ClsRef_Data as passed in. Otherwise ClsRef_Data holds the customer's
    ''' latest close (on or before StrVal_Date when one is given) and the close before it.
    ''' </summary>
    Public Function GetLastNewData(ByRef ClsRef_Data() As Object, ByVal IntVal_CustomerID As Long, ByVal StrVal_Date As String) As Boolean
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
                        ' All the customer's closes are searched (from the first day); the date
                        ' bound is applied to the records read below.
                        GetStyles(IntLoopCnt) = CYRIBEXDataFile.NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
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
                            .SearchData(0) = "1900/01/01"
                    End Select
                End With
            Next
            Dim typSearchDataNameInfo = typDataFileInfo.SearchInfo(IntSearchKeyNumber)
            Dim objWork As Object = ClsPub_DataFile.SetDataClassSearchKeyData(typDataFileInfo, typSearchKeyFieldsInfo)
            Dim typArgumentInfo As New CYRIBEXDataFile.NSD_SEARCH_ARGUMENT_INFO
            typArgumentInfo = ClsPub_DataFile.GetArgumentInfo(typDataFileInfo, IntSearchKeyNumber, 0, objWork, typSearchDataNameInfo, Nothing, -1)
            ' 0: no limit.
            Dim IntLoopMaxCnt As Integer = 0
            Dim typReadKeys() As CYRIBEXDataFile.NSD_DATA_SearchKeyInfo = Nothing
            Dim blnFind As Boolean = False
            If (ClsPub_DataFile.GetInputSearchKeyData(typArgumentInfo, GetStyles, typSearchDataNameInfo, _
                                                  IntSearchKeyNumber, typReadKeys, IntLoopMaxCnt, CYRIBEXDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True) Then
                blnFind = True
            End If
            If (blnFind = True) Then
                ' The keys do not come in date order (a close issued later can be of an earlier day):
                ' the closes up to the date (end of that day) are ordered latest first, and the latest
                ' two handed back.
                Dim DtmLast As Date = Date.MaxValue
                If Not String.IsNullOrEmpty(StrVal_Date) AndAlso IsDate(StrVal_Date) Then DtmLast = EndDate.GetDateTime(StrVal_Date).Date.AddDays(1).AddSeconds(-1)
                Dim Closes As New List(Of CYRIBEXSystemTable.CYRIBEXTbl_Saiken)
                For IntDataCnt = 0 To typReadKeys.Length - 1
                    Dim IntLockFile As Integer = 0
                    Dim ObjClose As Object = Nothing
                    If ClsPub_DataFile.Read_DataFile(ObjClose, IntLockFile, typDataFileInfo.FileNo, typReadKeys(IntDataCnt).Int64_RecodeNo, Nothing) AndAlso _
                       CType(ObjClose, CYRIBEXSystemTable.CYRIBEXTbl_Saiken).Date_Seikyu_EndDay <= DtmLast Then
                        Closes.Add(CType(ObjClose, CYRIBEXSystemTable.CYRIBEXTbl_Saiken))
                    End If
                Next
                Closes.Sort(Function(C1, C2) C2.Date_Seikyu_EndDay.CompareTo(C1.Date_Seikyu_EndDay))
                If Closes.Count >= 1 Then
                    ReDim ClsRef_Data(Math.Min(Closes.Count, 2) - 1)
                    For IntDataCnt = 0 To ClsRef_Data.Length - 1
                        ClsRef_Data(IntDataCnt) = Closes(IntDataCnt)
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

    Public Property SaikenTablData() As CYRIBEXSystemTable.CYRIBEXTbl_Saiken
        Get
            Return Cls_SaikenTableInfo
        End Get
        Set(ByVal value As CYRIBEXSystemTable.CYRIBEXTbl_Saiken)
            ' Clearing the field first has no effect of its own, since the next line replaces
            ' it.
            Cls_SaikenTableInfo = Nothing
            Cls_SaikenTableInfo = value
        End Set
    End Property
End Class
