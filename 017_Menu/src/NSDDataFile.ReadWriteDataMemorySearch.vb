' Moves fixed-size records between numbered data files and byte buffers, and searches in-memory
' sorted key lists for record positions. Reads and writes seek to a 1-based record number times
' the file's block size, and open the stream on first use. After each call they close it again,
' depending on the class's open/close policy. Record fragments can be joined in a memory stream
' and turned back into an object. A search takes a key name, builds a search argument from the
' matching search definition, binary-searches the sorted key list for a start index, and passes
' that index on to build the list of matching record numbers.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.IO.MemoryStream
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text
Imports SyneLin

Partial Public Class NSDDataFile
    Implements System.IDisposable


#Disable Warning BC42105 ' この関数の値はすべてのコード パスで返されることはありません
    ''' <summary>
    ''' XML-serializes ObjVal_Structure with a serializer for TypeVal_ClsDataType(IntVal_TypeNo) and
    ''' returns the text as bytes in ByteRef_Data. The XML is written into a StringBuilder, so the
    ''' bytes come from ClsPrv_TextEncode.GetBytes on the finished string. Returns True only when a
    ''' pass reaches that conversion. A failed pass is retried until the attempt count reaches
    ''' IntPrv_StructureToPtrRetryCount; with a limit of 3, at most three passes run.
    ''' </summary>
    Private Function GetWriteData(ByVal ObjVal_Structure As Object, _
                                  ByVal TypeVal_ClsDataType() As Type, _
                                  ByRef ByteRef_Data As Byte(), _
                                  Optional ByVal IntVal_TypeNo As Integer = 0) As Boolean
#Enable Warning BC42105 ' この関数の値はすべてのコード パスで返されることはありません
        ' The retry flag is cleared at the start of every pass, so only a Catch that counts the
        ' failure can request another loop.
        Dim BlnLc_RetryFlag As Boolean
        Dim IntLc_RetryCount As Integer

        GetWriteData = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            BlnLc_RetryFlag = False
            IntLc_RetryCount = 0

            Do
                BlnLc_RetryFlag = False

                ' A new serializer is built on each pass, so a failure in its constructor is
                ' caught by the outer Catch below and counts as a retry as well.
                Dim SerializeVal As New XmlSerializer(TypeVal_ClsDataType(IntVal_TypeNo))

                Try
                    Dim XmlWriterSettingsInstance As New System.Xml.XmlWriterSettings()

                    Try
                        ' The output is kept compact and has no XML declaration, so the bytes hold
                        ' only the serialized element and its content.
                        XmlWriterSettingsInstance.Encoding = ClsPrv_TextEncode
                        XmlWriterSettingsInstance.Indent = False
                        XmlWriterSettingsInstance.OmitXmlDeclaration = True

                        Dim XmlWriterInstance As System.Xml.XmlWriter = Nothing

                        Try
                            Dim TextWriterInstance As New StringBuilder

                            'XmlWriter作成
                            XmlWriterInstance = System.Xml.XmlWriter.Create(TextWriterInstance, XmlWriterSettingsInstance)

                            'シリアル化
                            SerializeVal.Serialize(XmlWriterInstance, ObjVal_Structure, ClsPrv_XmlSerializerNamespaces)

                            ' The byte array is set before GetWriteData becomes True, so on
                            ' success the caller's buffer always holds the encoded XML from this
                            ' pass.
                            ByteRef_Data = ClsPrv_TextEncode.GetBytes(TextWriterInstance.ToString)
                            GetWriteData = True
                        Catch exException As Exception
                            ' A failure during writer creation or serialization counts one
                            ' attempt. For example, with a limit of 2 the first failure sets the
                            ' count to 1 and loops again, and a second failure (count 2) ends the
                            ' loop with False.
                            IntLc_RetryCount += 1
                            If IntLc_RetryCount < IntPrv_StructureToPtrRetryCount Then
                                BlnLc_RetryFlag = True
                            End If
                        Finally
                            ' The writer is closed in Finally, so it is released whether
                            ' serialization succeeded or failed, before the loop decides on a
                            ' retry.
                            If XmlWriterInstance IsNot Nothing Then
                                XmlWriterInstance.Close()
                                XmlWriterInstance = Nothing
                            End If
                        End Try
                    Catch exException As Exception
                    Finally
                        ' Errors raised while the settings are applied are swallowed here without
                        ' touching the retry count, so they end the loop with the result still
                        ' False.
                        XmlWriterSettingsInstance = Nothing
                    End Try
                Catch exException As Exception
                    ' Same counting rule as the inner Catch, for exceptions that escape the
                    ' settings block, such as one from the serializer's constructor.
                    IntLc_RetryCount += 1
                    If IntLc_RetryCount < IntPrv_StructureToPtrRetryCount Then
                        BlnLc_RetryFlag = True
                    End If
                End Try

                SerializeVal = Nothing
            Loop While BlnLc_RetryFlag
        Catch exException As Exception
        End Try
    End Function

    ''' <summary>
    ''' Writes one record by handing the local buffer to ReadWrite_Data in write mode. Returns True
    ''' only when ReadWrite_Data reports success. The open/close policy of that call applies, with
    ''' BlnVal_ServerFile passed straight through.
    ''' </summary>
    Public Function Write_DataFile(ByVal IntVal_FileNo As NSD_FILE_NO, _
                                   ByVal Int64Val_RecodeNo As Long, _
                                   Optional ByVal BlnVal_ServerFile As Boolean = True) As Boolean

        Dim ByteLcl_Data() As Byte = Nothing

        Write_DataFile = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            If ReadWrite_Data(NSD_FILE_READ_WRITE.FILE_WRITE, _
                              IntVal_FileNo, _
                              Int64Val_RecodeNo, _
                              ByteLcl_Data, _
                              BlnVal_ServerFile) = True Then
                Write_DataFile = True
            End If
        Catch exException As Exception
        End Try

    End Function

    ''' <summary>
    ''' Reads or writes a single record at 1-based position Int64Val_RecodeNo in file IntVal_FileNo,
    ''' opening the file stream first if needed. The offset is (record number − 1) × the file's
    ''' OneDataBlockSize; for example, record 3 with a block size of 256 seeks to byte 512. On read,
    ''' ByteRef_Data is replaced by a new array of one block, or of Int32_ReadDataSize bytes when
    ''' that is non-zero. On write, the whole array is written and flushed. Returns True when the
    ''' seek and the transfer complete without an exception.
    ''' </summary>
    Public Function ReadWrite_Data(ByVal IntVal_ReadWrite As NSD_FILE_READ_WRITE, _
                                   ByVal IntVal_FileNo As NSD_FILE_NO, _
                                   ByVal Int64Val_RecodeNo As Long, _
                                   ByRef ByteRef_Data() As Byte, _
                                   Optional ByVal BlnVal_ServerFile As Boolean = True, _
                                   Optional ByVal Int32_ReadDataSize As Integer = 0) As Boolean
        Dim Int64Lc_LocationBase As Long
        Dim IntLc_MenuNo As NSD_FILE_NO

        ReadWrite_Data = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' The stream table is indexed by this copy of the file number, both in the Try block and
        ' in Finally.
        IntLc_MenuNo = IntVal_FileNo

        Try
            ' Only file numbers above NOT_FILE are handled. The Select below also excludes
            ' NOT_FILE + 1, so neither value touches a stream and the result stays False.
            If IntVal_FileNo > NSD_FILE_NO.NOT_FILE Then
                Select Case IntVal_FileNo
                    Case NSD_FILE_NO.NOT_FILE, NSD_FILE_NO.NOT_FILE + 1
                    Case Else
                        ' Streams are opened lazily and cached in ClsPrv_FileStream. If opening
                        ' fails, Exit Try still runs the Finally close logic, which finds no
                        ' stream to close.
                        If ClsPrv_FileStream(IntLc_MenuNo) Is Nothing Then
                            If OpenFile_DataFile(IntLc_MenuNo) = False Then
                                Exit Try
                            End If
                        End If

                        ' Record numbers are 1-based: record 1 starts at offset 0. A record number
                        ' of 0 or less gives a negative offset, which Seek rejects, so the call
                        ' returns False.
                        Int64Lc_LocationBase = (Int64Val_RecodeNo - 1) * ClsPrv_FileInfo(IntVal_FileNo).OneDataBlockSize
                        ClsPrv_FileStream(IntLc_MenuNo).Seek(Int64Lc_LocationBase, SeekOrigin.Begin)

                        Select Case IntVal_ReadWrite
                            Case NSD_FILE_READ_WRITE.FILE_READ
                                ' A zero read size means "one full block". A non-zero size lets
                                ' the caller read less than a block, or more than one block
                                ' starting at this record.
                                If Int32_ReadDataSize = 0 Then
                                    ReDim ByteRef_Data(ClsPrv_FileInfo(IntVal_FileNo).OneDataBlockSize - 1)
                                Else
                                    ReDim ByteRef_Data(Int32_ReadDataSize - 1)
                                End If
                                ' The buffer is sized before the read, so its length tells the
                                ' caller how many bytes were requested.
                                ClsPrv_FileStream(IntLc_MenuNo).Read(ByteRef_Data, 0, ByteRef_Data.Length)
                            Case NSD_FILE_READ_WRITE.FILE_WRITE
                                ' The caller's array is written in full. Its length is not checked
                                ' against the block size, so a longer array spills into the
                                ' following records.
                                ClsPrv_FileStream(IntLc_MenuNo).Write(ByteRef_Data, 0, ByteRef_Data.Length)
                                ' The flush pushes the data to the file at once, so another reader
                                ' sees it even when the policy keeps the stream open.
                                ClsPrv_FileStream(IntLc_MenuNo).Flush()
                        End Select
                        ReadWrite_Data = True
                End Select
            End If
        Catch exException As Exception
        Finally
            ' Finally decides, after every call including failed ones, whether the cached stream
            ' is released. OPEN_CLOSE always closes, NOT_OPEN_CLOSE never closes, and
            ' NOT_CLIENT_CLOSE closes only when BlnVal_ServerFile is True.
            Dim BlnLc_CloseFlag As Boolean = False

            Select Case IntPrv_EachTimeFileOpenClose
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_CLIENT_CLOSE
                    BlnLc_CloseFlag = BlnVal_ServerFile
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_OPEN_CLOSE
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.OPEN_CLOSE
                    BlnLc_CloseFlag = True
            End Select
            ' Closing also disposes the stream and clears the table slot, so the next call to
            ' either transfer method reopens the file through OpenFile_DataFile.
            If BlnLc_CloseFlag = True AndAlso ClsPrv_FileStream(IntLc_MenuNo) IsNot Nothing Then
                ClsPrv_FileStream(IntLc_MenuNo).Close()
                ClsPrv_FileStream(IntLc_MenuNo).Dispose()
                ClsPrv_FileStream(IntLc_MenuNo) = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same seek and open/close logic as ReadWrite_Data, but the read length comes from
    ''' Int64Val_BufferSize rather than the block size, so one call can move several consecutive
    ''' records. For example, record 2 with a block size of 100 and a buffer size of 300 reads bytes
    ''' 100 to 399. Unlike ReadWrite_Data, the write path does not call Flush.
    ''' </summary>
    Public Function ReadWrite_Buffer(ByVal IntVal_ReadWrite As NSD_FILE_READ_WRITE, _
                                     ByVal IntVal_FileNo As NSD_FILE_NO, _
                                     ByVal Int64Val_RecodeNo As Long, _
                                     ByRef ByteRef_Data() As Byte, _
                                     ByVal Int64Val_BufferSize As Long, _
                                     Optional ByVal BlnVal_ServerFile As Boolean = True) As Boolean
        Dim Int64Lc_LocationBase As Long
        Dim IntLc_MenuNo As NSD_FILE_NO

        ReadWrite_Buffer = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        IntLc_MenuNo = IntVal_FileNo

        Try
            If IntVal_FileNo > NSD_FILE_NO.NOT_FILE Then
                Select Case IntVal_FileNo
                    Case NSD_FILE_NO.NOT_FILE, NSD_FILE_NO.NOT_FILE + 1
                    Case Else
                        If ClsPrv_FileStream(IntLc_MenuNo) Is Nothing Then
                            If OpenFile_DataFile(IntLc_MenuNo) = False Then
                                Exit Try
                            End If
                        End If

                        ' The position is still worked out from the block size, so the buffer
                        ' always starts on a record boundary.
                        Int64Lc_LocationBase = (Int64Val_RecodeNo - 1) * ClsPrv_FileInfo(IntVal_FileNo).OneDataBlockSize
                        ClsPrv_FileStream(IntLc_MenuNo).Seek(Int64Lc_LocationBase, SeekOrigin.Begin)

                        Select Case IntVal_ReadWrite
                            Case NSD_FILE_READ_WRITE.FILE_READ
                                ' The buffer size is a Long, so the array bound is converted to
                                ' Integer when the array is re-dimensioned. A size of 0 leaves an
                                ' empty array and reads nothing.
                                ReDim ByteRef_Data(Int64Val_BufferSize - 1)
                                ClsPrv_FileStream(IntLc_MenuNo).Read(ByteRef_Data, 0, ByteRef_Data.Length)
                            Case NSD_FILE_READ_WRITE.FILE_WRITE
                                ' Written without Flush, so the data may stay in the stream's
                                ' buffer until it is flushed or closed. With a closing policy,
                                ' that happens in Finally below.
                                ClsPrv_FileStream(IntLc_MenuNo).Write(ByteRef_Data, 0, ByteRef_Data.Length)
                        End Select
                        ReadWrite_Buffer = True
                End Select
            End If
        Catch exException As Exception
        Finally
            Dim BlnLc_CloseFlag As Boolean = False

            Select Case IntPrv_EachTimeFileOpenClose
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_CLIENT_CLOSE
                    BlnLc_CloseFlag = BlnVal_ServerFile
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_OPEN_CLOSE
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.OPEN_CLOSE
                    BlnLc_CloseFlag = True
            End Select
            If BlnLc_CloseFlag = True AndAlso ClsPrv_FileStream(IntLc_MenuNo) IsNot Nothing Then
                ClsPrv_FileStream(IntLc_MenuNo).Close()
                ClsPrv_FileStream(IntLc_MenuNo).Dispose()
                ClsPrv_FileStream(IntLc_MenuNo) = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Joins the record fragments in ClsVal_ClsData, in array order, into one memory stream. From
    ''' each fragment it takes only the first Cls_DataRecodeInfo.Int32_MyDataSize bytes of
    ''' Byte_Data. The joined stream is then handed to GetRead_ClassData, which fills ObjRef_Class
    ''' and IntRef_DataTypeNo. For example, fragments holding 100 and 40 used bytes produce a
    ''' 140-byte stream.
    ''' </summary>
    Public Function ConnectionData(ByVal ClsVa_FileInfo As NSD_DataFileInfo, _
                                   ByVal ClsVal_ClsData() As NSD_DATA_DataInfo, _
                                   ByRef ObjRef_Class As Object, _
                                   Optional ByRef IntRef_DataTypeNo As Integer = 0) As Boolean

        ConnectionData = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' With no fragment array, the output object is cleared and Exit Try skips the True
            ' assignment, so the result is False.
            If ClsVal_ClsData Is Nothing = True Then
                ObjRef_Class = Nothing
                Exit Try
            End If

            Using MemoryStreamLc As New MemoryStream()
                Try
                    'MemoryStreamに書き込む
                    For Each ClsLc_Data As NSD_DATA_DataInfo In ClsVal_ClsData
                        ' Taking Int32_MyDataSize bytes rather than the full array drops the
                        ' unused tail of each fragment's block.
                        MemoryStreamLc.Write(ClsLc_Data.Byte_Data, 0, ClsLc_Data.Cls_DataRecodeInfo.Int32_MyDataSize)
                    Next
                    ' When every fragment has zero used bytes, nothing is converted and
                    ' ObjRef_Class is left as it came in, but the method still returns True.
                    If MemoryStreamLc.Length <> 0 Then
                        ' If the conversion reports failure, the method returns False at once;
                        ' Using still disposes the stream on the way out.
                        If GetRead_ClassData(MemoryStreamLc, ClsVa_FileInfo, ObjRef_Class, IntRef_DataTypeNo) = False Then
                            Exit Function
                        End If
                    End If
                Catch exception As Exception
                Finally
                    MemoryStreamLc.Close()
                End Try
            End Using
            ' Only reached after the Using block ends normally, including the empty-data case
            ' above.
            ConnectionData = True
        Catch exception As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONNECTION_DATA)
        End Try

    End Function

    ''' <summary>
    ''' Builds an empty search-key holder for the search named StrVal_SearchKeyName. Its Item array
    ''' gets one slot per field of the matching search definition in SearchInfo; for example, a
    ''' definition with 3 field names yields Item(0) to Item(2), ready for the caller to fill and
    ''' pass to GetMemorySearch. If the name is not listed in SearchName, or has no SearchInfo
    ''' entry, the returned object keeps its default Item.
    ''' </summary>
    Public Function GetMemorySearchDataInfo(ByVal StrVal_SearchKeyName As String, _
                                            ByVal ClsVal_FileInfo As NSD_DataFileInfo) As NSD_SEARCH_DATA_INFO

        GetMemorySearchDataInfo = New NSD_SEARCH_DATA_INFO
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' A file with no search names returns the fresh, unsized holder.
            If ClsVal_FileInfo.SearchName Is Nothing = True Then
                Exit Try
            End If

            Dim IntLc_ItemNo As Integer
            Dim IntLc_SelectNo As Integer
            Dim ClsLc_SeachData() As NSD_SEARCH_DATA_NAME_INFO

            IntLc_SelectNo = -1
            ' The name must appear in SearchName before SearchInfo is looked at. The first match
            ' wins, and the index found is used only as an existence check.
            For IntLc_ItemNo = 0 To ClsVal_FileInfo.SearchName.Length - 1
                If StrVal_SearchKeyName = ClsVal_FileInfo.SearchName(IntLc_ItemNo) Then
                    IntLc_SelectNo = IntLc_ItemNo
                    Exit For
                End If
            Next
            If IntLc_SelectNo = -1 Then
                Exit Try
            End If

            If ClsVal_FileInfo Is Nothing = True Then
                Exit Try
            End If

            ClsLc_SeachData = ClsVal_FileInfo.SearchInfo
            If ClsLc_SeachData Is Nothing = True Then
                Exit Try
            End If

            ' The first SearchInfo entry whose Name matches sets the size of Item; later entries
            ' with the same name are ignored.
            For IntLc_ItemNo = 0 To ClsLc_SeachData.Length - 1
                If ClsLc_SeachData(IntLc_ItemNo).Name = StrVal_SearchKeyName Then
                    ' FieldNames.Length − 1 is the upper bound, so Item gets exactly one slot per
                    ' key field.
                    ReDim GetMemorySearchDataInfo.Item(ClsLc_SeachData(IntLc_ItemNo).FieldNames.Length - 1)
                    Exit For
                End If
            Next

        Catch exception As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_MEMORY_SEARCH_DATA_INFO)
        End Try
    End Function

    ''' <summary>
    ''' Searches the in-memory key list of a named search and returns the matching record numbers in
    ''' Int64Ref_RecodeNo, along with the search argument that was used. CheckSearchArgument
    ''' validates the request and may ask for a direct disk query instead. In that case the method
    ''' returns True without searching or setting ClsRef_SearchArgument. Otherwise it fills the
    ''' argument from the search definition, gets a start index from SearchData where the get style
    ''' allows, and lets GetSearchData_RecodeList gather records from that index.
    ''' </summary>
    Public Function GetMemorySearch(ByVal StrVal_SearchKeyName As String, _
                                    ByVal ClsVal_SearchKey As NSD_SEARCH_DATA_INFO, _
                                    ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                    ByVal Int32Val_GetStyle As NSD_SEARCH_GET_STYLE, _
                                    ByRef Int64Ref_RecodeNo() As Long, _
                                    ByRef ClsRef_SearchArgument As NSD_SEARCH_DATA_ARGUMENT, _
                                    Optional ByVal BlnVal_LastItemChcek As Boolean = True) As Boolean

        Dim ClsLc_SearchArgument As NSD_SEARCH_DATA_ARGUMENT = Nothing  '検索Arguement
        Dim BlnLc_GetDiskFileDirect As Boolean                          '直接問い合わせ

        GetMemorySearch = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' ------------------------------------------------------------------------------------------------------------
            '   処理パラメータチェック
            ' ------------------------------------------------------------------------------------------------------------
            ClsLc_SearchArgument = New NSD_SEARCH_DATA_ARGUMENT
            ' CheckSearchArgument fills the argument (including the key list index used by
            ' SearchData) and reports through BlnLc_GetDiskFileDirect whether the memory search
            ' should be skipped.
            If CheckSearchArgument(StrVal_SearchKeyName, ClsVal_FileInfo, ClsLc_SearchArgument, BlnLc_GetDiskFileDirect) = False Then
                Exit Try
            End If
            ' Direct mode returns True with Int64Ref_RecodeNo and ClsRef_SearchArgument untouched;
            ' the caller is expected to query the disk file itself.
            If BlnLc_GetDiskFileDirect = True Then
                GetMemorySearch = True
                Exit Try
            End If

            ' ------------------------------------------------------------------------------------------------------------
            '   検索用データ取得
            ' ------------------------------------------------------------------------------------------------------------
            Dim RecodeSearchIndex As Long

            With ClsVal_FileInfo
                Dim IntLc_ItemCount As Integer

                '検索Count
                ClsLc_SearchArgument.Int32_ItemLoopMax = -1
                ' Copies the field count, string comparison, sort orders and get style from the
                ' first SearchInfo entry with this name into the argument. SearchData needs all of
                ' these.
                For IntLc_ItemCount = 0 To ClsVal_FileInfo.SearchInfo.Length - 1
                    If ClsVal_FileInfo.SearchInfo(IntLc_ItemCount).Name <> StrVal_SearchKeyName Then
                        Continue For
                    End If
                    ClsLc_SearchArgument.Int32_ItemLoopMax = ClsVal_FileInfo.SearchInfo(IntLc_ItemCount).FieldNames.Length
                    ClsLc_SearchArgument.Int32_StringComparison = ClsVal_FileInfo.SearchInfo(IntLc_ItemCount).ComparisonType
                    ClsLc_SearchArgument.Int32_SortType = ClsVal_FileInfo.SearchInfo(IntLc_ItemCount).SortType
                    ' When the definition gives no per-field sort order, the order is taken from
                    ' its DataInfo through GetSortType, so SearchData always has one to index by
                    ' field.
                    If ClsLc_SearchArgument.Int32_SortType Is Nothing Then
                        ClsVal_FileInfo.SearchInfo(IntLc_ItemCount).DataInfo.GetSortType(ClsLc_SearchArgument.Int32_SortType)
                    End If
                    ClsLc_SearchArgument.Int32_IDSortType = ClsVal_FileInfo.SearchInfo(IntLc_ItemCount).IDSortType
                    ClsLc_SearchArgument.Int32_GetStyle = Int32Val_GetStyle
                    Exit For
                Next
                ' A field count left at −1 means no definition matched the name, so the method
                ' returns False.
                If ClsLc_SearchArgument.Int32_ItemLoopMax = -1 Then
                    Exit Try
                End If

                '検索物理レコードNo
                RecodeSearchIndex = 0
                ' The not-equal, contains, not-contains, starts-with and ends-with styles cannot
                ' be located by ordering. They start at index 0 and leave the filtering to
                ' GetSearchData_RecodeList. All other styles get their start index from the binary
                ' search.
                Select Case Int32Val_GetStyle
                    Case NSD_SEARCH_GET_STYLE.GET_NOT_EQUAL, _
                        NSD_SEARCH_GET_STYLE.GET_CONTAIN, _
                        NSD_SEARCH_GET_STYLE.GET_NOTCONTAIN, _
                        NSD_SEARCH_GET_STYLE.GET_FIRST_EQUAL, _
                        NSD_SEARCH_GET_STYLE.GET_LAST_EQUAL
                    Case Else
                        RecodeSearchIndex = SearchData( _
                                                ClsVal_FileInfo, ClsLc_SearchArgument, _
                                                ClsVal_SearchKey)
                End Select
                ' −1 from SearchData means no record satisfies the key, so no record list is built
                ' and Int64Ref_RecodeNo keeps what it held on entry.
                If RecodeSearchIndex <> -1 Then
                    GetSearchData_RecodeList(RecodeSearchIndex, _
                                             ClsVal_FileInfo, ClsLc_SearchArgument, _
                                             ClsVal_SearchKey, Int64Ref_RecodeNo)
                End If

            End With

            ' ------------------------------------------------------------------------------------------------------------
            '   終了
            ' ------------------------------------------------------------------------------------------------------------
            ClsRef_SearchArgument = ClsLc_SearchArgument
            ' True means the search ran, not that records were found; callers must check
            ' Int64Ref_RecodeNo.
            GetMemorySearch = True

        Catch exception As Exception

            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_MEMORY_SEARCH)

        End Try

    End Function

    ''' <summary>
    ''' Binary-searches the sorted key list SearchDataList(Int32_SearchDataListIndex) one key field
    ''' at a time and returns the index of the first entry that satisfies the get style, or −1.
    ''' Entry i's key is GetKey(i), and its Item(n) holds the value of key field n. Each field that
    ''' finds a match raises the lower bound to that match, so the next field is searched only from
    ''' there on. Fields without a key value are skipped. String fields are ordered with
    ''' String.Compare and the configured comparison type; other fields are ordered with late-bound
    ''' &lt; and &gt;, which Option Strict Off allows.
    ''' </summary>
    Private Function SearchData( _
         ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
         ByRef ClsRef_SearchArgument As NSD_SEARCH_DATA_ARGUMENT, _
         ByVal ClsVal_SearchKey As NSD_SEARCH_DATA_INFO) As Integer
        Dim IntLc_Low As Integer
        Dim IntLc_High As Integer
        Dim IntLc_DataCount As Integer
        Dim IntLc_Middle As Integer
        Dim IntLc_ItemMax As Integer
        Dim BlnLc_FindFlag As Boolean
        Dim BlnLc_SearchFlag As Boolean
        Dim BlnLc_SearchItemFlag As Boolean
        Dim BlnLc_FindCheck As Boolean
        Dim IntLc_Result As Integer
        Dim IntLc_ItemNo As Integer

        SearchData = -1
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' The current culture is saved and the thread is switched to the invariant culture.
        ' Culture-based comparisons then give the same order on every machine. Finally restores
        ' the culture even after an exception.
        Dim InVarianiCultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

        Try
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            IntLc_Low = 0
            ' High is exclusive: it starts at the entry count, so for 8 entries the first probe is
            ' index 4, and a probe never reaches index Count.
            IntLc_High = ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).Count
            IntLc_DataCount = IntLc_High
            IntLc_Result = -1
            ' ItemMax is the last field index searched. When Bln_LastItemChcek is False and there
            ' is more than one field, the last field is left out; for example, 3 fields are
            ' searched as fields 0 and 1 only.
            IntLc_ItemMax = ClsRef_SearchArgument.Int32_ItemLoopMax - 1
            BlnLc_FindCheck = False
            BlnLc_SearchItemFlag = False

            If ClsRef_SearchArgument.Bln_LastItemChcek = False AndAlso IntLc_ItemMax <> 0 Then
                IntLc_ItemMax -= 1
            End If

            ' ------------------------------------------------------------------------------------------------------------
            '   検索KEY項目ＬＯＯＰ
            ' ------------------------------------------------------------------------------------------------------------
            For IntLc_ItemNo = 0 To IntLc_ItemMax

                ' A field with no key value adds no condition, and the bounds carry over unchanged
                ' to the next field.
                If ClsVal_SearchKey.Item(IntLc_ItemNo) Is Nothing Then
                    Continue For
                End If

                Dim ObjLc_DataInfoSearch As Object
                Dim StrLc_Type As String
                StrLc_Type = ClsVal_FileInfo.SearchDataInfo(ClsRef_SearchArgument.Int32_SearchDataListIndex).SearchType(IntLc_ItemNo).Name.ToUpper
                ' An empty string key is treated like a missing value for string fields.
                If StrLc_Type = "STRING" Then
                    If String.IsNullOrEmpty(CStr(ClsVal_SearchKey.Item(IntLc_ItemNo))) = True Then
                        Continue For
                    End If
                End If
                ' Records that at least one field took part in the search. Without that, the
                ' get-style default below applies.
                BlnLc_SearchItemFlag = True
                BlnLc_FindFlag = False
                BlnLc_SearchFlag = False

                Do
                    ' ------------------------------------------------------------------------------------------------------------
                    '   中間データ取得
                    ' ------------------------------------------------------------------------------------------------------------
                    IntLc_Middle = IntLc_Low + ((IntLc_High - IntLc_Low) \ 2)
                    ' The loop stops either on a match or when the range has shrunk to the single
                    ' entry at Low (Middle = Low), which is taken as the final answer for this
                    ' field.
                    ObjLc_DataInfoSearch = ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).GetKey(IntLc_Middle).Item(IntLc_ItemNo)

                    ' String fields use String.Compare for ordering. Both branches use
                    ' SearchData_StringCompare to test for a match, and differ only in how they
                    ' choose which half to keep.
                    If StrLc_Type = "STRING" Then
                        '検索データ(String)取得

                        '検索処理
                        BlnLc_FindCheck = SearchData_StringCompare(CStr(ClsVal_SearchKey.Item(IntLc_ItemNo)), ObjLc_DataInfoSearch, ClsRef_SearchArgument)
                        ' On a match the entry is recorded, then neighbours are walked to find the
                        ' edge of the matching run. Ascending walks down from Middle − 1 towards
                        ' 0. Descending walks upward from Middle − 1 to the last entry. Each step
                        ' that still matches moves the result there, and the first mismatch stops
                        ' the walk. For example, with ascending keys A,B,B,B,C and an equal search
                        ' for B, the probe at 2 matches, index 1 matches (result 1) and index 0
                        ' fails, so the result is 1.
                        If BlnLc_FindCheck = True Then
                            ' ------------------------------------------------------------------------------------------------------------
                            '   一致している
                            ' ------------------------------------------------------------------------------------------------------------
                            Dim IntLc_FindLow As Integer
                            Dim IntLc_FindCheckNum As Integer
                            Dim IntLc_FindStyle As Integer
                            Dim IntLc_SelectLoop As Integer

                            '検索完了
                            BlnLc_FindFlag = True

                            '検索完了 結果保留
                            BlnLc_SearchFlag = True

                            '結果
                            IntLc_Result = IntLc_Middle

                            '降順?昇順?
                            IntLc_FindLow = 0
                            IntLc_FindCheckNum = 0
                            IntLc_FindStyle = 0
                            Select Case ClsRef_SearchArgument.Int32_SortType(IntLc_ItemNo)
                                Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.ASC
                                    IntLc_FindLow = IntLc_Middle - 1
                                    IntLc_FindCheckNum = 0
                                    IntLc_FindStyle = -1
                                Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.DESC
                                    IntLc_FindLow = IntLc_Middle - 1
                                    IntLc_FindCheckNum = IntLc_DataCount - 1
                                    IntLc_FindStyle = 1
                            End Select

                            '検索完了前の物理レコードNoを検索
                            For IntLc_SelectLoop = IntLc_FindLow To IntLc_FindCheckNum Step IntLc_FindStyle
                                ObjLc_DataInfoSearch = ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).GetKey(IntLc_SelectLoop).Item(IntLc_ItemNo)

                                ' ------------------------------------------------------------------------------------------------------------
                                '   検索処理
                                ' ------------------------------------------------------------------------------------------------------------
                                BlnLc_FindCheck = SearchData_StringCompare(CStr(ClsVal_SearchKey.Item(IntLc_ItemNo)), ObjLc_DataInfoSearch, ClsRef_SearchArgument)
                                If BlnLc_FindCheck = False Then
                                    Exit For
                                End If

                                '最初のレコードを記録 
                                IntLc_Result = IntLc_SelectLoop
                            Next
                        Else
                            ' With the range down to one entry and no match, the field has no
                            ' matching record. SearchFlag stays False, so the whole search ends
                            ' with −1.
                            If IntLc_Middle = IntLc_Low Then
                                '１件の場合断定する
                                BlnLc_FindFlag = True
                            Else
                                Dim MyIntLc_Result As Integer
                                ' Orders the key against the probe with the same comparison type
                                ' as the match test. A negative value means the key sorts before
                                ' the stored value.
                                MyIntLc_Result = String.Compare(CStr(ClsVal_SearchKey.Item(IntLc_ItemNo)), CStr(ObjLc_DataInfoSearch), ClsRef_SearchArgument.Int32_StringComparison)
                                ' For ascending data a key that sorts lower lies in the lower
                                ' half; for descending data a key that sorts higher does.
                                Select Case ClsRef_SearchArgument.Int32_SortType(IntLc_ItemNo)
                                    Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.ASC
                                        BlnLc_FindCheck = (MyIntLc_Result < 0)
                                    Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.DESC
                                        BlnLc_FindCheck = (MyIntLc_Result > 0)
                                End Select

                                ' ------------------------------------------------------------------------------------------------------------
                                '   最大最小取得
                                ' ------------------------------------------------------------------------------------------------------------
                                If BlnLc_FindCheck = True Then
                                    ' High is exclusive, so setting it to Middle drops the probe
                                    ' and everything above it.
                                    IntLc_High = IntLc_Middle
                                Else
                                    ' Low is set to Middle, not Middle + 1, because the loop ends
                                    ' by checking Middle = Low. When High − Low is 1, Middle
                                    ' equals Low and the range cannot shrink further.
                                    IntLc_Low = IntLc_Middle
                                End If
                            End If
                        End If
                    Else
                        '検索データ(String以外)取得

                        ' ------------------------------------------------------------------------------------------------------------
                        '   検索処理
                        ' ------------------------------------------------------------------------------------------------------------
                        BlnLc_FindCheck = SearchData_StringCompare(CStr(ClsVal_SearchKey.Item(IntLc_ItemNo)), ObjLc_DataInfoSearch, ClsRef_SearchArgument)
                        If BlnLc_FindCheck = True Then
                            ' ------------------------------------------------------------------------------------------------------------
                            '   一致している
                            ' ------------------------------------------------------------------------------------------------------------
                            Dim IntLc_FindLow As Integer
                            Dim IntLc_FindCheckNum As Integer
                            Dim IntLc_FindStyle As Integer
                            Dim IntLc_SelectLoop As Integer

                            '検索完了
                            BlnLc_FindFlag = True

                            '検索完了 結果保留
                            BlnLc_SearchFlag = True

                            '結果
                            IntLc_Result = IntLc_Middle

                            '降順?昇順?
                            IntLc_FindLow = 0
                            IntLc_FindCheckNum = 0
                            IntLc_FindStyle = 0
                            Select Case ClsRef_SearchArgument.Int32_SortType(IntLc_ItemNo)
                                Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.ASC
                                    IntLc_FindLow = IntLc_Middle - 1
                                    IntLc_FindCheckNum = 0
                                    IntLc_FindStyle = -1
                                Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.DESC
                                    IntLc_FindLow = IntLc_Middle - 1
                                    IntLc_FindCheckNum = IntLc_DataCount - 1
                                    IntLc_FindStyle = 1
                            End Select

                            '検索完了前の物理レコードNoを検索
                            For IntLc_SelectLoop = IntLc_FindLow To IntLc_FindCheckNum Step IntLc_FindStyle
                                ObjLc_DataInfoSearch = ClsVal_FileInfo.SearchDataList(ClsRef_SearchArgument.Int32_SearchDataListIndex).GetKey(IntLc_SelectLoop).Item(IntLc_ItemNo)

                                ' ------------------------------------------------------------------------------------------------------------
                                '   検索処理
                                ' ------------------------------------------------------------------------------------------------------------
                                BlnLc_FindCheck = SearchData_StringCompare(CStr(ClsVal_SearchKey.Item(IntLc_ItemNo)), ObjLc_DataInfoSearch, ClsRef_SearchArgument)
                                If BlnLc_FindCheck = False Then
                                    Exit For
                                End If

                                '最初のレコードを記録 
                                IntLc_Result = IntLc_SelectLoop
                            Next
                        Else
                            ' Same one-entry stop as the string branch: the field has no match, so
                            ' the whole search ends with −1.
                            If IntLc_Middle = IntLc_Low Then
                                '１件の場合断定する
                                BlnLc_FindFlag = True
                            Else
                                ' Non-string values are ordered with late-bound comparison of the
                                ' key and the stored object, so both must be comparable types,
                                ' such as two numbers.
                                Select Case ClsRef_SearchArgument.Int32_SortType(IntLc_ItemNo)
                                    Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.ASC
                                        BlnLc_FindCheck = (ClsVal_SearchKey.Item(IntLc_ItemNo) < ObjLc_DataInfoSearch)
                                    Case NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.DESC
                                        BlnLc_FindCheck = (ClsVal_SearchKey.Item(IntLc_ItemNo) > ObjLc_DataInfoSearch)
                                End Select

                                ' ------------------------------------------------------------------------------------------------------------
                                '   最大最小取得
                                ' ------------------------------------------------------------------------------------------------------------
                                If BlnLc_FindCheck = True Then
                                    ' Same exclusive-bound narrowing as the string branch.
                                    IntLc_High = IntLc_Middle
                                Else
                                    IntLc_Low = IntLc_Middle
                                End If
                            End If
                        End If
                    End If
                Loop While BlnLc_FindFlag = False

                ' A matched field raises Low to its first matching entry, so later fields search
                ' only from there; High stays where this field's search left it.
                If BlnLc_SearchFlag = True Then
                    IntLc_Low = IntLc_Result
                Else
                    ' If any searched field finds nothing, the result is −1 and the remaining
                    ' fields are not searched.
                    IntLc_Result = -1
                    Exit For
                End If
            Next

            ' ------------------------------------------------------------------------------------------------------------
            '   １件も項目設定がない場合
            ' ------------------------------------------------------------------------------------------------------------
            If BlnLc_SearchItemFlag = False Then
                ' With no field taking part, the less-than styles start at index 0. Every other
                ' style stays at −1, so GetMemorySearch builds no record list.
                Select Case ClsRef_SearchArgument.Int32_GetStyle
                    Case NSD_SEARCH_GET_STYLE.GET_LT, NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                        IntLc_Result = 0
                    Case Else

                End Select
            End If

            ' ------------------------------------------------------------------------------------------------------------
            '   終了
            ' ------------------------------------------------------------------------------------------------------------
            SearchData = IntLc_Result

        Catch exception As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_DATA)
        Finally
            ' Restores the caller's culture saved above.
            System.Threading.Thread.CurrentThread.CurrentCulture = InVarianiCultureInfo
        End Try

    End Function

    ''' <summary>
    ''' Compares one search value against one stored value and reports whether the stored value
    ''' satisfies the argument's get style. String.Compare(search, stored) decides the relational
    ''' styles; for example, GET_LT is True when the search value sorts before the stored one.
    ''' Contain, starts-with and ends-with are also True on exact equality; not-contain requires
    ''' both inequality and no substring match. For example, search "ab" against stored "xaby" is
    ''' True for GET_CONTAIN and False for GET_FIRST_EQUAL. A style not listed leaves the result
    ''' False.
    ''' </summary>
    Private Function SearchData_StringCompare( _
        ByVal StrVal_SearchData As String, _
        ByVal StrVal_SourceData As String, _
        ByVal ClsVal_SearchArgument As NSD_SEARCH_DATA_ARGUMENT) As Boolean

        Dim IntLc_Result As Integer

        SearchData_StringCompare = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' The culture is switched and restored the same way as in SearchData, so the comparison
        ' type's culture-based modes behave as invariant.
        Dim InVarianiCultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

        Try
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            ' StringComparison chooses case and culture rules. The same value is passed to
            ' IndexOf, StartsWith and EndsWith below, so every style follows one rule.
            IntLc_Result = String.Compare(StrVal_SearchData, StrVal_SourceData, ClsVal_SearchArgument.Int32_StringComparison)
            Select Case ClsVal_SearchArgument.Int32_GetStyle
                Case NSD_SEARCH_GET_STYLE.GET_EQUAL
                    SearchData_StringCompare = (IntLc_Result = 0)      ' " = "
                Case NSD_SEARCH_GET_STYLE.GET_LT
                    SearchData_StringCompare = (IntLc_Result < 0)      ' " < "
                Case NSD_SEARCH_GET_STYLE.GET_GT
                    SearchData_StringCompare = (IntLc_Result > 0)      ' " > "
                Case NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                    SearchData_StringCompare = (IntLc_Result <= 0)     ' " <= "
                Case NSD_SEARCH_GET_STYLE.GET_GT_EQUAL
                    SearchData_StringCompare = (IntLc_Result >= 0)     ' " >= "
                Case NSD_SEARCH_GET_STYLE.GET_NOT_EQUAL
                    SearchData_StringCompare = (IntLc_Result <> 0)     ' " <> "
                ' The exact-equality check comes first, so a contain test on two equal strings
                ' succeeds without a substring scan.
                Case NSD_SEARCH_GET_STYLE.GET_CONTAIN
                    If IntLc_Result = 0 Then
                        SearchData_StringCompare = True
                    Else
                        If StrVal_SourceData.ToString.IndexOf(StrVal_SearchData, ClsVal_SearchArgument.Int32_StringComparison) <> -1 Then
                            SearchData_StringCompare = True
                        End If
                    End If
                ' A Nothing stored value fails the IndexOf call. The exception is caught below,
                ' the error number is set, and the result stays False.
                Case NSD_SEARCH_GET_STYLE.GET_NOTCONTAIN
                    If IntLc_Result <> 0 AndAlso StrVal_SourceData.ToString.IndexOf(StrVal_SearchData, ClsVal_SearchArgument.Int32_StringComparison) = -1 Then
                        SearchData_StringCompare = True
                    End If
                ' Starts-with: stored "abcd" matches search "ab" but not "bc".
                Case NSD_SEARCH_GET_STYLE.GET_FIRST_EQUAL
                    If IntLc_Result = 0 Then
                        SearchData_StringCompare = True
                    Else
                        If StrVal_SourceData.ToString.StartsWith(StrVal_SearchData, ClsVal_SearchArgument.Int32_StringComparison) = True Then
                            SearchData_StringCompare = True
                        End If
                    End If
                ' Ends-with: stored "abcd" matches search "cd" but not "bc".
                Case NSD_SEARCH_GET_STYLE.GET_LAST_EQUAL
                    If IntLc_Result = 0 Then
                        SearchData_StringCompare = True
                    Else
                        If StrVal_SourceData.ToString.EndsWith(StrVal_SearchData, ClsVal_SearchArgument.Int32_StringComparison) = True Then
                            SearchData_StringCompare = True
                        End If
                    End If
            End Select

        Catch exception As Exception

            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_DATA_STRING_COMPARE)

        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = InVarianiCultureInfo
        End Try

    End Function

End Class
