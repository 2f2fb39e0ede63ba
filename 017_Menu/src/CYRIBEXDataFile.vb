' Holds the shared state for a set of record files and looks them up. The constructor measures
' record block sizes by reflection and allocates fixed tables of 2049 slots. SetDataFolder must
' run before any lookup. It creates the server and client folders, fills descriptor slots 0 and 1
' with the two management files, and adds their name entries to ClsPrv_FileInfoList. The lookup
' functions translate between table numbers, file numbers, names and descriptors through that
' list, or through ClsPrv_DataFileInfoSearch for lookups by name. Dispose closes every stream and
' releases every table.
Imports System.Collections
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Partial Public Class NSDDataFile
    Implements IDisposable

    Public Event Event_SearchGetOneData As SearchGetOneDataEventHandler

    Public Event Event_SearchKeyRefreshOneData As SearchKeyRefreshOneDataEventHandler

    Public Event Event_SearchOneDataCheck As SearchOneDataCheckEventHandler


    ''' <summary>
    ''' Overall management file name. SetDataFolder places it in the server folder as descriptor
    ''' slot 0 and joins the folder and name with the directory separator.
    ''' </summary>
    Private Const CstStrPrv_Management_File As String = "KANRI.CYRIBEX"

    ''' <summary>
    ''' Per-client management file name. SetDataFolder places it in the client folder as descriptor
    ''' slot 1.
    ''' </summary>
    Private Const CstStrPrv_ClientManagement_File As String = "KANRI2.CYRIBEX"


    ''' <summary>
    ''' Each public method here except Dispose starts by passing ERR_SUCCESS to SetErrorNo. A caller
    ''' must therefore read ErrNo right after the call whose outcome it needs, because the next call
    ''' resets it.
    ''' </summary>
    Private IntPrv_ErrNo As CYRIBEX_DATAFILE_ERROR_NO = CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS
    Private BlnPrv_NOTSET_ERR_SUCCESS As Boolean = False
    Private StrPrv_ERR_ITEM As String = Nothing

    ''' <summary>
    ''' Both data versions start at 1. They are exposed only through read-only properties, and
    ''' nothing here changes them.
    ''' </summary>
    Private IntPrv_ServerDataVersion As Integer = 1
    Private IntPrv_ClientDataVersion As Integer = 1
    ''' <summary>
    ''' Set by SetDataFolder. Both folders are put back to Nothing if SetDataFolder hits an
    ''' exception.
    ''' </summary>
    Private ClsPrv_ServerFolder As DirectoryInfo = Nothing
    Private ClsPrv_ClientFolder As DirectoryInfo = Nothing

    ''' <summary>
    ''' The stream array, the name array and the counter array are all resized to 2049 entries in
    ''' the constructor, so one index refers to the same stream slot in each of them.
    ''' </summary>
    Private ClsPrv_FileStream() As FileStream
    Private ClsPrv_FileStreamName() As String
    Private ClsPrv_FileStreamList As ArrayList = Nothing
    Private IntPrv_OpenStyle As CYRIBEX_DATA_OPEN_STYLE = CYRIBEX_DATA_OPEN_STYLE.EachTime_OpenClose
    Private IntPrv_OpenFileStreamClassCounter() As Integer

    ''' <summary>
    ''' Indexed by a CYRIBEX_FILE_NO value cast to Integer, both through the default FileInfo
    ''' property and in GetFileInfo by table number.
    ''' </summary>
    Private ClsPrv_FileInfo As CYRIBEX_DataFileInfo() = Nothing
    ''' <summary>
    ''' Holds CYRIBEX_DataFileInfoName entries. Each entry's TableNo is the list count at the moment
    ''' it was added, so after the first SetDataFolder the entries carry TableNo 0 and 1.
    ''' </summary>
    Private ClsPrv_FileInfoList As New ArrayList
    ''' <summary>
    ''' Summed byte sizes of one data record block and one search record block, filled by the
    ''' constructor.
    ''' </summary>
    Private IntPrv_DataBlockInfo_Size As Integer = 0
    Private IntPrv_SearchDataBlockInfo_Size As Integer = 0

    Private IntPrv_LockRetryCount As Integer = 10
    Private IntPrv_LockRetryTime As Integer = 10

    Private IntPrv_StructureToPtrRetryCount As Integer = 5


    Private IntPrv_EachTimeFileOpenClose As CYRIBEX_EACH_TIME_FILE_OPEN_CLOSE = CYRIBEX_EACH_TIME_FILE_OPEN_CLOSE.NOT_OPEN_CLOSE
    Private ClsPrv_TextEncode As Encoding = Encoding.GetEncoding("UTF-8")
    Private StrPrv_DataFileEncodingStyle As String = Nothing

    Private IntPrv_ReadWriteDataFileNo As CYRIBEX_FILE_NO = CYRIBEX_FILE_NO.File_UnKnown
    ''' <summary>
    ''' Shared, so this one flag is common to every NSDDataFile instance in the process.
    ''' </summary>
    Private Shared BlnPrv_WriteFileOk As Boolean = False

    Private IntPrv_ManagementInfo_RecodeSize As Integer = 256
    Private IntPrv_ManagementInfo_FieldCount As Integer = 0
    Private IntPrv_ManagementRecodeInfo_FieldCount As Integer = 0

    Private IntPrv_SearchManagementInfo_RecodeSize As Integer = 256
    Private IntPrv_SearchManagementInfo_FieldCount As Integer = 0

    Private IntPrv_SearchRecodeInfo_RecodeSize As Integer = 64

    ''' <summary>
    ''' Filled with Marshal.SizeOf of an Int64 and an Int32, which are 8 and 4.
    ''' </summary>
    Private IntPrv_Int64Size As Integer = 0
    Private IntPrv_Int32Size As Integer = 0
    Private Int64Prv_DeleteRecodeNo As Long = 0

    ''' <summary>
    ''' SortedList whose keys are CYRIBEX_SEARCH_DATA_INFO objects and whose values are descriptor
    ''' slot numbers. While it is Nothing, GetFileInfo by name returns Nothing and leaves ErrNo at
    ''' success.
    ''' </summary>
    Private ClsPrv_DataFileInfoSearch As SortedList = Nothing
    Private Const IntPrvCst_SearchOneBlockSize As Integer = 100
    Private ClsPrv_Management_SearchFile As CYRIBEX_DATA_SearchManagementInfo = New CYRIBEX_DATA_SearchManagementInfo
    Private ClsPrv_ClientManagement_SearchFile As CYRIBEX_DATA_SearchManagementInfo = New CYRIBEX_DATA_SearchManagementInfo
    Private ClsPrv_XmlSerializerNamespaces As System.Xml.Serialization.XmlSerializerNamespaces = Nothing

    ''' <summary>
    ''' Path.DirectorySeparatorChar is a Char, converted to a one-character String here. It is used
    ''' to join folder paths with file names.
    ''' </summary>
    Private StrPrv_DirectorySeparatorChar As String = Path.DirectorySeparatorChar
    Private BlnPrv_SearchStop As Boolean = False

    ''' <summary>
    ''' Exceptions inside the constructor are caught and reported through SetErrorNo(ERR_NEW) rather
    ''' than thrown, so a caller should check ErrNo after creating the object.
    ''' </summary>
    Public Sub New()
        Dim ClsLoc_OneDataFieldInfo As System.Reflection.FieldInfo = Nothing
        Dim ClsLoc_EnumDataType As CYRIBEXData.NSD_DATA_STYLE = Nothing
        Dim ClsLoc_StrcInfo As CYRIBEXStrcInfo

        Try
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

            ' GetFields with no arguments returns only public fields, so these counts cover public
            ' fields only.
            IntPrv_ManagementInfo_FieldCount = GetType(CYRIBEX_DATA_ManagementInfo).GetFields().Length

            IntPrv_ManagementRecodeInfo_FieldCount = GetType(CYRIBEX_DATA_DataRecodeInfo).GetFields().Length

            IntPrv_SearchManagementInfo_FieldCount = GetType(CYRIBEX_DATA_SearchManagementInfo).GetFields().Length

            'ByteCount取得用(32bit->4byte 64bit->8byte)
            Dim ClsLoc_Int64Temp As Int64 = 0
            Dim ClsLoc_Int32Temp As Integer = 0
            IntPrv_Int64Size = Marshal.SizeOf(ClsLoc_Int64Temp)
            IntPrv_Int32Size = Marshal.SizeOf(ClsLoc_Int32Temp)

            ' ReDim x(2048) gives indexes 0 to 2048, which is 2049 elements in each array.
            ReDim IntPrv_OpenFileStreamClassCounter(2048)
            ReDim ClsPrv_FileStream(2048)
            ReDim ClsPrv_FileStreamName(2048)

            'Stream保持クラス作成
            If ClsPrv_FileStreamList Is Nothing Then
                ClsPrv_FileStreamList = New ArrayList
            End If
            ' Adds one stream info object per stream slot, so the list count matches the array
            ' length of 2049.
            For IntLoc_Loop As Integer = 0 To ClsPrv_FileStream.Length - 1
                ClsPrv_FileStreamList.Add(New CYRIBEX_DataFile_FileStreamInfo)
            Next IntLoc_Loop

            ' Descriptor table of 2049 slots. Any file number above 2048 used as an index throws
            ' IndexOutOfRangeException.
            ReDim ClsPrv_FileInfo(2048)
            IntPrv_DataBlockInfo_Size = 0
            IntPrv_SearchDataBlockInfo_Size = 0
            ' Sums, over every public field of the record type, the size that GetOneFieldSize
            ' reports in FieldSize style. The total is the byte length of one data record block.
            With New CYRIBEX_DATA_DataRecodeInfo
                ClsLoc_StrcInfo = New CYRIBEXStrcInfo


                For Each ClsLoc_OneDataFieldInfo In .GetType.GetFields
                    IntPrv_DataBlockInfo_Size +=
                        ClsLoc_StrcInfo.GetOneFieldSize(ClsLoc_OneDataFieldInfo,
                                                        CYRIBEXStrcInfo.NSD_Field_Size_Style.FieldSize,
                                                        ClsLoc_EnumDataType,
                                                        Nothing)
                Next
            End With
            ' Reuses the ClsLoc_StrcInfo created in the previous block, so the two blocks must
            ' stay in this order. The search block size is summed the same way as the data block
            ' size.
            With New CYRIBEX_DATA_SearchDataRecodeInfo
                For Each ClsLoc_OneDataFieldInfo In .GetType.GetFields
                    IntPrv_SearchDataBlockInfo_Size +=
                        ClsLoc_StrcInfo.GetOneFieldSize(ClsLoc_OneDataFieldInfo,
                                                        CYRIBEXStrcInfo.NSD_Field_Size_Style.FieldSize,
                                                        ClsLoc_EnumDataType,
                                                        Nothing)
                Next
            End With
            ClsLoc_OneDataFieldInfo = Nothing

            ' Registering an empty prefix with an empty namespace lets XmlSerializer write output
            ' without the default xsi and xsd namespace declarations.
            If ClsPrv_XmlSerializerNamespaces Is Nothing Then
                ClsPrv_XmlSerializerNamespaces = New System.Xml.Serialization.XmlSerializerNamespaces
                ClsPrv_XmlSerializerNamespaces.Add("", "")
            End If

        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_NEW)

        End Try
    End Sub

    ''' <summary>
    ''' Releases resources in order: streams, stream info objects, name entries, search list, and
    ''' then each descriptor with its DataObject. The whole body sits in one Try that swallows
    ''' errors, so an exception in one step silently skips every later step. A second call finds the
    ''' tables already set to Nothing and skips them.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Try
            Dim i As Integer = 0
            If ClsPrv_FileStream IsNot Nothing Then
                For i = 0 To ClsPrv_FileStream.Length - 1
                    If ClsPrv_FileStream(i) IsNot Nothing Then
                        ' Close and Dispose are both called on the stream before its slot is
                        ' cleared, so this index is never closed twice later.
                        ClsPrv_FileStream(i).Close()
                        ClsPrv_FileStream(i).Dispose()
                        ClsPrv_FileStream(i) = Nothing
                    End If
                Next i
                ClsPrv_FileStream = Nothing
            End If

            If ClsPrv_FileStreamName IsNot Nothing Then
                ClsPrv_FileStreamName = Nothing
            End If

            If ClsPrv_FileStreamList IsNot Nothing Then
                Dim ClsLoc_Stream As CYRIBEX_DataFile_FileStreamInfo = Nothing

                For i = 0 To ClsPrv_FileStreamList.Count - 1
                    If ClsPrv_FileStreamList(i) IsNot Nothing Then
                        ClsLoc_Stream = CType(ClsPrv_FileStreamList(i), CYRIBEX_DataFile_FileStreamInfo)
                        If ClsLoc_Stream IsNot Nothing Then
                            ClsLoc_Stream.Dispose()
                            ClsLoc_Stream = Nothing
                        End If
                    End If
                Next i

                ClsPrv_FileStreamList.Clear()
                ClsPrv_FileStreamList = Nothing
            End If

            If ClsPrv_FileInfoList IsNot Nothing Then
                For i = 0 To ClsPrv_FileInfoList.Count - 1
                    If ClsPrv_FileInfoList(i) IsNot Nothing Then
                        ' Every entry in this list is cast to CYRIBEX_DataFileInfoName. An entry
                        ' of any other type throws into the outer catch and ends the cleanup
                        ' early.
                        CType(ClsPrv_FileInfoList(i), CYRIBEX_DataFileInfoName).Dispose()
                    End If
                Next
                ClsPrv_FileInfoList.Clear()
                ClsPrv_FileInfoList = Nothing
            End If
            ' With the list set to Nothing, UseTableName returns Nothing afterwards, and the table
            ' lookups fall through to their not-found results.
            IntPrv_OpenFileStreamClassCounter = Nothing

            ClsPrv_TextEncode = Nothing
            StrPrv_DataFileEncodingStyle = Nothing

            If ClsPrv_DataFileInfoSearch IsNot Nothing Then
                ClsPrv_DataFileInfoSearch.Clear()
                ClsPrv_DataFileInfoSearch = Nothing
            End If
            ClsPrv_Management_SearchFile = Nothing
            ClsPrv_ClientManagement_SearchFile = Nothing

            StrPrv_DirectorySeparatorChar = Nothing

            If ClsPrv_FileInfo IsNot Nothing Then
                For i = 0 To ClsPrv_FileInfo.Length - 1
                    If ClsPrv_FileInfo(i) IsNot Nothing Then
                        If ClsPrv_FileInfo(i).DataObject IsNot Nothing Then
                            ' This inner Try lets a failing DataObject.Dispose still be followed
                            ' by disposing and clearing the descriptor itself.
                            Try
                                ClsPrv_FileInfo(i).DataObject.Dispose()
                            Catch ex As Exception

                            End Try
                        End If
                        ClsPrv_FileInfo(i).Dispose()
                        ClsPrv_FileInfo(i) = Nothing
                    End If
                Next
                ' With the descriptor table set to Nothing, a later SetDataFolder fails when it
                ' stores slot 0, and it reports ERR_NOT_SERVER_FOLDER1.
                ClsPrv_FileInfo = Nothing
            End If

            ClsPrv_XmlSerializerNamespaces = Nothing

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' The setter writes the field directly and does not go through SetErrorNo.
    ''' </summary>
    Public Property ErrNo() As CYRIBEX_DATAFILE_ERROR_NO
        Get
            Return IntPrv_ErrNo
        End Get
        Set(value As CYRIBEX_DATAFILE_ERROR_NO)
            IntPrv_ErrNo = value
        End Set
    End Property

    Public Property NOTSET_ERR_SUCCESS() As Boolean
        Get
            Return BlnPrv_NOTSET_ERR_SUCCESS
        End Get
        Set(value As Boolean)
            BlnPrv_NOTSET_ERR_SUCCESS = value
        End Set
    End Property

    Public ReadOnly Property ErrItemInfo() As String
        Get
            Return StrPrv_ERR_ITEM
        End Get
    End Property

    Friend ReadOnly Property ServerDataVersion() As Integer
        Get
            Return IntPrv_ServerDataVersion
        End Get
    End Property

    Friend ReadOnly Property ClientDataVersion() As Integer
        Get
            Return IntPrv_ClientDataVersion
        End Get
    End Property

    Friend ReadOnly Property ServerFolder() As DirectoryInfo
        Get
            Return ClsPrv_ServerFolder
        End Get
    End Property

    Friend ReadOnly Property ClientFolder() As DirectoryInfo
        Get
            Return ClsPrv_ClientFolder
        End Get
    End Property

    Friend Property ReadWriteDataFileNo() As CYRIBEX_FILE_NO
        Get
            Return IntPrv_ReadWriteDataFileNo
        End Get
        Set(ByVal value As CYRIBEX_FILE_NO)
            IntPrv_ReadWriteDataFileNo = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list rather than a copy. Entries a caller adds or removes change what every
    ''' lookup here finds.
    ''' </summary>
    Friend ReadOnly Property UseTableName() As ArrayList
        Get
            Return ClsPrv_FileInfoList
        End Get
    End Property


    ''' <summary>
    ''' Indexes the descriptor table directly by the enum value, with no range check. SetDataFolder
    ''' writes slots 0 and 1 literally while registering File_Management and File_ClientManagement.
    ''' Lookups by file number reach those descriptors only if those two enum values are 0 and 1.
    ''' </summary>
    Default Friend Property FileInfo(ByVal IntVal_FileNo As CYRIBEX_FILE_NO) As CYRIBEX_DataFileInfo
        Get
            Return ClsPrv_FileInfo(CInt(IntVal_FileNo))
        End Get
        Set(ByVal Value As CYRIBEX_DataFileInfo)
            ClsPrv_FileInfo(CInt(IntVal_FileNo)) = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain flag with no logic attached in this class.
    ''' </summary>
    Friend Property SearchStop() As Boolean
        Get
            Return BlnPrv_SearchStop
        End Get
        Set(ByVal value As Boolean)
            BlnPrv_SearchStop = value
        End Set
    End Property

    Friend Property OpenStyle() As CYRIBEX_DATA_OPEN_STYLE
        Get
            Return IntPrv_OpenStyle
        End Get
        Set(value As CYRIBEX_DATA_OPEN_STYLE)
            IntPrv_OpenStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Returns only the bare file name. The full path is built in SetDataFolder.
    ''' </summary>
    Friend ReadOnly Property GetManagementFileName() As String
        Get
            Return CstStrPrv_Management_File
        End Get
    End Property


    ''' <summary>
    ''' データファイルのあるフォルダー名をセットする
    ''' </summary>
    Public Function SetDataFolder(ByVal StrVal_ServerFolderName As String, Optional ByVal StrVal_ClientFolderName As String = Nothing) As Boolean
        ' Becomes True only after both folders exist and both management descriptors and name
        ' entries are stored.
        Dim BlnLoc_Status As Boolean = False

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            ' A null or empty server folder returns False with ERR_NOT_SERVER_FOLDER and leaves
            ' the current folders and tables unchanged.
            If String.IsNullOrEmpty(StrVal_ServerFolderName) Then
                SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_NOT_SERVER_FOLDER)

            Else
                ' Missing folders are created. An invalid path or a denied access throws into the
                ' catch below.
                ClsPrv_ServerFolder = New DirectoryInfo(StrVal_ServerFolderName)
                If ClsPrv_ServerFolder.Exists = False Then
                    ClsPrv_ServerFolder.Create()
                End If

                Dim StrLoc_ClientFolderName As String = StrVal_ClientFolderName
                If String.IsNullOrEmpty(StrLoc_ClientFolderName) Then
                    StrLoc_ClientFolderName = Application.UserAppDataPath
                    StrLoc_ClientFolderName = StrLoc_ClientFolderName.Substring(0, StrLoc_ClientFolderName.Length - Application.ProductVersion.Length)

                    Dim StrLoc_OneVersion As String = Application.ProductVersion
                    Dim intLoc_Index As Integer = StrLoc_OneVersion.IndexOf(".")
                    ' A version with no dot is appended whole.
                    If Not (intLoc_Index = -1) Then
                        StrLoc_OneVersion = StrLoc_OneVersion.Substring(0, intLoc_Index)
                    End If

                    StrLoc_ClientFolderName &= StrPrv_DirectorySeparatorChar & StrLoc_OneVersion
                End If

                'クライアント毎の個別データファイルの保存場所の設定とフォルダー作成
                ClsPrv_ClientFolder = New DirectoryInfo(StrLoc_ClientFolderName)
                If ClsPrv_ClientFolder.Exists = False Then
                    ClsPrv_ClientFolder.Create()
                End If

                '管理台帳ファイル情報のセット
                ClsPrv_FileInfo(0) = New CYRIBEX_DataFileInfo
                With ClsPrv_FileInfo(0)
                    .FileName = CstStrPrv_Management_File

                    .Folder = ServerFolder.FullName

                    .FullPath = .Folder & StrPrv_DirectorySeparatorChar & .FileName

                    Dim ClsLoc_TypeArr(0) As Type

                    ClsLoc_TypeArr(0) = GetType(CYRIBEX_DATA_ManagementInfo)

                    ' The clone gives the descriptor an array of its own, separate from this local
                    ' one.
                    .FileType = CType(ClsLoc_TypeArr.Clone, Type())
                End With

                Dim ClsLoc_OneDataFileInfoName As New CYRIBEX_DataFileInfoName
                ' The count is read before Add, so this becomes the entry's position in the list.
                ClsLoc_OneDataFileInfoName.TableNo = ClsPrv_FileInfoList.Count
                ClsLoc_OneDataFileInfoName.FileNo = CYRIBEX_FILE_NO.File_Management
                ' This name is the key that GetTableNo(String) matches and GetTableName returns.
                ClsLoc_OneDataFileInfoName.Name = "全体管理台帳"
                ClsPrv_FileInfoList.Add(ClsLoc_OneDataFileInfoName)

                'クライアント毎の管理台帳ファイル情報のセット
                ClsPrv_FileInfo(1) = New CYRIBEX_DataFileInfo
                With ClsPrv_FileInfo(1)
                    .FileName = CstStrPrv_ClientManagement_File

                    .Folder = ClientFolder.FullName

                    .FullPath = .Folder & StrPrv_DirectorySeparatorChar & .FileName

                    Dim ClsLoc_TypeArr(0) As Type

                    ClsLoc_TypeArr(0) = GetType(CYRIBEX_DATA_ManagementInfo)

                    .FileType = CType(ClsLoc_TypeArr.Clone, Type())
                End With

                'クライアント毎の管理台帳名称情報のセット
                ClsLoc_OneDataFileInfoName = Nothing
                ClsLoc_OneDataFileInfoName = New CYRIBEX_DataFileInfoName
                ClsLoc_OneDataFileInfoName.TableNo = ClsPrv_FileInfoList.Count
                ClsLoc_OneDataFileInfoName.FileNo = CYRIBEX_FILE_NO.File_ClientManagement
                ClsLoc_OneDataFileInfoName.Name = "クライアント管理台帳"
                ClsPrv_FileInfoList.Add(ClsLoc_OneDataFileInfoName)

                BlnLoc_Status = True

            End If

        Catch ex As Exception
            ' Only the folders are reset here. Descriptors and name entries already stored before
            ' the exception are not removed.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_NOT_SERVER_FOLDER1)
            ClsPrv_ServerFolder = Nothing
            ClsPrv_ClientFolder = Nothing
        End Try

        Return BlnLoc_Status
    End Function


    ''' <summary>
    ''' 台帳名称から台帳番号を取得する
    ''' </summary>
    Public Function GetTableNo(ByVal StrVal_TableName As String) As Integer
        ' -1 means no entry has this name or the list is Nothing. The scan is linear and the first
        ' match wins. Any exception is swallowed and also yields -1 with no error code set.
        Dim IntLoc_TableNo As Integer = -1

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            If UseTableName IsNot Nothing Then
                For i As Integer = 0 To UseTableName.Count - 1
                    Dim Info As CYRIBEX_DataFileInfoName = CType(UseTableName(i), CYRIBEX_DataFileInfoName)

                    If Info.Name = StrVal_TableName Then
                        IntLoc_TableNo = Info.TableNo
                        Exit For
                    End If
                Next i
            End If

        Catch ex As Exception

        End Try

        Return IntLoc_TableNo
    End Function


    ''' <summary>
    ''' ファイル番号から台帳番号を取得する
    ''' </summary>
    Public Function GetTableNo(ByVal IntVal_FileNo As CYRIBEX_FILE_NO) As Integer
        ' Returns the TableNo of the first entry whose FileNo matches, or -1 when there is none or
        ' an exception occurs.
        Dim IntLoc_TableNo As Integer = -1

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            If UseTableName IsNot Nothing Then
                For i As Integer = 0 To UseTableName.Count - 1
                    Dim Info As CYRIBEX_DataFileInfoName = CType(UseTableName(i), CYRIBEX_DataFileInfoName)

                    If Info.FileNo = IntVal_FileNo Then
                        IntLoc_TableNo = Info.TableNo
                        Exit For
                    End If
                Next i
            End If

        Catch ex As Exception

        End Try

        Return IntLoc_TableNo
    End Function

    ''' <summary>
    ''' 台帳番号から台帳名称を取得する
    ''' </summary>
    Public Function GetTableName(ByVal IntVal_TableNo As Integer) As String
        ' Returns Nothing when no entry has this table number, when the list is Nothing, or when
        ' an exception is swallowed.
        Dim StrLoc_TableName As String = Nothing

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            If UseTableName IsNot Nothing Then
                For i As Integer = 0 To UseTableName.Count - 1
                    Dim Info As CYRIBEX_DataFileInfoName = CType(UseTableName(i), CYRIBEX_DataFileInfoName)

                    If Info.TableNo = IntVal_TableNo Then
                        StrLoc_TableName = Info.Name
                        Exit For
                    End If
                Next i
            End If

        Catch ex As Exception

        End Try

        Return StrLoc_TableName
    End Function


    ''' <summary>
    ''' 台帳名称を指定すし台帳ファイル情報を取得する
    ''' </summary>
    Public Function GetFileInfo(ByVal StrVal_Name As String) As CYRIBEX_DataFileInfo
        ' Scans the sorted keys in order and compares the first item of each key with the name.
        ' The value at the same position in GetValueList is the descriptor slot, because a
        ' SortedList keeps its key and value lists aligned by index.
        Dim ClsLoc_DataFileInfo As CYRIBEX_DataFileInfo = Nothing

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            If ClsPrv_DataFileInfoSearch IsNot Nothing Then
                Dim IntLoc_Index As Integer = -1
                For i As Integer = 0 To ClsPrv_DataFileInfoSearch.Count - 1
                    If CType(ClsPrv_DataFileInfoSearch.GetKey(i), CYRIBEX_SEARCH_DATA_INFO).Item(0) = StrVal_Name Then
                        IntLoc_Index = i
                        Exit For
                    End If
                Next i

                If Not (IntLoc_Index = -1) Then
                    ' The stored value is converted with CInt. A value that is not numeric, or a
                    ' slot above 2048, throws and reports ERR_GET_FILE_INFO.
                    IntLoc_Index = CInt(ClsPrv_DataFileInfoSearch.GetValueList()(IntLoc_Index))
                    ClsLoc_DataFileInfo = ClsPrv_FileInfo(IntLoc_Index)
                End If
            End If

        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_FILE_INFO)

        End Try

        Return ClsLoc_DataFileInfo
    End Function


    ''' <summary>
    ''' 台帳番号からデータファイル情報を取得する
    ''' </summary>
    Public Function GetFileInfo(ByVal IntVal_TableNo As Integer) As CYRIBEX_DataFileInfo
        ' Goes from table number to file number through the name list, then from file number to
        ' the descriptor slot. It returns Nothing when there is no match or the slot is empty.
        Dim ClsLoc_DataFileInfo As CYRIBEX_DataFileInfo = Nothing

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            If UseTableName IsNot Nothing Then
                For i As Integer = 0 To UseTableName.Count - 1
                    Dim Info As CYRIBEX_DataFileInfoName = CType(UseTableName(i), CYRIBEX_DataFileInfoName)

                    If Info.TableNo = IntVal_TableNo Then
                        ' A FileNo that does not fit the 2049-slot table throws here and reports
                        ' ERR_GET_FILE_INFO.
                        ClsLoc_DataFileInfo = ClsPrv_FileInfo(CInt(Info.FileNo))
                        Exit For
                    End If
                Next i
            End If

        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_FILE_INFO)

        End Try

        Return ClsLoc_DataFileInfo
    End Function

End Class
