' Reads and deletes records stored as chains of fixed-size data blocks, where each block begins
' with a header of IntPrv_DataBlockInfo_Size bytes whose Int64_AfterRecodeNo points to the next
' block, and 0 ends the chain. The Read_AnyStyleDataFile overloads all lead to the array version,
' which loads one chain per file through Read_OneDataFile and builds an object from it with
' ConnectionData. Read_DenpyouFile does the same for a set of header records and then for the
' Meisai records they link to. Delete_Denpyou later deletes those same header and Meisai record
' numbers through the two-argument Delete_OneDataFile, which removes every block of a chain,
' adjusts the file's management counters and then removes the record from each search index. The
' three-argument Delete_OneDataFile only marks each block of a chain as deleted, in place.
Option Strict On
Option Explicit On
Option Compare Binary

Imports System

Imports System.Data.OleDb
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

Partial Public Class NSDDataFile
    Implements IDisposable

    ''' <summary>
    ''' Works in two passes over the chain that starts at Int64Ref_ReadRecodeNo. The first pass
    ''' reads each block and follows Int64_AfterRecodeNo until it reaches 0. The second pass
    ''' rewrites each block with its status changed to DELETE_DATA. Int64Ref_DeleteRecodeNo gets one
    ''' slot per block, and a slot is filled only after its block is written, so a failed write
    ''' leaves the earlier numbers followed by zeros. A start number of 0 leaves the list Nothing,
    ''' so sizing the output throws and the method returns False with ERR_DELETE_ONE_DATA_FILE01.
    ''' </summary>
    Private Function Delete_OneDataFile(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByRef Int64Ref_ReadRecodeNo As Int64, ByRef Int64Ref_DeleteRecodeNo() As Int64) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            Dim IntLp As Integer = 0
            ' Payload length is the block size minus the header. For example, a 512-byte block
            ' with a 32-byte header leaves 480 bytes of data.
            Dim IntDataSize As Integer = ClsVal_FileInfo.OneDataBlockSize - IntPrv_DataBlockInfo_Size
            Dim ClsLp_DataInfo() As NSD_DATA_DataInfo = Nothing

            Dim Lp_DeleteRecodeNo() As Int64 = Nothing

            Dim Int64_ReadRecodeNo As Int64 = Int64Ref_ReadRecodeNo
            Do Until Int64_ReadRecodeNo = 0
                '------------------------------------
                '次のデータのあるデータレコード取得
                '------------------------------------
                ReDim Preserve Lp_DeleteRecodeNo(IntLp)
                ' The record number is stored before its block is read, so the list always has the
                ' current block even if the read fails.
                Lp_DeleteRecodeNo(IntLp) = Int64_ReadRecodeNo

                '------------------------------------------------------------------
                'Lp_DeleteRecodeNo()内に格納されているデータレコード番号を取得する
                '------------------------------------------------------------------
                Dim ByteLp_Buff() As Byte = Nothing
                ReDim ByteLp_Buff(ClsVal_FileInfo.OneDataBlockSize - 1)
                If ReadWrite_Data(NSD_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.FileNo, Int64_ReadRecodeNo, ByteLp_Buff, True, 0) = False Then
                    Exit Do
                End If

                ReDim Preserve ClsLp_DataInfo(IntLp)
                ClsLp_DataInfo(IntLp) = New NSD_DATA_DataInfo
                ' The header fields come from the start of the buffer, and the payload copied next
                ' starts right after the header.
                ConvertDataRecodeInfo(ByteLp_Buff, ClsLp_DataInfo(IntLp).Cls_DataRecodeInfo)
                ReDim ClsLp_DataInfo(IntLp).Byte_Data(IntDataSize - 1)
                Buffer.BlockCopy(ByteLp_Buff, IntPrv_DataBlockInfo_Size, ClsLp_DataInfo(IntLp).Byte_Data, 0, ClsLp_DataInfo(IntLp).Byte_Data.Length)

                ' Follows the link to the next block; a link of 0 ends the walk.
                Int64_ReadRecodeNo = ClsLp_DataInfo(IntLp).Cls_DataRecodeInfo.Int64_AfterRecodeNo
                IntLp += 1
            Loop

            ReDim Int64Ref_DeleteRecodeNo(0 To Lp_DeleteRecodeNo.Length - 1)
            For IntLp = 0 To Lp_DeleteRecodeNo.Length - 1
                '----------------------------------------------------
                'データ削除ステイタスに変更する
                '----------------------------------------------------
                ClsLp_DataInfo(IntLp).Cls_DataRecodeInfo.Int32_UseData = NSD_MASTERDATA_DELETE_STYLE.DELETE_DATA

                Dim ByteLp_Buff() As Byte = Nothing
                ReDim ByteLp_Buff(ClsVal_FileInfo.OneDataBlockSize - 1)
                Dim GCH_BuffHandle As IntPtr = IntPtr.Zero
                ' Sets how many marshalling attempts are allowed before the exception reaches the
                ' outer Catch.
                Dim IntLp_Cnt As Integer = IntPrv_StructureToPtrRetryCount
                ' Each failure lowers the counter and loops again; when the counter reaches 0 or
                ' less the exception is rethrown. Success sets it to 0 to leave the loop. With a
                ' count of 3, three failed attempts cause the throw. The body always runs at least
                ' once.
                Do
                    Try
                        GCH_BuffHandle = Marshal.AllocHGlobal(ByteLp_Buff.Length)
                        Marshal.StructureToPtr(ClsLp_DataInfo(IntLp), GCH_BuffHandle, True)
                        '取得されたメモリハンドルをByte配列用のバッファにコピーする
                        Marshal.Copy(GCH_BuffHandle, ByteLp_Buff, 0, ByteLp_Buff.Length)
                        IntLp_Cnt = 0
                    Catch ex As Exception
                        IntLp_Cnt -= 1
                        If IntLp_Cnt <= 0 Then Throw
                    Finally
                        ' Frees the unmanaged buffer after every attempt. Resetting the handle to
                        ' zero means the next attempt will not free the same memory twice.
                        If GCH_BuffHandle <> IntPtr.Zero Then
                            Marshal.FreeHGlobal(GCH_BuffHandle)
                            GCH_BuffHandle = Nothing
                        End If
                    End Try
                Loop While (IntLp_Cnt > 0)
                ' The payload overwrites everything the marshalling wrote past the header, so the
                ' block holds the new header followed by the old data.
                Buffer.BlockCopy(ClsLp_DataInfo(IntLp).Byte_Data, 0, ByteLp_Buff, IntPrv_DataBlockInfo_Size, ClsLp_DataInfo(IntLp).Byte_Data.Length)
                If ReadWrite_Data(NSD_FILE_READ_WRITE.FILE_WRITE, ClsVal_FileInfo.FileNo, Lp_DeleteRecodeNo(IntLp), ByteLp_Buff, True, 0) = False Then
                    ' Leaves without setting BlnRtn, so the method returns False. Blocks already
                    ' rewritten stay marked as deleted.
                    Exit Try
                End If
                Int64Ref_DeleteRecodeNo(IntLp) = Lp_DeleteRecodeNo(IntLp)
            Next IntLp
            BlnRtn = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DELETE_ONE_DATA_FILE01)
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' Lists the record numbers of one chain by following header links from Int64Val_ReadRecodeNo
    ''' until a link of 0. Each number is added before its block is read, so a failed read still
    ''' ends the list with that number and returns True. A start of 0 gives a Nothing list and True.
    ''' </summary>
    Private Function GetOneDataRecodeList(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal Int64Val_ReadRecodeNo As Int64, ByRef Int64Ref_RecodeList() As Int64) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim Int64_ReadRecodeNo As Int64 = Int64Val_ReadRecodeNo

            Int64Ref_RecodeList = Nothing
            Dim Lp_RecodeList() As Int64 = Nothing
            Dim IntLp As Integer = 0
            Do Until Int64_ReadRecodeNo = 0
                ReDim Preserve Lp_RecodeList(IntLp)
                Lp_RecodeList(IntLp) = Int64_ReadRecodeNo
                IntLp += 1
                Dim ByteLp_Buff() As Byte = Nothing
                ' Passes the header size where the block-marking walk passes 0. Only
                ' Int64_AfterRecodeNo is taken from the result.
                If ReadWrite_Data(NSD_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.FileNo, Int64_ReadRecodeNo, ByteLp_Buff, True, IntPrv_DataBlockInfo_Size) = False Then
                    Exit Do
                End If
                Dim ClsLp_DataRecodeInfo As NSD_DATA_DataRecodeInfo = Nothing
                ConvertDataRecodeInfo(ByteLp_Buff, ClsLp_DataRecodeInfo)
                Int64_ReadRecodeNo = ClsLp_DataRecodeInfo.Int64_AfterRecodeNo
            Loop
            Int64Ref_RecodeList = Lp_RecodeList
            BlnRtn = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_ONE_DATA_RECODE_LIST)
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' Uses the file's own DenpyouKindFieldName as the style field. It wraps the single object and
    ''' file number in one-element arrays for the array overload, and copies the object back only on
    ''' success, so the caller's reference is unchanged on failure.
    ''' </summary>
    Public Function Read_AnyStyleDataFile(ByRef ClsRef_Class As Object, ByRef Int32Ref_ChangeCount As Integer, ByVal IntVal_FileNo As NSD_FILE_NO, ByVal Int64Val_ReadRecodeNo As Int64, ByRef IntRef_DataStyleNo As Integer, Optional ByRef Int64Ref_ID() As Int64 = Nothing) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim ObjLp_Class() As Object = Nothing
            Dim IntLp_FileNo() As NSD_FILE_NO = Nothing
            ReDim ObjLp_Class(0)
            ReDim IntLp_FileNo(0)
            ObjLp_Class(0) = ClsRef_Class
            IntLp_FileNo(0) = IntVal_FileNo
            BlnRtn = Read_AnyStyleDataFile(ObjLp_Class, Int32Ref_ChangeCount, IntLp_FileNo, Int64Val_ReadRecodeNo, ClsPrv_FileInfo(IntLp_FileNo(0)).DenpyouKindFieldName, IntRef_DataStyleNo, Int64Ref_ID)
            If BlnRtn Then
                ClsRef_Class = ObjLp_Class(0)
            End If
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_ANY_STYLE_DATA_FILE)
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' Same wrapping as the overload above, but the caller supplies the style field name.
    ''' </summary>
    Public Function Read_AnyStyleDataFile(ByRef ClsRef_Class As Object, ByRef Int32Ref_ChangeCount As Integer, ByVal IntVal_FileNo As NSD_FILE_NO, ByVal Int64Val_ReadRecodeNo As Int64, ByVal StrVal_DataStyleFieldName As String, ByRef IntRef_DataStyleNo As Integer, Optional ByRef Int64Ref_ID() As Int64 = Nothing) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim ObjLp_Class() As Object = Nothing
            Dim IntLp_FileNo() As NSD_FILE_NO = Nothing
            ReDim ObjLp_Class(0)
            ReDim IntLp_FileNo(0)
            ObjLp_Class(0) = ClsRef_Class
            IntLp_FileNo(0) = IntVal_FileNo
            BlnRtn = Read_AnyStyleDataFile(ObjLp_Class, Int32Ref_ChangeCount, IntLp_FileNo, Int64Val_ReadRecodeNo, StrVal_DataStyleFieldName, IntRef_DataStyleNo, Int64Ref_ID)
            If BlnRtn Then
                ClsRef_Class = ObjLp_Class(0)
            End If
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_ANY_STYLE_DATA_FILE)
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' For each file number, reads the chain at the same record number, keeping only data with the
    ''' OK_DATA status. It then builds ClsRef_Class at the same index, so ClsRef_Class needs at
    ''' least as many elements as IntVal_FileNo. IntRef_DataStyleNo ends with the last file's style
    ''' number. Int32Ref_ChangeCount is passed to every read, so it ends with what the last read
    ''' left in it.
    ''' </summary>
    Public Function Read_AnyStyleDataFile(ByRef ClsRef_Class() As Object, ByRef Int32Ref_ChangeCount As Integer, ByVal IntVal_FileNo() As NSD_FILE_NO, ByVal Int64Val_ReadRecodeNo As Int64, ByVal StrVal_DataStyleFieldName As String, ByRef IntRef_DataStyleNo As Integer, Optional ByRef Int64Ref_ID() As Int64 = Nothing) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            ' Sized to the file count before any read, so files not reached after a failure keep
            ' an ID of 0.
            ReDim Int64Ref_ID(IntVal_FileNo.Length - 1)
            Dim IntLp As Integer
            For IntLp = 0 To IntVal_FileNo.Length - 1
                Dim ClsLp_DataInfo() As NSD_DATA_DataInfo = Nothing
                If Read_OneDataFile(ClsLp_DataInfo, Int32Ref_ChangeCount, ClsPrv_FileInfo(IntVal_FileNo(IntLp)), Int64Val_ReadRecodeNo, NSD_MASTER_READ_STYLE.ALL, NSD_MASTERDATA_DELETE_STYLE.OK_DATA) = False Then
                    Exit Try
                End If
                Dim IntLp_DataStyleNo As Integer = -1
                If ConnectionData(ClsPrv_FileInfo(IntVal_FileNo(IntLp)), ClsLp_DataInfo, ClsRef_Class(IntLp), IntLp_DataStyleNo) = False Then
                    Exit Try
                End If
                IntRef_DataStyleNo = IntLp_DataStyleNo
                ' The ID is taken from the first block of the chain.
                Int64Ref_ID(IntLp) = ClsLp_DataInfo(0).Cls_DataRecodeInfo.Int64_ID
            Next IntLp
            BlnRtn = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_ANY_STYLE_DATA_FILE01)
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' Reads each header file at the matching position of Int64_HeaderRecodeNo. When the read style
    ''' is 0, it then finds and reads the linked Meisai records. Its Catch sets no error number; it
    ''' only returns False.
    ''' </summary>
    Public Function Read_DenpyouFile(ByRef ClsRef_DenpyouDataInfo As NSD_DENPYOU_DATA_STYLE_INFO, ByVal IntVal_DataTypeNo As Integer, Optional ByVal IntVal_ReadStyle As NSD_DENPYOU_READ_STYLE = NSD_DENPYOU_READ_STYLE.STYLE_HEADER_AND_MEISAI) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            With ClsRef_DenpyouDataInfo
                Dim IntHeaderCount As Integer = .Int_HeaderFileNo.Length
                ' Allocates the header array only when it is Nothing, so objects the caller
                ' already placed there are passed to ConnectionData as they are.
                If .Cls_HeaerData Is Nothing Then
                    ReDim .Cls_HeaerData(IntHeaderCount - 1)
                End If
                ' The change counts and style numbers are always rebuilt at the header count.
                ReDim .Int32_HeaderChangeCount(IntHeaderCount - 1)
                ReDim .Int_DenpyouHeaderDataStyleNo(IntHeaderCount - 1)
                For IntLp As Integer = 0 To IntHeaderCount - 1
                    Dim ClsLp_DataInfo() As NSD_DATA_DataInfo = Nothing
                    If Read_OneDataFile(ClsLp_DataInfo, .Int32_HeaderChangeCount(IntLp), ClsPrv_FileInfo(.Int_HeaderFileNo(IntLp)), .Int64_HeaderRecodeNo(IntLp), NSD_MASTER_READ_STYLE.ALL, NSD_MASTERDATA_DELETE_STYLE.OK_DATA) = False Then
                        Exit Try
                    End If
                    Dim IntLp_DataStyleNo As Integer = -1
                    If ConnectionData(ClsPrv_FileInfo(.Int_HeaderFileNo(IntLp)), ClsLp_DataInfo, .Cls_HeaerData(IntLp), IntLp_DataStyleNo) = False Then
                        Exit Try
                    End If
                    .Int_DenpyouHeaderDataStyleNo(IntLp) = IntLp_DataStyleNo
                Next IntLp

                If IntVal_ReadStyle = 0 Then
                    Dim Int64Lp_MeisaiRecodeNo() As Int64 = Nothing
                    ' Only these two link styles produce a Meisai list; any other value leaves it
                    ' Nothing, so no Meisai records are read and the call still succeeds.
                    Select Case .Int_HeaderMeisaiLinkStyle
                        Case NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                            If Not String.IsNullOrEmpty(.Str_HeaderMeisaiId_Field) Then
                                ' Uses reflection to find the field named by
                                ' Str_HeaderMeisaiId_Field on the first header object. That field
                                ' must hold an Int64 array of Meisai record numbers, because
                                ' DirectCast throws on any other type and the call then returns
                                ' False.
                                Dim ClsFieldInfo As System.Reflection.FieldInfo = ClsRef_DenpyouDataInfo.Cls_HeaerData(0).GetType().GetField(ClsRef_DenpyouDataInfo.Str_HeaderMeisaiId_Field)
                                If ClsFieldInfo IsNot Nothing Then
                                    Int64Lp_MeisaiRecodeNo = DirectCast(ClsFieldInfo.GetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(0)), Int64())
                                End If
                            End If

                        Case NSD_DENPYOU_DATA_LINK_STYLE.STYLE_LINK_TABLE
                            ' Gives the two-character prefix "00". With header record 125, every
                            ' key field is searched for "00125".
                            Dim StrHeaderKey As String = Convert.ToString(0).PadLeft(2, "0"c)
                            ' Only the first Meisai file is searched, and only the first header
                            ' record number builds the key.
                            Dim IntMeisaiFileNo As Integer = ClsRef_DenpyouDataInfo.Int_MeisaiFileNo(0)
                            With ClsPrv_FileInfo(IntMeisaiFileNo)
                                Dim IntLp As Integer = 0
                                ' A search number of -1 means no index links the Meisai file to
                                ' the header, so no Meisai records are read.
                                If ClsRef_DenpyouDataInfo.Int_MeisaiHeaderID_SearchNo <> -1 Then
                                    Dim IntSearchNo As Integer = ClsRef_DenpyouDataInfo.Int_MeisaiHeaderID_SearchNo
                                    Dim ClsSearchInfo As NSD_SEARCH_DATA_NAME_INFO = ClsPrv_FileInfo(IntMeisaiFileNo).SearchInfo(IntSearchNo)
                                    Dim IntFieldCount As Integer = .SearchInfo(IntSearchNo).FieldNames.Length
                                    Dim ClsKeyFields As New NSD_SEARCH_KEY_FIELDS_INFO
                                    ReDim ClsKeyFields.Item(IntFieldCount - 1)
                                    ' Every field of the chosen index gets the same single search
                                    ' value.
                                    For IntLp = 0 To IntFieldCount - 1
                                        ClsKeyFields.Item(IntLp) = New NSD_SEARCH_KEY_FIELD_INFO
                                        With ClsKeyFields.Item(IntLp)
                                            .FieldName = CStr(ClsPrv_FileInfo(IntMeisaiFileNo).SearchInfo(IntSearchNo).FieldNames(IntLp).Clone())
                                            ReDim .SearchData(0)
                                            .SearchData(0) = StrHeaderKey & ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(0).ToString()
                                        End With
                                    Next IntLp
                                    Dim ObjSearchKey As Object = SetDataClassSearchKeyData(ClsPrv_FileInfo(IntMeisaiFileNo), ClsKeyFields)
                                    Dim ClsArgument As NSD_SEARCH_ARGUMENT_INFO = New NSD_SEARCH_ARGUMENT_INFO
                                    ClsArgument = GetArgumentInfo(ClsPrv_FileInfo(IntMeisaiFileNo), IntSearchNo, 0, ObjSearchKey, ClsSearchInfo, Nothing, -1)
                                    Dim IntGetCount As Integer = 99
                                    Dim ClsSearchKeyInfo() As NSD_DATA_SearchKeyInfo = Nothing
                                    ' Asks for equal matches on every key field, with 99 passed as
                                    ' the count. The record numbers of the returned keys become
                                    ' the Meisai list.
                                    Dim IntGetStyle(IntFieldCount - 1) As NSD_SEARCH_GET_STYLE
                                    For IntLp = 0 To IntGetStyle.Length - 1
                                        IntGetStyle(IntLp) = NSD_SEARCH_GET_STYLE.GET_EQUAL
                                    Next IntLp
                                    ' If the search fails or finds nothing, the list stays Nothing
                                    ' and the method still returns True.
                                    If GetInputSearchKeyData(ClsArgument, IntGetStyle, ClsSearchInfo, IntSearchNo, ClsSearchKeyInfo, IntGetCount, NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) AndAlso ClsSearchKeyInfo IsNot Nothing Then
                                        ReDim Int64Lp_MeisaiRecodeNo(ClsSearchKeyInfo.Length - 1)
                                        For IntLp_Key As Integer = 0 To Int64Lp_MeisaiRecodeNo.Length - 1
                                            Int64Lp_MeisaiRecodeNo(IntLp_Key) = ClsSearchKeyInfo(IntLp_Key).Int64_RecodeNo
                                        Next IntLp_Key
                                    End If
                                End If
                            End With
                    End Select

                    If Int64Lp_MeisaiRecodeNo IsNot Nothing Then
                        Dim IntMeisaiCount As Integer = 0
                        Dim Int64Lp_ReadRecodeNo() As Int64 = Nothing
                        ' ReDim Preserve keeps objects already in Cls_MeisaiData up to the new
                        ' length, so they are passed to ConnectionData again.
                        ReDim Preserve .Cls_MeisaiData(Int64Lp_MeisaiRecodeNo.Length - 1)
                        ReDim .Int32_MeisaiChangeCount(Int64Lp_MeisaiRecodeNo.Length - 1)
                        ReDim Int64Lp_ReadRecodeNo(Int64Lp_MeisaiRecodeNo.Length - 1)
                        For IntLp As Integer = 0 To Int64Lp_MeisaiRecodeNo.Length - 1
                            ' Zero entries are skipped and the results are packed together. The
                            ' list [10, 0, 20] fills two objects, and Int64_MeisaiRecodeNo becomes
                            ' [10, 20].
                            If Int64Lp_MeisaiRecodeNo(IntLp) <> 0 Then
                                Dim ClsLp_DataInfo() As NSD_DATA_DataInfo = Nothing
                                If Read_OneDataFile(ClsLp_DataInfo, .Int32_MeisaiChangeCount(IntMeisaiCount), ClsPrv_FileInfo(.Int_MeisaiFileNo(0)), Int64Lp_MeisaiRecodeNo(IntLp), NSD_MASTER_READ_STYLE.ALL, NSD_MASTERDATA_DELETE_STYLE.OK_DATA) = False Then
                                    Exit Try
                                End If
                                Dim IntLp_DataStyleNo As Integer = -1
                                If ConnectionData(ClsPrv_FileInfo(.Int_MeisaiFileNo(0)), ClsLp_DataInfo, .Cls_MeisaiData(IntMeisaiCount), IntLp_DataStyleNo) = False Then
                                    Exit Try
                                End If
                                Int64Lp_ReadRecodeNo(IntMeisaiCount) = Int64Lp_MeisaiRecodeNo(IntLp)
                                IntMeisaiCount += 1
                            End If
                        Next IntLp
                        ' Trims the arrays to the records actually read. If every entry was 0, the
                        ' count is 0 and ReDim to -1 leaves empty arrays.
                        ReDim Preserve .Cls_MeisaiData(IntMeisaiCount - 1)
                        ReDim Preserve .Int32_MeisaiChangeCount(IntMeisaiCount - 1)
                        ReDim Preserve Int64Lp_ReadRecodeNo(IntMeisaiCount - 1)
                        ' Stores a clone, so later changes to the local array do not reach the
                        ' stored list.
                        .Int64_MeisaiRecodeNo = DirectCast(Int64Lp_ReadRecodeNo.Clone(), Int64())
                    End If
                End If
            End With
            BlnRtn = True
        Catch ex As Exception
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' A name that maps to File_UnKnown returns False without setting an error number.
    ''' </summary>
    Public Function Delete_DataFile(ByVal StrVal_Name As String, ByRef Int64Ref_DeleteRecodeNo As Int64) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim IntFileNo As NSD_FILE_NO = DataFileNameToFileNo(StrVal_Name)
            If IntFileNo <> NSD_FILE_NO.File_UnKnown Then
                ' A two-argument call resolves to the Delete_OneDataFile that frees blocks and
                ' updates counters, not the one that only marks them. The ByRef record number is
                ' passed by value, so it comes back unchanged.
                BlnRtn = Delete_OneDataFile(ClsPrv_FileInfo(IntFileNo), Int64Ref_DeleteRecodeNo)
            End If
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DELETE_DATA_FILE01)
        End Try
        Return BlnRtn
    End Function

    Public Function Delete_DataFile(ByVal IntVal_FileNo As NSD_FILE_NO, ByRef Int64Ref_DeleteRecodeNo As Int64) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim IntFileNo As NSD_FILE_NO = IntVal_FileNo
            If IntFileNo <> NSD_FILE_NO.File_UnKnown Then
                BlnRtn = Delete_OneDataFile(ClsPrv_FileInfo(IntFileNo), Int64Ref_DeleteRecodeNo)
            End If
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DELETE_DATA_FILE02)
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' Has no Try and does not reset the error number itself; the callee does both.
    ''' </summary>
    Public Function Delete_DataFile(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal Int64Val_DeleteRecodeNo As Int64) As Boolean
        Return Delete_OneDataFile(ClsVal_FileInfo, Int64Val_DeleteRecodeNo)
    End Function

    ''' <summary>
    ''' Deletes every header record, then every Meisai record in Int64_MeisaiRecodeNo from the first
    ''' Meisai file, in that order. It stops at the first failure, and records deleted before it
    ''' stay deleted. Int64_MeisaiRecodeNo must not be Nothing (Read_DenpyouFile sets it when it
    ''' reads Meisai data). Otherwise its Length throws after the headers are gone and the call
    ''' returns False.
    ''' </summary>
    Public Function Delete_Denpyou(ByRef ClsRef_DenpyouDataInfo As NSD_DENPYOU_DATA_STYLE_INFO, ByVal IntVal_DataTypeNo As Integer) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            With ClsRef_DenpyouDataInfo
                For IntLp As Integer = 0 To .Int_HeaderFileNo.Length - 1
                    If Delete_OneDataFile(ClsPrv_FileInfo(.Int_HeaderFileNo(IntLp)), .Int64_HeaderRecodeNo(IntLp)) = False Then
                        Exit Try
                    End If
                Next IntLp
                For IntLp As Integer = 0 To .Int64_MeisaiRecodeNo.Length - 1
                    If Delete_OneDataFile(ClsPrv_FileInfo(.Int_MeisaiFileNo(0)), .Int64_MeisaiRecodeNo(IntLp)) = False Then
                        Exit Try
                    End If
                Next IntLp
            End With
            BlnRtn = True
        Catch ex As Exception
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' Removes one record fully: its blocks, its share of the management counters, and its key in
    ''' every search index.
    ''' </summary>
    Private Function Delete_OneDataFile(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal Int64Val_DeleteRecodeNo As Int64) As Boolean
        Dim BlnRtn As Boolean = False
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim ClsManagementInfo As New NSD_DATA_ManagementInfo
            Dim ClsSubManagementInfo As New NSD_DATA_ManagementInfo
            ' The cast converts by numeric value, so file numbers must line up with the management
            ' record values.
            ReadWrite_Management(NSD_FILE_READ_WRITE.FILE_READ, CType(ClsVal_FileInfo.FileNo, NSD_FILE_MANAGEMENT_RECODE_INFO), NSD_FILE_STATE.STATE_SERVER, ClsManagementInfo, ClsSubManagementInfo)
            Dim Int64_RecodeList() As Int64 = Nothing
            ' The chain and the data-use value are both read before any block is deleted, while
            ' the record can still be loaded.
            GetOneDataRecodeList(ClsVal_FileInfo, Int64Val_DeleteRecodeNo, Int64_RecodeList)
            Dim IntDataUseKind As NSD_DATA_USE_KIND = NSD_DATA_USE_KIND.USE_UNKNOWN
            If Not String.IsNullOrEmpty(ClsVal_FileInfo.DataUseFieldName) Then
                Dim ObjData As Object = Nothing
                Dim IntChangeCount As Integer = 0
                Dim ObjDataUse As Object
                Read_DataFile(ObjData, IntChangeCount, ClsVal_FileInfo.FileNo, Int64Val_DeleteRecodeNo)
                ObjDataUse = GetFieldObjectValue(ObjData, ClsVal_FileInfo.DataUseFieldName)
                ' A missing or non-numeric value stays USE_UNKNOWN, and then no use counter is
                ' changed.
                If ObjDataUse IsNot Nothing AndAlso IsNumeric(ObjDataUse) Then
                    IntDataUseKind = CType(CInt(ObjDataUse), NSD_DATA_USE_KIND)
                End If
            End If
            If Int64_RecodeList IsNot Nothing AndAlso Int64_RecodeList.Length > 0 Then
                Dim IntLp As Integer
                For IntLp = 0 To Int64_RecodeList.Length - 1
                    ' A failed block delete leaves before the counters are written back, so they
                    ' are not saved for that call.
                    If Delete_OneDataBlock(ClsVal_FileInfo, Int64_RecodeList(IntLp)) = False Then
                        Exit Try
                    End If
                    ClsManagementInfo.Int64_DeActiveNativeDataCount += 1
                Next IntLp
            End If
            ' A record counts as one active entry however many blocks it had. With 3 blocks and
            ' USE_STOP, Int64_DeActiveNativeDataCount rises by 3 while Int64_ActiveDataCount and
            ' Int64_DataStopCount each fall by 1.
            ClsManagementInfo.Int64_ActiveDataCount -= 1
            Select Case IntDataUseKind
                Case NSD_DATA_USE_KIND.USE_OK
                    ClsManagementInfo.Int64_DataUseCount -= 1
                Case NSD_DATA_USE_KIND.USE_STOP
                    ClsManagementInfo.Int64_DataStopCount -= 1
                Case NSD_DATA_USE_KIND.USE_DELETE
                    ClsManagementInfo.Int64_DataDeleteCount -= 1
            End Select
            ' Counters are written back only after every block is deleted, and before the
            ' search keys go. If a key delete then fails, the call returns False with the counters
            ' already saved.
            ReadWrite_Management(NSD_FILE_READ_WRITE.FILE_WRITE, CType(ClsVal_FileInfo.FileNo, NSD_FILE_MANAGEMENT_RECODE_INFO), NSD_FILE_STATE.STATE_SERVER, ClsManagementInfo, ClsSubManagementInfo)
            ' Every search index drops the key for the chain's first record number, one index at a
            ' time; the first failure stops the rest.
            If ClsVal_FileInfo.SearchInfo IsNot Nothing AndAlso ClsVal_FileInfo.SearchInfo.Length <> 0 Then
                Dim IntSearchLp As Integer = 0
                For IntSearchLp = 0 To ClsVal_FileInfo.SearchInfo.Length - 1
                    If Delete_OneSearchKey(ClsVal_FileInfo, IntSearchLp, Int64Val_DeleteRecodeNo) = False Then
                        Exit Try
                    End If
                Next IntSearchLp
            End If
            BlnRtn = True
        Catch ex As Exception
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DELETE_ONE_DATA_FILE)
        End Try
        Return BlnRtn
    End Function
End Class
