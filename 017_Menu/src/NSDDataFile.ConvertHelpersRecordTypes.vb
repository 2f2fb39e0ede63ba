' Low-level helpers of the NSDDataFile partial class, plus the record classes that carry its data.
' The conversion helpers turn byte arrays into Long or Object arrays and back. Each one copies
' through a block of unmanaged memory that is allocated and freed on every pass, and retries up to
' IntPrv_StructureToPtrRetryCount passes. Every helper except ChangeDateToString and SetErrorNo
' first resets the shared error number through SetErrorNo, unless BlnPrv_NOTSET_ERR_SUCCESS holds.
' Each records a code of its own when a failure reaches its outer Catch, so one call's error can
' only be read until the next helper runs. The nested classes hold fields for management, data,
' search-key and file-description records, and NSD_DATA_SearchKeyInfo is laid out for XML
' serialization.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization

Partial Public Class NSDDataFile
    Implements IDisposable
#Region "コンスタント定数"

#End Region

#Region "変数"
#End Region

#Region "関数"
    ''' <summary>
    ''' Reads one Long from IntPrv_Int64Size bytes of ByteVal_Data, starting at IntVal_Offset, in
    ''' the machine's native byte order. It does this by copying the bytes into unmanaged memory and
    ''' back into a one-element Long array. Returns 0 with ERR_CHANGE_BYTE_TO_INT64 set when the
    ''' copy fails on every try, for example when fewer than IntPrv_Int64Size bytes remain after the
    ''' offset or the array is Nothing.
    ''' </summary>
    Private Function ChangeByteToInt64(ByVal ByteVal_Data As Byte(), ByVal IntVal_Offset As Integer) As Long
        Dim Int64_Ret As Long = 0
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim IntPtr_Buffer As IntPtr = IntPtr.Zero
            ' The loop test is at the bottom, so the body runs at least once even if the retry
            ' count starts at zero or below.
            Dim Int_RetryCount As Integer = IntPrv_StructureToPtrRetryCount
            Do
                Try
                    Dim Int_Size As Integer = IntPrv_Int64Size
                    IntPtr_Buffer = Marshal.AllocHGlobal(Int_Size)
                    Dim Int64_Data(0) As Long
                    Marshal.Copy(ByteVal_Data, IntVal_Offset, IntPtr_Buffer, Int_Size)
                    Marshal.Copy(IntPtr_Buffer, Int64_Data, 0, Int64_Data.Length)
                    Int64_Ret = Int64_Data(0)
                    ' Setting the count to zero is what ends the loop after a successful pass.
                    Int_RetryCount = 0
                Catch ex As Exception
                    ' A failed copy here uses up a try. When the tries run out, the failure
                    ' is passed on to the outer Catch, which sets the error number.
                    Int_RetryCount -= 1
                    If Int_RetryCount <= 0 Then Throw
                Finally
                    ' The buffer is freed on every pass, failed or not. Resetting it to Zero
                    ' matters because the variable outlives the pass: if AllocHGlobal throws on
                    ' the next try, this Finally must not free the old pointer a second time.
                    If IntPtr_Buffer <> IntPtr.Zero Then
                        Marshal.FreeHGlobal(IntPtr_Buffer)
                        IntPtr_Buffer = IntPtr.Zero
                    End If
                End Try
            Loop While Int_RetryCount > 0
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CHANGE_BYTE_TO_INT64)
        End Try
        Return Int64_Ret
    End Function

    ''' <summary>
    ''' Converts the start of ByteVal_Data into a Long array. With the default IntVal_GetArraySize
    ''' of 0, the element count is the byte length divided by IntPrv_Int64Size using integer
    ''' division, so trailing bytes that do not fill a whole element are dropped. If that size is 8,
    ''' a 20-byte array gives 2 Longs and the last 4 bytes are ignored.
    ''' </summary>
    Private Function ChangeByteToInt64Dim(ByVal ByteVal_Data As Byte(), Optional ByVal IntVal_GetArraySize As Integer = 0) As Long()
        Dim Int64_Ret As Long() = Nothing
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim IntPtr_Buffer As IntPtr = IntPtr.Zero
            Dim Int_RetryCount As Integer = IntPrv_StructureToPtrRetryCount
            Do
                Try
                    Dim Int_ArraySize As Integer = IntVal_GetArraySize
                    If Int_ArraySize = 0 Then
                        Int_ArraySize = ByteVal_Data.Length \ IntPrv_Int64Size
                    End If
                    ' The array is sized before the copy. So when a copy fails on every try, for
                    ' example when the requested count needs more bytes than the data holds, a
                    ' zero-filled array comes back rather than Nothing, and callers must test the
                    ' error number. Nothing comes back only when sizing itself throws, as with a
                    ' Nothing input and the default count.
                    ReDim Int64_Ret(Int_ArraySize - 1)
                    Dim Int_ByteSize As Integer = Int_ArraySize * IntPrv_Int64Size
                    IntPtr_Buffer = Marshal.AllocHGlobal(Int_ByteSize)
                    Marshal.Copy(ByteVal_Data, 0, IntPtr_Buffer, Int_ByteSize)
                    ' This overload of Marshal.Copy takes its length as a count of Longs, not
                    ' bytes.
                    Marshal.Copy(IntPtr_Buffer, Int64_Ret, 0, Int64_Ret.Length)
                    Int_RetryCount = 0
                Catch ex As Exception
                    Int_RetryCount -= 1
                    If Int_RetryCount <= 0 Then Throw
                Finally
                    If IntPtr_Buffer <> IntPtr.Zero Then
                        Marshal.FreeHGlobal(IntPtr_Buffer)
                        IntPtr_Buffer = IntPtr.Zero
                    End If
                End Try
            Loop While Int_RetryCount > 0
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA_BYTE_INT64)
        End Try
        Return Int64_Ret
    End Function

    ''' <summary>
    ''' Flattens a Long array into bytes in native order. The result holds Length times
    ''' IntPrv_Int64Size bytes, unless IntVal_MaxDimSize, used as the upper array bound, asks for
    ''' more; the extra bytes then stay zero.
    ''' </summary>
    Private Function ChangeInt64ToByteDim(ByVal Int64Val_Data As Long(), Optional ByVal IntVal_MaxDimSize As Integer = 0) As Byte()
        Dim Byte_Ret As Byte() = Nothing
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim IntPtr_Buffer As IntPtr = IntPtr.Zero
            Dim Int_RetryCount As Integer = IntPrv_StructureToPtrRetryCount
            Do
                Try
                    Dim Int_ByteSize As Integer = Int64Val_Data.Length * IntPrv_Int64Size
                    ' Worked case with an element size of 8: two Longs need 16 bytes.
                    ' IntVal_MaxDimSize 31 gives a 32-byte array with bytes 16 to 31 left at zero.
                    ' The default 0 is below 15, so it gives exactly 16 bytes, and a value of
                    ' exactly 15 also gives 16 bytes.
                    If IntVal_MaxDimSize >= Int_ByteSize - 1 Then
                        ReDim Byte_Ret(IntVal_MaxDimSize)
                    Else
                        ReDim Byte_Ret(Int_ByteSize - 1)
                    End If
                    IntPtr_Buffer = Marshal.AllocHGlobal(Int_ByteSize)
                    Marshal.Copy(Int64Val_Data, 0, IntPtr_Buffer, Int64Val_Data.Length)
                    Marshal.Copy(IntPtr_Buffer, Byte_Ret, 0, Int_ByteSize)
                    Int_RetryCount = 0
                Catch ex As Exception
                    ' Here a failing pass only uses up a try and is not rethrown. After the last
                    ' try the loop ends normally, the outer Catch is not reached, and the error
                    ' number stays at the success value set on entry. The result is then whatever
                    ' Byte_Ret held, either Nothing or a zero-filled array.
                    Int_RetryCount -= 1
                Finally
                    If IntPtr_Buffer <> IntPtr.Zero Then
                        Marshal.FreeHGlobal(IntPtr_Buffer)
                        IntPtr_Buffer = IntPtr.Zero
                    End If
                End Try
            Loop While Int_RetryCount > 0
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA_INT64_BYTE)
        End Try
        Return Byte_Ret
    End Function

    ''' <summary>
    ''' Reads the bytes the same way as ChangeByteToInt64Dim, then boxes each Long into an Object
    ''' array, so every element is a boxed Long. It shares ERR_CHANGE_DATA_BYTE_INT64 with that
    ''' method.
    ''' </summary>
    Private Function ChangeByteToObjectDim(ByVal ByteVal_Data As Byte(), Optional ByVal IntVal_GetArraySize As Integer = 0) As Object()
        Dim Obj_Ret As Object() = Nothing
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim IntPtr_Buffer As IntPtr = IntPtr.Zero
            Dim Int_RetryCount As Integer = IntPrv_StructureToPtrRetryCount
            Do
                Try
                    Dim Int_ArraySize As Integer = IntVal_GetArraySize
                    If Int_ArraySize = 0 Then
                        Int_ArraySize = ByteVal_Data.Length \ IntPrv_Int64Size
                    End If
                    Dim Int64_Data As Long() = Nothing
                    ReDim Int64_Data(Int_ArraySize - 1)
                    Dim Int_ByteSize As Integer = Int_ArraySize * IntPrv_Int64Size
                    IntPtr_Buffer = Marshal.AllocHGlobal(Int_ByteSize)
                    Marshal.Copy(ByteVal_Data, 0, IntPtr_Buffer, Int_ByteSize)
                    Marshal.Copy(IntPtr_Buffer, Int64_Data, 0, Int64_Data.Length)
                    ' Obj_Ret is only created after both copies succeed, so a failed pass leaves
                    ' it Nothing. As in ChangeInt64ToByteDim, failures are not rethrown, so that
                    ' Nothing can come back while the error number still shows success.
                    ReDim Obj_Ret(Int64_Data.Length - 1)
                    For Int_Index As Integer = 0 To Obj_Ret.Length - 1
                        Obj_Ret(Int_Index) = Int64_Data(Int_Index)
                    Next
                    Int_RetryCount = 0
                Catch ex As Exception
                    Int_RetryCount -= 1
                Finally
                    If IntPtr_Buffer <> IntPtr.Zero Then
                        Marshal.FreeHGlobal(IntPtr_Buffer)
                        IntPtr_Buffer = IntPtr.Zero
                    End If
                End Try
            Loop While Int_RetryCount > 0
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA_BYTE_INT64)
        End Try
        Return Obj_Ret
    End Function

    ''' <summary>
    ''' Formats a date value as "yyyy/MM/dd HH:mm:ss" through NSDDate. It returns Nothing when
    ''' StrVal_SubData is one of the listed all-zero date markers, when no form of the value is a
    ''' date, or when anything throws. No error number is set or reset here.
    ''' </summary>
    Private Function ChangeDateToString(ByVal ObjVal_Date As Object, Optional ByVal StrVal_SubData As String = Nothing) As String
        Dim Str_Ret As String = Nothing
        Dim Cls_Date As NSDDate = Nothing
        Try
            If Not String.IsNullOrEmpty(StrVal_SubData) Then
                Select Case StrVal_SubData
                    Case "<0>0000/00/00</0>", "<0>0000/00/00 00:00:00</0>", "<0>000000/00/00</0>", "<0>000000/00/00 00:00:00</0>"
                        ' Exit Try still runs Finally and then returns Str_Ret, which is still
                        ' Nothing at this point.
                        Exit Try
                End Select
            End If
            If ObjVal_Date IsNot Nothing Then
                Cls_Date = New NSDDate
                If Cls_Date.IsDateData(ObjVal_Date) Then
                    Str_Ret = Cls_Date.GetDay_DateFormat("yyyy/MM/dd HH:mm:ss", CDate(ObjVal_Date), True)
                Else
                    ' When the value itself is not a date, its text minus the first two characters
                    ' is tried instead. Text of two characters or fewer therefore gives Nothing,
                    ' and for "ab" followed by a date text, only the date text is tested.
                    Dim Str_Date As String = ObjVal_Date.ToString()
                    If Str_Date.Length > 2 Then
                        Str_Date = Str_Date.Substring(2)
                        If Cls_Date.IsDateData(Str_Date) Then
                            Str_Ret = Cls_Date.GetDay_DateFormat("yyyy/MM/dd HH:mm:ss", CDate(Str_Date), True)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            '処理なし
        Finally
            Cls_Date = Nothing
        End Try
        Return Str_Ret
    End Function

    ''' <summary>
    ''' Normalizes line breaks to CR LF, but only when the text has no CR LF pair yet. Lone LFs take
    ''' priority: when the text has both lone LFs and lone CRs, only the LFs change, so "a" LF "b"
    ''' CR "c" becomes "a" CR LF "b" CR "c". Text that already holds a CR LF comes back unchanged
    ''' even if it also has lone breaks. A Nothing input returns Nothing with
    ''' ERR_CHANGE_NEW_LINE_CR_LF set.
    ''' </summary>
    Public Function ChangeNewLineCrLf(ByVal StrVal_Data As String) As String
        Dim Str_Ret As String = StrVal_Data
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            If Str_Ret.IndexOf(ControlChars.CrLf) = -1 Then
                If Str_Ret.IndexOf(ControlChars.Lf) <> -1 Then
                    Str_Ret = Str_Ret.Replace(vbLf, vbCrLf)
                ElseIf Str_Ret.IndexOf(ControlChars.Cr) <> -1 Then
                    Str_Ret = Str_Ret.Replace(vbCr, vbCrLf)
                End If
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CHANGE_NEW_LINE_CR_LF)
        End Try
        Return Str_Ret
    End Function

    ''' <summary>
    ''' Returns the file name without its extension, passing the path through GetRunFileName first;
    ''' for example, a path ending in "abc.dat" gives "abc". A Nothing path, or one FileInfo
    ''' rejects, leaves the result Nothing and sets ERR_GET_FILE_NAME_ONLY.
    ''' </summary>
    Private Function GetFileNameOnly(ByVal StrVal_FileName As String) As String
        Dim Str_Ret As String = Nothing
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim Str_FileName As String = GetRunFileName(StrVal_FileName)
            Dim Cls_FileInfo As New FileInfo(Str_FileName)
            Str_Ret = Cls_FileInfo.Name.Substring(0, Cls_FileInfo.Name.Length - Cls_FileInfo.Extension.Length)
            Cls_FileInfo = Nothing
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_FILE_NAME_ONLY)
        Finally
        End Try
        Return Str_Ret
    End Function

    ''' <summary>
    ''' Returns True both when the file was deleted and when it did not exist. Returns False with
    ''' ERR_DELETE_FILE when any step throws.
    ''' </summary>
    Private Function DeleteFile(ByVal StrVal_FileName As String) As Boolean
        Dim Bln_Ret As Boolean = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim Cls_FileInfo As New FileInfo(GetRunFileName(StrVal_FileName))
            If Cls_FileInfo.Exists Then
                ' A read-only file is made writable first because FileInfo.Delete throws on it.
                ' Xor is only applied when the flag is set, so it clears that flag and keeps the
                ' other attributes.
                If (Cls_FileInfo.Attributes And FileAttributes.ReadOnly) <> 0 Then
                    Cls_FileInfo.Attributes = Cls_FileInfo.Attributes Xor FileAttributes.ReadOnly
                End If
                Cls_FileInfo.Delete()
            End If
            Bln_Ret = True
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DELETE_FILE)
        End Try
        Return Bln_Ret
    End Function

    ''' <summary>
    ''' Appends "." when the name ends with a full-width (ideographic) space, and otherwise returns
    ''' the name as given. GetFileNameOnly and DeleteFile pass every name through it before building
    ''' a FileInfo. A Nothing name returns Nothing with ERR_GET_RUN_FILE_NAME set.
    ''' </summary>
    Private Function GetRunFileName(ByVal StrVal_FileName As String) As String
        Dim Str_Ret As String = StrVal_FileName
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            If Str_Ret.EndsWith("　") Then
                Str_Ret &= "."
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_RUN_FILE_NAME)
        End Try
        Return Str_Ret
    End Function

    ''' <summary>
    ''' The single writer of IntPrv_ErrNo. ERR_SUCCESS is written only while
    ''' BlnPrv_NOTSET_ERR_SUCCESS is False, so setting that flag keeps an earlier error visible
    ''' across later helper calls that would otherwise reset it. ERR_USER_STOP is always written,
    ''' and any other code is written only when it is nonzero.
    ''' </summary>
    Private Sub SetErrorNo(ByVal IntVal_ErrNo As NSD_DATAFILE_ERROR_NO)
        Try
            Select Case IntVal_ErrNo
                Case NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
                    If Not BlnPrv_NOTSET_ERR_SUCCESS Then
                        IntPrv_ErrNo = IntVal_ErrNo
                    End If
                Case NSD_DATAFILE_ERROR_NO.ERR_USER_STOP
                    IntPrv_ErrNo = IntVal_ErrNo
                Case Else
                    If IntVal_ErrNo <> 0 Then
                        IntPrv_ErrNo = IntVal_ErrNo
                    End If
            End Select
        Catch ex As Exception
            '処理なし
        End Try
    End Sub
#End Region

#Region "構造体"

    ''' <summary>
    ''' Version, count-limit and two numeric date-style fields of the management record. The last
    ''' two start at 99991231 rather than 0, so a new instance differs from an all-zero record in
    ''' those fields.
    ''' </summary>
    Public Class NSD_DATA_ManagementRecodeInfo
        Public Int64_Version_Major As Int64 = 0
        Public Int64_Version_Minor As Int64 = 0
        Public Int64_Version_Build As Int64 = 0
        Public Int64_MaxClientCount As Int64 = 0
        Public Int64_MaxUserCount As Int64 = 0
        Public Int64_UsedWriteDate As Int64 = 99991231
        Public Int64_UsedDate As Int64 = 99991231
    End Class

    Public Class NSD_DATA_ManagementInfo
        Public Int64_NativeDataCount As Int64 = 0
        Public Int64_DataCount As Int64 = 0
        Public Int64_ActiveDataCount As Int64 = 0
        Public Int64_DeActiveNativeDataCount As Int64 = 0
        Public Int64_IDCount As Int64 = 0
        Public Int64_DataUseCount As Int64 = 0 'デフォルト以外のデータ数
        Public Int64_DataStopCount As Int64 = 0 '停止データ数
        Public Int64_DataDeleteCount As Int64 = 0 '削除データ数
        Public Int64_NoCount As Int64 = 0 '移行時に使用
    End Class
    Public Class NSD_DATA_SearchManagementInfo
        Public Int64_NativeDataCount As Int64 = 0
        Public Int64_DataCount As Int64 = 0
        Public Int64_ActiveDataCount As Int64 = 0
        Public Int64_DeActiveNativeDataCount As Int64 = 0
        Public Int64_IDCount As Int64 = 0
        Public Int64_SearchLinkDataCount As Int64 = 0
        Public Int64_SearchSubDataCount As Int64 = 0
        Public Int64_SearchSubDeActiveDataCount As Int64 = 0
        Public Int64_SearchSubDataDeleteCount As Int64 = 0
        Public Int64_SearchMirrorDataCount As Int64 = 0
        Public Int64_SearchManagementRecodeCount As Int64 = 0
    End Class

    ''' <summary>
    ''' Header of one data record. Int32_UseData starts at OK_DATA, and the size and record-number
    ''' fields start at zero.
    ''' </summary>
    Public Class NSD_DATA_DataRecodeInfo
        Public Int64_ID As Int64 = 0
        ''' <summary>
        ''' 変更前自レコードNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Int64_BeforeRecodeNo As Int64 = 0
        ''' <summary>
        ''' 変更後自レコードNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Int64_AfterRecodeNo As Int64 = 0

        Public Int32_AllDataSize As Integer = 0
        Public Int32_MyDataSize As Integer = 0

        Public Int32_UseData As NSD_MASTERDATA_DELETE_STYLE = NSD_MASTERDATA_DELETE_STYLE.OK_DATA

        ''' <summary>
        ''' 変換時、最新戻りデータにするためにコントロール毎に入力カウントを設定する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Int32_ChangeCount As Integer = 0
    End Class

    ''' <summary>
    ''' Cls_DataRecodeInfo is created with each instance, so it is never Nothing on a new object.
    ''' Byte_Data starts as Nothing and must be assigned before use.
    ''' </summary>
    Public Class NSD_DATA_DataInfo
        Public Cls_DataRecodeInfo As New NSD_DATA_DataRecodeInfo
        Public Byte_Data As Byte()
    End Class

    Public Class NSD_DATA_SearchDataRecodeInfo
        Public Int64_SourceRecodeNo As Int64 = 0

        Public Int64_ID As Int64 = 0
        ''' <summary>
        ''' 変更前自レコードNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Int64_BeforeRecodeNo As Int64 = 0
        ''' <summary>
        ''' 変更後自レコードNo
        ''' </summary>
        ''' <remarks></remarks>
        Public Int64_AfterRecodeNo As Int64 = 0

        Public Int32_AllDataSize As Integer = 0
        Public Int32_MyDataSize As Integer = 0

        ''' <summary>
        ''' This field has no initializer, so it starts at the enum's zero value, unlike
        ''' Int32_UseData of NSD_DATA_DataRecodeInfo, which starts at OK_DATA.
        ''' </summary>
        Public Int32_UseData As NSD_MASTERDATA_DELETE_STYLE

    End Class

    Public Class NSD_DATA_SearchDataInfo
        Public Cls_DataRecodeInfo As NSD_DATA_SearchDataRecodeInfo
        Public Byte_Data As Byte()

        ''' <summary>
        ''' The only constructor, so every instance carries a new header whose Int64_SourceRecodeNo
        ''' is the given number; the other header fields start at their defaults.
        ''' </summary>
        Public Sub New(ByVal Int64Val_SourceRecode As Long)
            Try
                Cls_DataRecodeInfo = New NSD_DATA_SearchDataRecodeInfo
                Cls_DataRecodeInfo.Int64_SourceRecodeNo = Int64Val_SourceRecode
            Catch ex As Exception
                '処理なし
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' XmlSerializer writes this class as element S, with child elements A to G in that order.
    ''' Fields marked XmlIgnore are not written, so they come back at their initial values after
    ''' deserialization; for example, Bln_OkSearchKey returns as True.
    ''' </summary>
    <XmlRoot(ElementName:="S")>
    Public Class NSD_DATA_SearchKeyInfo
        <XmlElement(ElementName:="A", Order:=0)>
        Public Int64_RecodeNo As Int64 = 0
        <XmlElement(ElementName:="B", Order:=1)>
        Public Byte_Delete As NSD_DATA_DELETE = NSD_DATA_DELETE.OK_DATA
        <XmlElement(ElementName:="C", Order:=2)>
        Public Byte_DateKind As Byte = 0
        <XmlElement(ElementName:="D", Order:=3)>
        Public Int32_DataFileNo As Integer = 0
        <XmlElement(ElementName:="E", Order:=4)>
        Public Str_DispData As String = Nothing
        <XmlElement(ElementName:="F", Order:=5)>
        Public Str_Data As String = Nothing
        <XmlElement(ElementName:="G", Order:=6)>
        <VBFixedArray(9)>
        Public Int32_Reserve As Integer
        <XmlIgnore>
        Public Obj_DispData As Object() = Nothing
        <XmlIgnore>
        Public Obj_Data As Object() = Nothing
        <XmlIgnore>
        Public Int64_SSearchRecodeNo As Int64 = 0
        <XmlIgnore>
        Public Int64_SearchKeyRecodeNo As Int64 = 0
        <XmlIgnore>
        Public Bln_OkSearchKey As Boolean = True
        <XmlIgnore>
        Public Int_DataStyleNo As Integer = 0
        <XmlIgnore>
        Public Int_DataSubStyleNo As Integer = 0
    End Class

    Public Class NSD_DATA_RefreshSearchKeyInfo
        Public Int64_AllDataCount As Int64 = 0
        Public Int64_FinishProcessCount As Int64 = 0
        Public Bln_Stop As Boolean = False
    End Class

    Public Class NSD_DATA_SearchRecodeInfo
        Public Int64_StartRecodeNo As Int64 = 0
        Public Int64_EndRecodeNo As Int64 = 0
    End Class

    ''' <summary>
    ''' Pairs a record number with an object for that record; being Friend, it is only reachable
    ''' from this assembly.
    ''' </summary>
    Friend Class NSD_SEARCH_RESULT_DATA_INFO
        Friend Int64_RecodeNo As Int64
        Friend Obj_StructureData As Object
    End Class
    ''' <summary>
    ''' Describes one data file by table number, file number, name and use kind. DataStyleNo is
    ''' initialized with Nothing, which for an Integer means 0.
    ''' </summary>
    Public Class NSD_DataFileInfoName
        Implements IDisposable
        Public TableNo As Integer = 0
        Public FileNo As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown
        Public Name As String = Nothing
        Public DataStyleNo As Integer = Nothing
        Public DataObject As Object = Nothing
        Public UsedStyle As NSD_DATA_USE_KIND = NSD_DATA_USE_KIND.USE_OK

        ''' <summary>
        ''' Clears only Name and DataObject; the number fields keep their values. The object stays
        ''' usable afterwards, and ToString then returns Nothing.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                Name = Nothing
                DataObject = Nothing
            Catch ex As Exception
                '処理なし
            End Try
        End Sub
        ''' <summary>
        ''' Makes any list or control that displays items through ToString show Name. It returns
        ''' Nothing when Name is unset.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class


    Partial Public Class NSD_DataFileInfo
        Implements IDisposable
#Region "変数"
#Region "ファイル情報"
        ''' <summary>
        ''' 日本語名称
        ''' </summary>
        ''' <remarks></remarks>
        Private Str_Name As String = Nothing

#Region "使用済"
        ''' <summary>
        ''' The only field-name setting in this class with a non-Nothing default, so an instance
        ''' names "Int_UseKind" as its use field until changed.
        ''' </summary>
        Private Str_DataUseFieldName As String = "Int_UseKind"
#End Region
        ''' <summary>
        ''' 伝票種別名
        ''' </summary>
        ''' <remarks></remarks>
        Private Str_DenpyouKindFieldName As String = Nothing

        ''' <summary>
        ''' 最終書込名
        ''' </summary>
        ''' <remarks></remarks>
        Private Str_LastWriteDayFieldName As String = Nothing

        ''' <summary>
        ''' LinkデータID名
        ''' </summary>
        ''' <remarks></remarks>
        Private Str_LinkDataIDFieldName As String = Nothing


        ''' <summary>
        ''' リンク先親データID
        ''' </summary>
        ''' <remarks></remarks>
        Private Str_LinkDataParentID As String = Nothing

        ''' <summary>
        ''' DataTableStyle
        ''' </summary>
        ''' <remarks></remarks>
        Private Int_DataTableStyle As NSD_DATA_TABLE_STYLE = NSD_DATA_TABLE_STYLE.STYLE_UNKNOWN

        ''' <summary>
        ''' 資源Tableの時の資源№
        ''' </summary>
        ''' <remarks></remarks>
        Private Int_SourceNo As Integer = -1

        ''' <summary>
        ''' DataTableDenpyouStyle
        ''' </summary>
        ''' <remarks></remarks>
        Private Int_DataTableDenpyouStyle As NSD_DENPYOU_DATA_STYLE = NSD_DENPYOU_DATA_STYLE.STYLE_UNKNOWN


        ''' <summary>
        ''' 計上日指定フィールド名称
        ''' </summary>
        ''' <remarks></remarks>
        Private Str_CountSpecifyFieldName As String
        ''' <summary>
        ''' 計上日指定フィールド表示名称
        ''' </summary>
        ''' <remarks></remarks>
        Private Str_CountSpecifyFieldDispName As String

        ''' <summary>
        ''' fileの種類(マスター.処理）
        ''' </summary>
        ''' <remarks></remarks>
        Private Int_FileKind As NSD_DATAFILE_FILE_KIND = NSD_DATAFILE_FILE_KIND.FILE_MASTER

        ''' <summary>
        ''' ファイルの状態（サーバー、通常クライアント..)
        ''' </summary>
        ''' <remarks></remarks>
        Private Int_FileState As NSD_FILE_STATE = NSD_FILE_STATE.STATE_SERVER

        ''' <summary>
        ''' フォルダ名　基本フォルダからの相対パス（基本フォルダの時はNothing)
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_Folder As String = Nothing

        ''' <summary>
        ''' フォルダの初期値（基本フォルダ。グローバルフォルダ、ワークフォルダ...)
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_InitFolder As NSD_DataFileInfo.NSD_DATAFILE_INIT_FOLDER_STYLE = NSD_DataFileInfo.NSD_DATAFILE_INIT_FOLDER_STYLE.STYLE_Direct

        ''' <summary>
        ''' ファイル名称
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_FileName As String = Nothing

        ''' <summary>
        ''' ファイルフルパス
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_FileFullPath As String = Nothing

        ''' <summary>
        ''' ファイル番号（TableNo)
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_FileNo As NSD_FILE_NO = NSD_FILE_NO.File_Management

        ''' <summary>
        ''' 削除管理ファイル
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_DeleteManagementFileNo As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown

        ''' <summary>
        ''' 削除ファイルフルパス
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_DeleteFileFullPath As String = Nothing


        ''' <summary>
        ''' レコードのサイズ（プラス片方向Link)
        ''' </summary>
        ''' <remarks></remarks>
        Private Int64Prv_RecodeSize As Long = Nothing

        ''' <summary>
        ''' データ型（文字.数値.時間.YN)
        ''' </summary>
        ''' <remarks></remarks>
        Private ClsPrv_FileType As Type() = Nothing

        ''' <summary>
        ''' クラス(メンバー型)クラス指定の時_対象クラス
        ''' </summary>
        ''' <remarks></remarks>
        Private ClsPrv_FileClass As Object = Nothing

        ''' <summary>
        ''' 一度に読み込むデーター件数(メモリー32KBをデフォルトとする）
        ''' </summary>
        ''' <remarks></remarks>
        Private Int32Prv_OneDataBlockSize As Integer = 256

        ''' <summary>
        ''' サブデーター関連クラス(メンバー型)クラス指定の時_対象クラス
        ''' </summary>
        ''' <remarks></remarks>
        Private ClsPrv_FileClassSubName As Object = Nothing

        ''' <summary>
        ''' エンコード種類（SHIFT-JIS,EUCJIS,UTF8,UTF-8BOM...)
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_EncodingStyle As String = Nothing

        ''' <summary>
        ''' CrLf変換フィールド名　複数（将来；Strucutureを作る）
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_CrLf_FieldNames As String = Nothing

        ''' <summary>
        ''' データーを検索メモリに読み込む(通常はTrue)
        ''' </summary>
        ''' <remarks></remarks>
        Private BlnPrv_SearchMemory As Boolean = True

        ''' <summary>
        ''' 検索キー名　複数
        ''' </summary>
        ''' <remarks></remarks>
        Private ClsPrv_SearchInfo() As NSD_SEARCH_DATA_NAME_INFO = Nothing

        ''' <summary>
        ''' 検索ヘルプ表示用データフィールド名
        ''' </summary>
        ''' <remarks></remarks>
        Private ClsPrv_SearchHelpDispInfo() As NSD_SEARCH_DATA_DISPLAY_NAME_INFO = Nothing

        ''' <summary>
        ''' 一意データフィールド管理
        ''' </summary>
        ''' <remarks></remarks>
        Private ClsPrv_UniqueDataFieldInfo As NSD_UNIQUEDATA_FIELD_INFO = Nothing

        ''' <summary>
        ''' 必須データフィールド管理
        ''' </summary>
        ''' <remarks></remarks>
        Private ClsPrv_ReadDataItemInfo As NSD_READ_DATA_ITEM_INFO = Nothing

        ''' <summary>
        ''' 検索キーデータIDの名称　複数
        ''' </summary>
        ''' <remarks></remarks>
        Private StrClsPrv_SearchName() As String = Nothing

        ''' <summary>
        ''' 検索データリスト（１）プライマリーKey（２）当該レコードNo
        ''' </summary>
        ''' <remarks></remarks>
        Private ClsPrv_SearchDataList() As SortedList = Nothing

        ''' <summary>
        ''' 検索データ（オルタネート・データ）
        ''' </summary>
        ''' <remarks></remarks>
        Private ClsPrv_SearchDataInfo() As NSD_SEARCH_DATA_INFO = Nothing

        ''' <summary>
        ''' 検索キータイプ
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_SearchKeyType As NSD_DATACLASS_STYLE_TYPE = NSD_DATACLASS_STYLE_TYPE.Cls_UnKnown

        ''' <summary>
        ''' 検索 データファイルNo(検索管理ファイル)
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_SearchManagementFileNo As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown

        ''' <summary>
        '''検索 データファイルNo(通常は検索用ファイル)
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_SearchFileNo As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown

        ''' <summary>
        '''検索Link データファイルNo)
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_SearchLinkFileNo As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown
        ''' <summary>
        '''検索Sub データファイルNo(サブファイル)
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_SearchSubFileNo As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown
        ''' <summary>
        '''検索Sub データファイルNo(サブファイル 削除ファイル）
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_SearchSubDeleteFileNo As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown

        ''' <summary>
        ''' 検索 データファイルNo(検索用:マスター)
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_SearchFileNoM As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown

        ''' <summary>
        ''' 検索 データファイルNo(データ保存)
        ''' </summary>
        ''' <remarks></remarks>
        Private IntPrv_SearchRecodeFileNoS As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown

        ''' <summary>
        ''' 検索管理ファイル名称(通常は検索マスター名称)
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_SearchManagementFileName As String = Nothing

        ''' <summary>
        ''' オルタネート・データフォルダ名（nothingの時は基準フォルダ）
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_Folder_SearchFile As String = Nothing

        ''' <summary>
        ''' ファイル名称(通常はマスター名称(○○GM.DAT))
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_FileName_SearchFile As String = Nothing

        ''' <summary>
        ''' オルタネート・データフォルダ名（nothingの時は基準フォルダ）
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_Folder_SearchFileM As String = Nothing

        ''' <summary>
        ''' ファイル名称(マスター検索ファイル(○○GM.DAT))
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_FileName_SearchFileM As String = Nothing

        ''' <summary>
        ''' オルタネート・データフォルダ名（nothingの時は基準フォルダ）
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_Folder_SearchFileS As String = Nothing

        ''' <summary>
        ''' ファイル名称(データ保存ファイル(○○GS.DAT))
        ''' </summary>
        ''' <remarks></remarks>
        Private StrPrv_FileName_SearchFileS As String = Nothing

#End Region
        ''' <summary>
        ''' データクラス
        ''' </summary>
        ''' <remarks></remarks>
        Private ObjPrv_Data As Object = Nothing

#End Region
        ''' <summary>
        ''' Being Friend, instances can only be created inside this assembly. The constructor does
        ''' nothing, so all state comes from the field initializers above, such as a block size of
        ''' 256 and a source number of -1.
        ''' </summary>
        Friend Sub New()
        End Sub
#Region "定数"

#End Region
    End Class
#End Region

End Class
