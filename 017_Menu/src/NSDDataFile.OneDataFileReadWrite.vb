' Stores each logical data item as a chain of fixed-size blocks in a data file and reads or writes
' it as a unit. Each block starts with a header holding the item's ID, the previous and next
' record numbers, two sizes, a use/delete flag and a change count, followed by payload bytes. The
' read methods start at a head record and follow the next links until one is 0, checking that the
' head has no previous link and that every block carries the same ID. Write_OneDataFile reuses the
' item's existing blocks, then recycled records, then new ones, links and writes them, frees any
' surplus and updates the counters in the management record. Every method resets the shared error
' number through SetErrorNo on entry and reports success as a Boolean.
Partial Public Class NSDDataFile : Implements IDisposable

    ''' <summary>
    ''' Turns a position into the value to use for it: if the table has an entry at IntVal_CheckNo
    ''' that is not -1, that entry plus one is returned; otherwise IntVal_CheckNo itself. With table
    ''' {-1, 4}, position 1 gives 5 and position 0 gives 0. A Nothing table, a position past the
    ''' end, or a negative position (whose exception is swallowed) all return the position
    ''' unchanged.
    ''' </summary>
    Public Function GetReadIDIndex(ByVal IntVal_CheckNo As Integer, ByVal IntVal32_LinkDataIDInfo As Integer()) As Integer
        Dim IntRtnVal As Integer

        IntRtnVal = IntVal_CheckNo

        Try
            If IntVal32_LinkDataIDInfo Is Nothing = False Then
                ' Length - 1 >= position is the upper bound check; a negative position passes it
                ' and throws on the array access, which the Catch absorbs.
                If IntVal32_LinkDataIDInfo.Length - 1 >= IntVal_CheckNo Then
                    If IntVal32_LinkDataIDInfo(IntVal_CheckNo) <> -1 Then
                        IntRtnVal = IntVal32_LinkDataIDInfo(IntVal_CheckNo) + 1
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        Return (IntRtnVal)

    End Function

    ''' <summary>
    ''' Reads one item by following its block chain from Int64Val_ReadRecodeNo and returns one
    ''' NSD_DATA_DataInfo per block, in chain order. Returns True only when the chain ends with a
    ''' next link of 0; a read failure, a filtered-out block or a broken link returns False and
    ''' leaves ClsRef_ReadData as Nothing. Int32Ref_ChangeCount is taken from the head block.
    ''' </summary>
    Private Function Read_OneDataFile _
                            ( _
                                ByRef ClsRef_ReadData As NSD_DATA_DataInfo(), _
                                ByRef Int32Ref_ChangeCount As Integer, _
                                ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                ByVal Int64Val_ReadRecodeNo As Long, _
                                Optional ByVal IntVal_ReadStyle As NSD_MASTER_READ_STYLE = NSD_MASTER_READ_STYLE.ALL, _
                                Optional ByVal Int32Val_DeleteStyle As NSD_MASTERDATA_DELETE_STYLE = NSD_MASTERDATA_DELETE_STYLE.OK_DATA _
                            ) _
                            As Boolean
        Dim BlnRtnVal As Boolean

        ' The error number is shared by the whole instance; nested helpers such as
        ' ConvertDataRecodeInfo reset it to success again, so only the last code set before
        ' returning is visible to the caller.
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim IntLocal_GetIndex As Integer
            Dim IntLocal_UseDataSize As Integer
            Dim Cls_ReadData As NSD_DATA_DataInfo()
            Dim BlnLocal_SearchRecodeFirst As Boolean
            Dim BlnLocal_ContinueCheck As Boolean
            Dim Int64Local_DataID As Long
            Dim Int64Local_GetRecodeNo As Long

            IntLocal_GetIndex = 0
            ' Payload bytes per block are the block size minus the header size; e.g. a 256-byte
            ' block with a 40-byte header gives 216 payload bytes.
            IntLocal_UseDataSize = ClsVal_FileInfo.OneDataBlockSize - IntPrv_DataBlockInfo_Size
            ' The output stays Nothing unless the whole chain is read, so callers never see a
            ' partial chain.
            ClsRef_ReadData = Nothing
            Cls_ReadData = Nothing
            BlnLocal_SearchRecodeFirst = True
            BlnLocal_ContinueCheck = True
            Int64Local_DataID = 0
            Int64Local_GetRecodeNo = Int64Val_ReadRecodeNo
            ReadDataLoop:
            Do

                ' Record number 0 means "no further block": it ends the chain normally, and if
                ' passed in as the start it yields success with a Nothing result.
                If Int64Local_GetRecodeNo = 0 Then
                    BlnLocal_ContinueCheck = False
                    GoTo ReadDataLoopExit
                End If

                Dim ByteLocal_ReadData As Byte()

                ReDim ByteLocal_ReadData(ClsVal_FileInfo.OneDataBlockSize - 1)

                ' Reads the whole block (header plus payload) at this record number; a failed read
                ' aborts the walk with a False result.
                If ReadWrite_Data _
                        ( _
                            NSD_FILE_READ_WRITE.FILE_READ, _
                            ClsVal_FileInfo.FileNo, _
                            Int64Local_GetRecodeNo, _
                            ByteLocal_ReadData, _
                            True, _
                            0 _
                        ) = False Then
                    GoTo ReadDataLoopExit
                End If

                ' The result array grows by one element per block so its indices match the order
                ' of the chain.
                ReDim Preserve Cls_ReadData(IntLocal_GetIndex)
                Cls_ReadData(IntLocal_GetIndex) = New NSD_DATA_DataInfo()

                ' Fills the header fields from the first bytes of the block; its return value is
                ' not checked, so a failed parse leaves those fields at whatever values they held.
                ConvertDataRecodeInfo(ByteLocal_ReadData, Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo)

                ' The style filter is applied to every block in the chain, not just the head; any
                ' block that fails it ends the read with False while the error number still reads
                ' as success.
                Select Case IntVal_ReadStyle
                    Case NSD_MASTER_READ_STYLE.OK_ONLY

                        ' OK_ONLY accepts only blocks whose use flag is 0.
                        If Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int32_UseData <> 0 Then
                            GoTo ReadDataLoopExit
                        End If

                    Case NSD_MASTER_READ_STYLE.DELETE_ONLY

                        ' DELETE_ONLY accepts only blocks marked DELETE_DATA.
                        If Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int32_UseData <> NSD_MASTERDATA_DELETE_STYLE.DELETE_DATA Then
                            GoTo ReadDataLoopExit
                        End If

                    Case NSD_MASTER_READ_STYLE.NOT_OK

                        ' NOT_OK rejects blocks marked OK_DATA; NOT_DELETE below rejects blocks
                        ' marked DELETE_DATA; ALL accepts everything.
                        If Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int32_UseData = NSD_MASTERDATA_DELETE_STYLE.OK_DATA Then
                            GoTo ReadDataLoopExit
                        End If

                    Case NSD_MASTER_READ_STYLE.NOT_DELETE

                        If Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int32_UseData = NSD_MASTERDATA_DELETE_STYLE.DELETE_DATA Then
                            GoTo ReadDataLoopExit
                        End If

                    Case NSD_MASTER_READ_STYLE.ALL

                End Select

                ' The payload starts right after the header, at offset IntPrv_DataBlockInfo_Size,
                ' and is copied into its own array of the payload size.
                ReDim Cls_ReadData(IntLocal_GetIndex).Byte_Data(IntLocal_UseDataSize - 1)
                Buffer.BlockCopy(ByteLocal_ReadData, IntPrv_DataBlockInfo_Size, Cls_ReadData(IntLocal_GetIndex).Byte_Data, 0, Cls_ReadData(IntLocal_GetIndex).Byte_Data.Length)

                ' Only the head block is checked for a previous link; a non-zero one means the
                ' walk started in the middle of a chain.
                If BlnLocal_SearchRecodeFirst = True Then
                    With Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo
                        If .Int64_BeforeRecodeNo <> 0 Then
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_ILLEGAL_DATA)
                            GoTo ReadDataLoopExit
                        End If

                        ' The head's ID becomes the reference that every later block must match,
                        ' and the head's change count is the one returned.
                        Int64Local_DataID = .Int64_ID
                        Int32Ref_ChangeCount = .Int32_ChangeCount
                    End With
                Else
                    ' A block with a different ID means the next link points into another item's
                    ' chain, so the read stops with ERR_ILLEGAL_DATA_ID.
                    If Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int64_ID <> Int64Local_DataID Then
                        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_ILLEGAL_DATA_ID)
                        GoTo ReadDataLoopExit
                    End If
                End If

                BlnLocal_SearchRecodeFirst = False
                ' Follows the next link; 0 ends the loop at the top of the next pass.
                Int64Local_GetRecodeNo = Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int64_AfterRecodeNo

                IntLocal_GetIndex += 1

            Loop

            ReadDataLoopExit:

            ' ContinueCheck is cleared only when a next link of 0 was reached, so every early GoTo
            ' above leaves the result False.
            If BlnLocal_ContinueCheck = False Then
                ClsRef_ReadData = Cls_ReadData
                BlnRtnVal = True
            End If

        Catch ex As Exception
            ' Any unexpected exception (e.g. a block size smaller than the header) is reported as
            ' ERR_READ_ONE_DATA_FILE with a False result.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_ONE_DATA_FILE)
        End Try

        Return (BlnRtnVal)
    End Function

    ''' <summary>
    ''' Walks a chain like Read_OneDataFile, but is meant for scanning record slots: it reports
    ''' through BlnRef_Skip, with a True result and no data, when the slot is not the head of a live
    ''' item. BlnRef_Skip is only ever set to True here, so the caller must clear it before each
    ''' call.
    ''' </summary>
    Private Function LowRead_OneDataFile _
                            ( _
                                ByRef ClsRef_ReadData As NSD_DATA_DataInfo(), _
                                ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                ByVal Int64Val_ReadRecodeNo As Long, _
                                ByRef BlnRef_Skip As Boolean _
                            ) _
                            As Boolean
        Dim BlnRtnVal As Boolean

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim IntLocal_GetIndex As Integer
            Dim IntLocal_UseDataSize As Integer
            Dim Cls_ReadData As NSD_DATA_DataInfo()
            Dim BlnLocal_SearchRecodeFirst As Boolean
            Dim BlnLocal_ContinueCheck As Boolean
            Dim Int64Local_DataID As Long
            Dim Int64Local_GetRecodeNo As Long

            IntLocal_GetIndex = 0
            IntLocal_UseDataSize = ClsVal_FileInfo.OneDataBlockSize - IntPrv_DataBlockInfo_Size
            ClsRef_ReadData = Nothing
            Cls_ReadData = Nothing
            BlnLocal_SearchRecodeFirst = True
            BlnLocal_ContinueCheck = True
            Int64Local_DataID = 0
            Int64Local_GetRecodeNo = Int64Val_ReadRecodeNo
            ReadDataLoop:
            Do

                ' A record number of 0, either as the start or as a next link, is the normal end
                ' of the chain.
                If Int64Local_GetRecodeNo = 0 Then
                    BlnLocal_ContinueCheck = False
                    GoTo ReadDataLoopExit
                End If

                Dim ByteLocal_ReadData As Byte()

                ' The buffer is recreated for every block because each block's payload is copied
                ' out of it separately.
                ByteLocal_ReadData = Nothing

                ReDim ByteLocal_ReadData(ClsVal_FileInfo.OneDataBlockSize - 1)

                If ReadWrite_Data _
                        ( _
                            NSD_FILE_READ_WRITE.FILE_READ, _
                            ClsVal_FileInfo.FileNo, _
                            Int64Local_GetRecodeNo, _
                            ByteLocal_ReadData, _
                            True, _
                            0 _
                        ) = False Then
                    GoTo ReadDataLoopExit
                End If

                ' The result array grows by one element per block read.
                ReDim Preserve Cls_ReadData(IntLocal_GetIndex)
                Cls_ReadData(IntLocal_GetIndex) = New NSD_DATA_DataInfo()

                ConvertDataRecodeInfo(ByteLocal_ReadData, Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo)

                ' A head block that has a previous link is the middle or tail of some other chain,
                ' so this slot is skipped rather than treated as an error.
                If BlnLocal_SearchRecodeFirst = True Then
                    If Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int64_BeforeRecodeNo <> 0 Then
                        BlnRef_Skip = True
                        BlnRtnVal = True
                        GoTo ReadDataLoopExit
                    End If
                End If

                ' The payload is copied before the delete check, but a skipped chain returns no
                ' data anyway.
                ReDim Cls_ReadData(IntLocal_GetIndex).Byte_Data(IntLocal_UseDataSize - 1)
                Buffer.BlockCopy(ByteLocal_ReadData, IntPrv_DataBlockInfo_Size, Cls_ReadData(IntLocal_GetIndex).Byte_Data, 0, Cls_ReadData(IntLocal_GetIndex).Byte_Data.Length)

                ' A DELETE_DATA flag on any block of the chain, not only the head, causes the
                ' whole item to be skipped.
                Select Case Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int32_UseData
                    Case NSD_MASTERDATA_DELETE_STYLE.DELETE_DATA
                        BlnRef_Skip = True
                        BlnRtnVal = True
                        GoTo ReadDataLoopExit

                End Select

                If BlnLocal_SearchRecodeFirst = True Then
                    With Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo
                        If .Int64_BeforeRecodeNo <> 0 Then
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_ILLEGAL_DATA)
                            GoTo ReadDataLoopExit
                        End If

                        ' A header whose fields are all zero is an unused slot; it is skipped
                        ' rather than read as an item with ID 0.
                        If .Int32_AllDataSize = 0 _
                                AndAlso .Int32_ChangeCount = 0 _
                                AndAlso .Int32_MyDataSize = 0 _
                                AndAlso .Int32_UseData = 0 _
                                AndAlso .Int64_AfterRecodeNo = 0 _
                                AndAlso .Int64_BeforeRecodeNo = 0 _
                                AndAlso .Int64_ID = 0 Then
                            BlnRef_Skip = True
                            BlnRtnVal = True
                            GoTo ReadDataLoopExit
                        End If

                        ' The head's ID is the value every later block in the chain must carry.
                        Int64Local_DataID = .Int64_ID
                    End With
                Else
                    ' An ID mismatch on a later block is a real error: the result is False with
                    ' ERR_ILLEGAL_DATA_ID and Skip untouched.
                    If Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int64_ID <> Int64Local_DataID Then
                        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_ILLEGAL_DATA_ID)
                        GoTo ReadDataLoopExit
                    End If
                End If

                BlnLocal_SearchRecodeFirst = False
                ' Follows the next link to the following block.
                Int64Local_GetRecodeNo = Cls_ReadData(IntLocal_GetIndex).Cls_DataRecodeInfo.Int64_AfterRecodeNo

                IntLocal_GetIndex += 1

            Loop

            ReadDataLoopExit:

            ' Only a chain that ended with a next link of 0 is handed back to the caller.
            If BlnLocal_ContinueCheck = False Then
                ClsRef_ReadData = Cls_ReadData
                BlnRtnVal = True
            End If

        Catch ex As Exception
            ' Unexpected exceptions give a False result with ERR_LOW_READ_ONE_DATA_FILE.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_LOW_READ_ONE_DATA_FILE)
        End Try

        Return (BlnRtnVal)
    End Function

    ''' <summary>
    ''' Parses the block header from fixed offsets in the platform's byte order: three Int64 values
    ''' at 0, 8 and 16, then four Int32 values at 24, 28, 32 and 36, so the buffer must hold at
    ''' least 40 bytes. A Nothing target is replaced by a new header object, which reaches the
    ''' caller through ByRef.
    ''' </summary>
    Private Function ConvertDataRecodeInfo _
                        ( _
                            ByVal ByteVal_Data As Byte(), _
                            ByRef ClsRef_DataRecodeInfo As NSD_DATA_DataRecodeInfo _
                        ) _
                        As Boolean
        Dim BlnRtnVal As Boolean

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim IntLocal_Retry As Integer

            If ClsRef_DataRecodeInfo Is Nothing Then
                ClsRef_DataRecodeInfo = New NSD_DATA_DataRecodeInfo()
            End If

            ' The parse is attempted up to IntPrv_StructureToPtrRetryCount times; a count of 0 or
            ' less still allows exactly one attempt because the check is at the loop's end.
            IntLocal_Retry = IntPrv_StructureToPtrRetryCount

            Do

                Try
                    With ClsRef_DataRecodeInfo
                        ' Fields are assigned one by one, so an exception part-way (e.g. a buffer
                        ' of 30 bytes) leaves the earlier fields updated and the later ones
                        ' unchanged.
                        .Int64_ID = BitConverter.ToInt64(ByteVal_Data, 0)
                        .Int64_BeforeRecodeNo = BitConverter.ToInt64(ByteVal_Data, 8)
                        .Int64_AfterRecodeNo = BitConverter.ToInt64(ByteVal_Data, 16)
                        .Int32_AllDataSize = BitConverter.ToInt32(ByteVal_Data, 24)
                        .Int32_MyDataSize = BitConverter.ToInt32(ByteVal_Data, 28)
                        .Int32_UseData = BitConverter.ToInt32(ByteVal_Data, 32)
                        .Int32_ChangeCount = BitConverter.ToInt32(ByteVal_Data, 36)
                    End With

                    BlnRtnVal = True

                    ' Setting the counter to 0 ends the loop after the first successful parse.
                    IntLocal_Retry = 0

                Catch ex As Exception
                    ' A failed attempt only lowers the counter; once it runs out the method
                    ' returns False without setting an error number, because the inner Catch
                    ' swallows the exception.
                    IntLocal_Retry -= 1
                End Try

            Loop Until IntLocal_Retry <= 0

        Catch ex As Exception
            ' Only exceptions outside the retry block, such as creating the header object, set
            ' ERR_CONVERT_DATA_RECODE_INFO.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_DATA_RECODE_INFO)
        End Try

        Return (BlnRtnVal)
    End Function

    ''' <summary>
    ''' Writes a header into the first 40 bytes of an existing buffer using the same offsets
    ''' ConvertDataRecodeInfo reads, with the change count stored one higher than the object's
    ''' value. ByteRef_Data must already be allocated with at least 40 bytes; bytes from 40 on are
    ''' left untouched.
    ''' </summary>
    Private Function ConvertWriteRecodeInfo _
                        ( _
                            ByVal ClsVal_DataInfo As NSD_DATA_DataRecodeInfo, _
                            ByRef ByteRef_Data As Byte() _
                        ) _
                        As Boolean
        Dim BlnRtnVal As Boolean

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim IntLocal_Retry As Integer

            IntLocal_Retry = IntPrv_StructureToPtrRetryCount

            Do

                Try
                    Dim ByteLocal_Work As Byte()
                    Dim ByteLocal_Change As Byte()

                    ByteLocal_Work = Nothing
                    ByteLocal_Change = Nothing

                    With ClsVal_DataInfo
                        ByteLocal_Work = BitConverter.GetBytes(.Int64_ID)
                        Buffer.BlockCopy(ByteLocal_Work, 0, ByteRef_Data, 0, ByteLocal_Work.Length)
                        ByteLocal_Work = BitConverter.GetBytes(.Int64_BeforeRecodeNo)
                        Buffer.BlockCopy(ByteLocal_Work, 0, ByteRef_Data, 8, ByteLocal_Work.Length)
                        ByteLocal_Work = BitConverter.GetBytes(.Int64_AfterRecodeNo)
                        Buffer.BlockCopy(ByteLocal_Work, 0, ByteRef_Data, 16, ByteLocal_Work.Length)
                        ByteLocal_Change = BitConverter.GetBytes(.Int32_AllDataSize)
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 24, ByteLocal_Change.Length)
                        ByteLocal_Change = BitConverter.GetBytes(.Int32_MyDataSize)
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 28, ByteLocal_Change.Length)
                        ' The use flag is written as a 4-byte Int32 at offset 32, matching the
                        ' parser.
                        ByteLocal_Change = BitConverter.GetBytes(CInt(.Int32_UseData))
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 32, ByteLocal_Change.Length)

                        ' Wrap-around is applied to the caller's header object itself, since it is
                        ' a reference type: MaxValue becomes 0 in the object and 1 in the buffer.
                        If .Int32_ChangeCount = Integer.MaxValue Then
                            .Int32_ChangeCount = 0
                        End If

                        ' For a count of 5 the buffer receives 6 while the object keeps 5, so the
                        ' stored count is always one ahead of the object it was written from.
                        ByteLocal_Change = BitConverter.GetBytes(.Int32_ChangeCount + 1)
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 36, ByteLocal_Change.Length)
                    End With

                    ' A completed write ends the retry loop; a failed attempt lowers the counter
                    ' and retries the same copies.
                    IntLocal_Retry = 0

                    BlnRtnVal = True

                Catch ex As Exception
                    IntLocal_Retry -= 1
                End Try

            Loop Until IntLocal_Retry <= 0

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_WRITE_RECODE_INFO)
        End Try

        Return (BlnRtnVal)
    End Function

    ''' <summary>
    ''' Writes the search-record header: the same first 36 bytes as a data block header (ID,
    ''' previous and next record numbers, both sizes, use flag) but no change count, so bytes 36
    ''' onward are left as they were.
    ''' </summary>
    Private Function ConvertWriteSearchDataRecodeInfo _
                        ( _
                            ByVal ClsVal_DataInfo As NSD_DATA_SearchDataRecodeInfo, _
                            ByRef ByteRef_Data As Byte() _
                        ) _
                        As Boolean
        Dim BlnRtnVal As Boolean

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim IntLocal_Retry As Integer

            IntLocal_Retry = IntPrv_StructureToPtrRetryCount

            Do

                Try
                    Dim ByteLocal_Work As Byte()
                    Dim ByteLocal_Change As Byte()

                    ByteLocal_Work = Nothing
                    ByteLocal_Change = Nothing

                    With ClsVal_DataInfo
                        ByteLocal_Work = BitConverter.GetBytes(.Int64_ID)
                        Buffer.BlockCopy(ByteLocal_Work, 0, ByteRef_Data, 0, ByteLocal_Work.Length)
                        ByteLocal_Work = BitConverter.GetBytes(.Int64_BeforeRecodeNo)
                        Buffer.BlockCopy(ByteLocal_Work, 0, ByteRef_Data, 8, ByteLocal_Work.Length)
                        ByteLocal_Work = BitConverter.GetBytes(.Int64_AfterRecodeNo)
                        Buffer.BlockCopy(ByteLocal_Work, 0, ByteRef_Data, 16, ByteLocal_Work.Length)
                        ByteLocal_Change = BitConverter.GetBytes(.Int32_AllDataSize)
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 24, ByteLocal_Change.Length)
                        ByteLocal_Change = BitConverter.GetBytes(.Int32_MyDataSize)
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 28, ByteLocal_Change.Length)
                        ' The use flag ends the search header at offset 32 to 35.
                        ByteLocal_Change = BitConverter.GetBytes(CInt(.Int32_UseData))
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 32, ByteLocal_Change.Length)
                    End With

                    IntLocal_Retry = 0

                    BlnRtnVal = True

                Catch ex As Exception
                    ' Exhausting the retries returns False without an error number; only an
                    ' exception outside the retry block sets
                    ' ERR_CONVERT_WRITE_SEARCH_DATA_RECODE_INFO.
                    IntLocal_Retry -= 1
                End Try

            Loop Until IntLocal_Retry <= 0

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_WRITE_SEARCH_DATA_RECODE_INFO)
        End Try

        Return (BlnRtnVal)
    End Function

    ''' <summary>
    ''' Writes one item as a linked chain of blocks, one per element of ClsRef_WriteData, which must
    ''' not be empty. Int64Ref_WriteRecodeNo is the existing head record (0 for a new item) on entry
    ''' and the head that was written on return. IntVal_DataUseKind needs two entries: the old use
    ''' kind (0) and the new one (1). The IDs and links in ClsRef_WriteData are overwritten in
    ''' place.
    ''' </summary>
    Private Function Write_OneDataFile _
                            ( _
                                ByRef ClsRef_WriteData As NSD_DATA_DataInfo(), _
                                ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                ByVal IntVal_DataUseKind As NSD_DATA_USE_KIND(), _
                                ByRef Int64Ref_WriteRecodeNo As Long _
                            ) _
                            As Boolean
        Dim BlnRtnVal As Boolean

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim Cls_ManagementInfo As NSD_DATA_ManagementInfo
            Dim Cls_ManagementInfo2 As NSD_DATA_ManagementInfo
            Dim Int64Local_GetDeleteNo As Long
            Dim Int64Local_RecodeList As Long()
            Dim Int64Local_DeleteNo As Long()
            Dim Int32Local_DeleteNoIndex As Integer
            Dim Int32Local_DeleteNoCount As Integer
            Dim Int64Local_FirstWriteNo As Long
            Dim IntLocal_CheckNo As Integer
            Dim ByteLocal_Data As Byte()
            Dim IntLocal_ResetNo As Integer

            Cls_ManagementInfo = New NSD_DATA_ManagementInfo()
            Cls_ManagementInfo2 = New NSD_DATA_ManagementInfo()

            ' The management record holds the file's counters; it is read first so every counter
            ' change below applies to current values, and any read failure aborts before anything
            ' is written.
            If ReadWrite_Management _
                ( _
                    NSD_FILE_READ_WRITE.FILE_READ, _
                    ClsVal_FileInfo.FileNo, _
                    NSD_FILE_STATE.STATE_SERVER, _
                    Cls_ManagementInfo, _
                    Cls_ManagementInfo2 _
                ) = False Then
                GoTo LoopExit
            End If

            Int64Local_RecodeList = Nothing

            ' Collects the record numbers of the item's current chain so they can be reused in
            ' order; for a new item the list is expected to be empty or Nothing.
            GetOneDataRecodeList _
                ( _
                    ClsVal_FileInfo, _
                    Int64Ref_WriteRecodeNo, _
                    Int64Local_RecodeList _
                )

            Int64Local_DeleteNo = Nothing
            Int32Local_DeleteNoCount = 0
            Int32Local_DeleteNoIndex = 0
            ' The head element's ID is kept when updating an item; an empty ClsRef_WriteData
            ' throws here and is reported as ERR_WRITE_ONE_DATA_FILE.
            Int64Local_FirstWriteNo = ClsRef_WriteData(0).Cls_DataRecodeInfo.Int64_ID
            IntLocal_CheckNo = 0

            ' Picks one target record number per block, in this order: the item's own existing
            ' records, then a record freed earlier, then a brand-new record at the end of the
            ' file.
            Do While IntLocal_CheckNo <= ClsRef_WriteData.Length - 1

                Int64Local_GetDeleteNo = 0

                ' Existing records are consumed from the start of the old chain; e.g. old chain
                ' {7, 9, 12} with two blocks to write reuses 7 and 9.
                If Int64Local_RecodeList Is Nothing = False Then
                    If Int64Local_RecodeList.Length > Int32Local_DeleteNoIndex Then
                        Int64Local_GetDeleteNo = Int64Local_RecodeList(Int32Local_DeleteNoIndex)
                        Int32Local_DeleteNoIndex += 1
                    End If
                End If

                If Int64Local_GetDeleteNo = 0 Then
                    ' A 0 back from the free list means no freed record is available.
                    DeleteManagement_GetRecodeNo _
                        ( _
                            ClsVal_FileInfo, _
                            Int64Local_GetDeleteNo _
                        )
                    If Int64Local_GetDeleteNo = 0 Then
                        ' A new record number is the incremented native block count, i.e. the next
                        ' slot after the last one ever used.
                        Cls_ManagementInfo.Int64_NativeDataCount += 1
                        Int64Local_GetDeleteNo = Cls_ManagementInfo.Int64_NativeDataCount
                    Else
                        ' A recycled record is no longer free, so the count of inactive blocks
                        ' drops by one.
                        Cls_ManagementInfo.Int64_DeActiveNativeDataCount -= 1
                    End If
                End If

                ' A new item (head 0) is counted once, on the first block only, in both the active
                ' and total item counts.
                If IntLocal_CheckNo = 0 AndAlso Int64Ref_WriteRecodeNo = 0 Then
                    Cls_ManagementInfo.Int64_ActiveDataCount += 1
                    Cls_ManagementInfo.Int64_DataCount += 1
                End If

                ' Collects the chosen record numbers in block order; index i is where
                ' ClsRef_WriteData(i) will be written.
                ReDim Preserve Int64Local_DeleteNo(Int32Local_DeleteNoCount)
                Int64Local_DeleteNo(Int32Local_DeleteNoCount) = Int64Local_GetDeleteNo
                Int32Local_DeleteNoCount += 1

                IntLocal_CheckNo += 1

            Loop

            ' A new item, or an existing head carrying ID 0, gets a fresh ID from the incremented
            ' ID counter; every block of the chain is then stamped with that ID.
            If Int64Ref_WriteRecodeNo = 0 OrElse Int64Local_FirstWriteNo = 0 Then
                Cls_ManagementInfo.Int64_IDCount += 1
                Int64Local_FirstWriteNo = Cls_ManagementInfo.Int64_IDCount
            End If

            ' Links the blocks using only the chosen record numbers, so the backward order does
            ' not affect the result: for records {7, 9, 15}, block 0 gets previous 0 and next 9,
            ' block 1 gets 7 and 15, block 2 gets 9 and 0.
            IntLocal_CheckNo = Int64Local_DeleteNo.Length - 1

            Do While IntLocal_CheckNo >= 0
                ClsRef_WriteData(IntLocal_CheckNo).Cls_DataRecodeInfo.Int64_ID = Int64Local_FirstWriteNo

                If IntLocal_CheckNo = 0 Then
                    ' The head always has previous 0, which is what the read methods check to
                    ' recognise a chain start; a single block gets both links set to 0.
                    With ClsRef_WriteData(IntLocal_CheckNo).Cls_DataRecodeInfo
                        .Int64_BeforeRecodeNo = 0
                        .Int64_AfterRecodeNo = 0

                        If Int64Local_DeleteNo.Length - 1 > IntLocal_CheckNo Then
                            .Int64_AfterRecodeNo = Int64Local_DeleteNo(IntLocal_CheckNo + 1)
                        End If
                    End With
                ElseIf IntLocal_CheckNo = Int64Local_DeleteNo.Length - 1 Then
                    ' The last block's next link of 0 is what ends the read loops.
                    With ClsRef_WriteData(IntLocal_CheckNo).Cls_DataRecodeInfo
                        .Int64_AfterRecodeNo = 0

                        If IntLocal_CheckNo > 0 Then
                            .Int64_BeforeRecodeNo = Int64Local_DeleteNo(IntLocal_CheckNo - 1)
                        End If
                    End With
                Else
                    ' Middle blocks point to both neighbours.
                    With ClsRef_WriteData(IntLocal_CheckNo).Cls_DataRecodeInfo
                        If IntLocal_CheckNo > 0 Then
                            .Int64_BeforeRecodeNo = Int64Local_DeleteNo(IntLocal_CheckNo - 1)
                        End If

                        If Int64Local_DeleteNo.Length - 1 > IntLocal_CheckNo Then
                            .Int64_AfterRecodeNo = Int64Local_DeleteNo(IntLocal_CheckNo + 1)
                        End If
                    End With
                End If

                IntLocal_CheckNo -= 1

            Loop

            ' Blocks are written in chain order from the head; a failure stops the loop and
            ' returns False, leaving the blocks already written in place while the management
            ' record is not updated.
            IntLocal_CheckNo = 0
            IntLocal_ResetNo = Int64Local_DeleteNo.Length - 1

            Do Until IntLocal_CheckNo > IntLocal_ResetNo
                ByteLocal_Data = Nothing

                ' Each block buffer has the full block size, so the unused payload tail is written
                ' as zeros.
                ReDim ByteLocal_Data(ClsVal_FileInfo.OneDataBlockSize - 1)

                ' The change count is written exactly as held in each element; this path does not
                ' increment it.
                If ConvertWriteDataInfoFile _
                    ( _
                        ClsRef_WriteData(IntLocal_CheckNo), _
                        ByteLocal_Data _
                    ) = False Then
                    GoTo LoopExit
                End If

                ' Each block goes to the record number chosen for it in the selection loop.
                If ReadWrite_Data _
                        ( _
                            NSD_FILE_READ_WRITE.FILE_WRITE, _
                            ClsVal_FileInfo.FileNo, _
                            Int64Local_DeleteNo(IntLocal_CheckNo), _
                            ByteLocal_Data, _
                            True, _
                            0 _
                        ) = False Then
                    GoTo LoopExit
                End If

                IntLocal_CheckNo += 1
            Loop

            ' When the new chain is shorter than the old one, the leftover old records are freed;
            ' e.g. old {7, 9, 12} written as two blocks frees 12.
            If Int64Local_RecodeList Is Nothing = False AndAlso Int64Local_RecodeList.Length > Int32Local_DeleteNoIndex Then
                Dim IntLocal_GetNo As Integer

                For IntLocal_GetNo = Int32Local_DeleteNoIndex To Int64Local_RecodeList.Length - 1
                    If Delete_OneDataBlock _
                            ( _
                                ClsVal_FileInfo, _
                                Int64Local_RecodeList(IntLocal_GetNo) _
                            ) = False Then
                        ' A failed free stops the loop, so only records actually freed are added
                        ' to the inactive count.
                        Exit For
                    End If

                    Cls_ManagementInfo.Int64_DeActiveNativeDataCount += 1
                Next
            End If

            ' When updating an item, its old use kind is taken out of the matching use/stop/delete
            ' counter before the new kind is added below.
            If Int64Ref_WriteRecodeNo <> 0 Then
                Select Case IntVal_DataUseKind(0)
                    Case NSD_DATA_USE_KIND.USE_OK
                        Cls_ManagementInfo.Int64_DataUseCount -= 1
                    Case NSD_DATA_USE_KIND.USE_STOP
                        Cls_ManagementInfo.Int64_DataStopCount -= 1
                    Case NSD_DATA_USE_KIND.USE_DELETE
                        Cls_ManagementInfo.Int64_DataDeleteCount -= 1
                End Select
            End If

            ' The new use kind is always counted, for new and updated items alike.
            Select Case IntVal_DataUseKind(1)
                Case NSD_DATA_USE_KIND.USE_OK
                    Cls_ManagementInfo.Int64_DataUseCount += 1
                Case NSD_DATA_USE_KIND.USE_STOP
                    Cls_ManagementInfo.Int64_DataStopCount += 1
                Case NSD_DATA_USE_KIND.USE_DELETE
                    Cls_ManagementInfo.Int64_DataDeleteCount += 1
            End Select

            ' Writes the updated counters back; its result is not checked, so the method still
            ' reports success if this write fails.
            ReadWrite_Management _
                ( _
                    NSD_FILE_READ_WRITE.FILE_WRITE, _
                    ClsVal_FileInfo.FileNo, _
                    NSD_FILE_STATE.STATE_SERVER, _
                    Cls_ManagementInfo, _
                    Cls_ManagementInfo2 _
                )

            ' The head record is returned so a caller writing a new item learns where its chain
            ' starts.
            Int64Ref_WriteRecodeNo = Int64Local_DeleteNo(0)
            BlnRtnVal = True

' Every early failure jumps here with the result still False.
LoopExit:

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_WRITE_ONE_DATA_FILE)
        End Try

        Return (BlnRtnVal)
    End Function

    ''' <summary>
    ''' Serialises a whole block: the 40-byte header at the same offsets ConvertDataRecodeInfo
    ''' reads, followed by the payload from offset 40. ByteRef_Data must hold at least 40 bytes plus
    ''' the payload length; a shorter buffer makes every attempt throw and the method returns False.
    ''' </summary>
    Private Function ConvertWriteDataInfoFile _
                        ( _
                            ByVal ClsVal_DataInfo As NSD_DATA_DataInfo, _
                            ByRef ByteRef_Data As Byte() _
                        ) _
                        As Boolean
        Dim BlnRtnVal As Boolean

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim IntLocal_Retry As Integer

            IntLocal_Retry = IntPrv_StructureToPtrRetryCount

            Do

                Try

                    Dim ByteLocal_Work As Byte()
                    Dim ByteLocal_Change As Byte()

                    ByteLocal_Work = Nothing
                    ByteLocal_Change = Nothing

                    With ClsVal_DataInfo.Cls_DataRecodeInfo
                        ByteLocal_Work = BitConverter.GetBytes(.Int64_ID)
                        Buffer.BlockCopy(ByteLocal_Work, 0, ByteRef_Data, 0, ByteLocal_Work.Length)
                        ByteLocal_Work = BitConverter.GetBytes(.Int64_BeforeRecodeNo)
                        Buffer.BlockCopy(ByteLocal_Work, 0, ByteRef_Data, 8, ByteLocal_Work.Length)
                        ByteLocal_Work = BitConverter.GetBytes(.Int64_AfterRecodeNo)
                        Buffer.BlockCopy(ByteLocal_Work, 0, ByteRef_Data, 16, ByteLocal_Work.Length)
                        ByteLocal_Change = BitConverter.GetBytes(.Int32_AllDataSize)
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 24, ByteLocal_Change.Length)
                        ByteLocal_Change = BitConverter.GetBytes(.Int32_MyDataSize)
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 28, ByteLocal_Change.Length)
                        ByteLocal_Change = BitConverter.GetBytes(CInt(.Int32_UseData))
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 32, ByteLocal_Change.Length)
                        ' The change count is copied unchanged, unlike ConvertWriteRecodeInfo,
                        ' which writes it one higher.
                        ByteLocal_Change = BitConverter.GetBytes(.Int32_ChangeCount)
                        Buffer.BlockCopy(ByteLocal_Change, 0, ByteRef_Data, 36, ByteLocal_Change.Length)
                        ' The whole payload array is copied; a Nothing payload throws and counts
                        ' as a failed attempt.
                        Buffer.BlockCopy(ClsVal_DataInfo.Byte_Data, 0, ByteRef_Data, 40, ClsVal_DataInfo.Byte_Data.Length)
                    End With

                    IntLocal_Retry = 0

                    BlnRtnVal = True

                Catch ex As Exception
                    ' Each failed attempt lowers the retry counter; when it runs out the method
                    ' returns False and only an exception outside the retry block sets
                    ' ERR_CONVERT_WRITE_DATA_INFO_FILE.
                    IntLocal_Retry -= 1
                End Try

            Loop Until IntLocal_Retry <= 0

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_WRITE_DATA_INFO_FILE)
        End Try

        Return (BlnRtnVal)
    End Function
End Class
