' Declares nested types of NSDDataFile that describe one data file and its search files.
' NSD_DataFileInfo holds the file's names, paths, encoding, file numbers and search-key
' configuration. Its file number, once set, lets SetMasterDefaltFileNo fill in the numbers of the
' companion search and delete-management files, and its Folder, paths and SearchInfo let
' GetUsedFileName list every file name it touches. NSD_DataFile_FileStreamInfo owns an array of
' open streams and closes them on Dispose, and the remaining classes carry search-key settings and
' search arguments. The three functions catch and discard every exception and report failure only
' through their return value.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class NSDDataFile
    Implements IDisposable

    Partial Public Class NSD_DataFileInfo
        Implements IDisposable

#Region " 領域確保 "

        ''' <summary>
        ''' Identifies which file a NSD_DataFileInfo_NameInfo entry stands for. After FILE_SOURCE =
        ''' 0 the members take 1 through 8 in order. GetUsedFileName emits entries in this same
        ''' order: source, delete management, then for each search key the management, search, link,
        ''' sub, sub-delete, M and S files.
        ''' </summary>
        Public Enum NSD_DATAFILE_FILE_NAME_FILE_STYLE
            FILE_SOURCE = 0
            FILE_DeleteManagement
            FILE_SearchManagementFile
            FILE_SearchFile
            FILE_SearchLinkFile
            FILE_SearchSubFile
            FILE_SearchSubDeleteFile
            FILE_SearchFileM
            FILE_SearchFileS
        End Enum
        ''' <summary>
        ''' One row of the list built by GetUsedFileName. IntCls_SearchNo keeps its default of -1
        ''' for the source and delete-management rows and holds the SearchInfo index for every
        ''' search-file row, so callers can tell the two groups apart.
        ''' </summary>
        Public Class NSD_DataFileInfo_NameInfo
            ''' <summary>
            ''' The initializer is FILE_SOURCE, so a row whose style is never assigned reads as the
            ''' source file.
            ''' </summary>
            Public IntCls_FileStyle As NSD_DATAFILE_FILE_NAME_FILE_STYLE = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SOURCE
            Public StrCls_FileName As String = Nothing
            Public StrCls_FullPathName As String = Nothing
            Public IntCls_SearchNo As Integer = -1
        End Class
        ''' <summary>
        ''' FILE_KIND values are fixed explicitly at 0 to 3, so their numbers stay the same if
        ''' members are reordered or added.
        ''' </summary>
        Public Enum NSD_DATAFILE_FILE_KIND
            FILE_MASTER = 0
            FILE_DENPYOU_HEAD = 1
            FILE_DENPYOU_MEISAI = 2
            FILE_LINK = 3
        End Enum
        ''' <summary>
        ''' Read and written through InitFolderStyle; nothing in this class branches on it.
        ''' </summary>
        Public Enum NSD_DATAFILE_INIT_FOLDER_STYLE
            STYLE_Direct = 0
            STYLE_Index = 1
        End Enum

#End Region

#Region " IDisposable は、2008/04/23 以降外注で作成していただいたコードを利用しています。 "

        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                ' Only reference-typed fields are set to Nothing here. The file number, kind,
                ' state, block size and memory-search flag are not in this list, so they keep
                ' their values, and the instance stays usable with its string and array properties
                ' returning Nothing.
                Str_Name = Nothing
                Str_DataUseFieldName = Nothing
                Str_DenpyouKindFieldName = Nothing
                Str_LastWriteDayFieldName = Nothing
                Str_LinkDataIDFieldName = Nothing
                Str_LinkDataParentID = Nothing
                Str_CountSpecifyFieldName = Nothing
                Str_CountSpecifyFieldDispName = Nothing
                StrPrv_Folder = Nothing
                StrPrv_FileName = Nothing
                StrPrv_FileFullPath = Nothing
                StrPrv_DeleteFileFullPath = Nothing
                ' Dropping the references does not dispose the objects held in FileType, FileClass
                ' or DataObject. Whatever else references them keeps them alive.
                ClsPrv_FileType = Nothing
                ClsPrv_FileClass = Nothing
                ClsPrv_FileClassSubName = Nothing
                StrPrv_EncodingStyle = Nothing
                StrPrv_CrLf_FieldNames = Nothing
                ClsPrv_SearchInfo = Nothing
                ClsPrv_SearchHelpDispInfo = Nothing
                ClsPrv_UniqueDataFieldInfo = Nothing
                ClsPrv_ReadDataItemInfo = Nothing
                StrClsPrv_SearchName = Nothing
                ClsPrv_SearchDataList = Nothing
                ClsPrv_SearchDataInfo = Nothing
                StrPrv_SearchManagementFileName = Nothing
                StrPrv_Folder_SearchFile = Nothing
                StrPrv_FileName_SearchFile = Nothing
                StrPrv_Folder_SearchFileM = Nothing
                StrPrv_FileName_SearchFileM = Nothing
                StrPrv_Folder_SearchFileS = Nothing
                StrPrv_FileName_SearchFileS = Nothing
                ' The empty Catch means Dispose never throws. Calling it twice just assigns
                ' Nothing again.
                ObjPrv_Data = Nothing
            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region " NSD_DataFileInfo は、2008/04/16 以降外注で作成していただいたコードを利用しています。 "

        ''' <summary>データファイル名称</summary>
        Public Property Name() As String
            Get
                Return Str_Name
            End Get
            Set(ByVal Value As String)
                Str_Name = Value
            End Set
        End Property
        ''' <summary>データファイルの種類(別紙)</summary>
        Public Property DataTableStyle() As NSD_DATA_TABLE_STYLE
            Get
                Return Int_DataTableStyle
            End Get
            Set(ByVal Value As NSD_DATA_TABLE_STYLE)
                Int_DataTableStyle = Value
            End Set
        End Property
        ''' <summary>データソース番号</summary>
        Public Property SourceNo() As Integer
            Get
                Return Int_SourceNo
            End Get
            Set(ByVal Value As Integer)
                Int_SourceNo = Value
            End Set
        End Property
        ''' <summary>データファイル伝票区分</summary>
        Public Property DataTableDenpyouStyle() As NSD_DENPYOU_DATA_STYLE
            Get
                Return Int_DataTableDenpyouStyle
            End Get
            Set(ByVal Value As NSD_DENPYOU_DATA_STYLE)
                Int_DataTableDenpyouStyle = Value
            End Set
        End Property
        ''' <summary>データ件数設定</summary>
        Public Property CountSpecifyFieldName() As String
            Get
                Return Str_CountSpecifyFieldName
            End Get
            Set(ByVal Value As String)
                Str_CountSpecifyFieldName = Value
            End Set
        End Property

        ''' <summary>データ件数設定名表示</summary>
        Public Property CountSpecifyFieldDispName() As String
            Get
                Return Str_CountSpecifyFieldDispName
            End Get
            Set(ByVal Value As String)
                Str_CountSpecifyFieldDispName = Value
            End Set
        End Property
        ''' <summary>データ使用キー項目の項目名</summary>
        Public Property DataUseFieldName() As String
            Get
                Return Str_DataUseFieldName
            End Get
            Set(ByVal Value As String)
                Str_DataUseFieldName = Value
            End Set
        End Property
        ''' <summary>伝票種類項目の項目名</summary>
        Public Property DenpyouKindFieldName() As String
            Get
                Return Str_DenpyouKindFieldName
            End Get
            Set(ByVal Value As String)
                Str_DenpyouKindFieldName = Value
            End Set
        End Property
        ''' <summary>最終書き込み日項目の項目名</summary>
        Public Property LastWriteDayFieldName() As String
            Get
                Return Str_LastWriteDayFieldName
            End Get
            Set(ByVal Value As String)
                Str_LastWriteDayFieldName = Value
            End Set
        End Property
        ''' <summary>リンクデータＩＤ項目の項目名</summary>
        Public Property LinkDataIDFieldName() As String
            Get
                Return Str_LinkDataIDFieldName
            End Get
            Set(ByVal Value As String)
                Str_LinkDataIDFieldName = Value
            End Set
        End Property
        ''' <summary>リンクデータ親ＩＤ項目の項目名</summary>
        Public Property LinkDataParentIDFieldName() As String
            Get
                Return Str_LinkDataParentID
            End Get
            Set(ByVal Value As String)
                Str_LinkDataParentID = Value
            End Set
        End Property
        ''' <summary>ファイル種別シンボル</summary>
        Public Property FileKind() As NSD_DATAFILE_FILE_KIND
            Get
                Return Int_FileKind
            End Get
            Set(ByVal Value As NSD_DATAFILE_FILE_KIND)
                Int_FileKind = Value
            End Set
        End Property
        ''' <summary>ファイル状況シンボル</summary>
        Public Property FileState() As NSD_FILE_STATE
            Get
                Return Int_FileState
            End Get
            Set(ByVal Value As NSD_FILE_STATE)
                Int_FileState = Value
            End Set
        End Property
        ''' <summary>フォルダ名称</summary>
        Public Property Folder() As String
            Get
                ' Folder is the directory that GetUsedFileName joins with each search key's file
                ' names. The source and delete-management paths come whole from FullPath and
                ' DeleteManagementFileFullPath and do not use it.
                Return StrPrv_Folder
            End Get
            Set(ByVal Value As String)
                StrPrv_Folder = Value
            End Set
        End Property
        ''' <summary>初期フォルダ設定時の種類指定</summary>
        Public Property InitFolderStyle() As NSD_DATAFILE_INIT_FOLDER_STYLE
            Get
                Return IntPrv_InitFolder
            End Get
            Set(ByVal Value As NSD_DATAFILE_INIT_FOLDER_STYLE)
                IntPrv_InitFolder = Value
            End Set
        End Property
        ''' <summary>ファイル名称</summary>
        Public Property FileName() As String
            Get
                Return StrPrv_FileName
            End Get
            Set(ByVal Value As String)
                StrPrv_FileName = Value
            End Set
        End Property
        ''' <summary>フルパスファイル名称</summary>
        Public Property FullPath() As String
            Get
                ' GetUsedFileName reads this full path directly as the FILE_SOURCE row and takes
                ' only the file-name part from it.
                Return StrPrv_FileFullPath
            End Get
            Set(ByVal Value As String)
                StrPrv_FileFullPath = Value
            End Set
        End Property
        ''' <summary>ファイル番号</summary>
        Friend Property FileNo() As NSD_FILE_NO
            Get
                ' SetMasterDefaltFileNo switches on this number, so it must be set before that
                ' call for the search and delete file numbers to be filled.
                Return IntPrv_FileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                IntPrv_FileNo = Value
            End Set
        End Property
        ''' <summary>削除データ管理ファイル番号</summary>
        Friend Property DeleteManagementFileNo() As NSD_FILE_NO
            Get
                Return IntPrv_DeleteManagementFileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                IntPrv_DeleteManagementFileNo = Value
            End Set
        End Property
        ''' <summary>削除データ管理ファイルファイル名称</summary>
        Public Property DeleteManagementFileFullPath() As String
            Get
                Return StrPrv_DeleteFileFullPath
            End Get
            Set(ByVal Value As String)
                StrPrv_DeleteFileFullPath = Value
            End Set
        End Property
        ''' <summary>ファイル指定クラス(ファイル作成時の引数用)</summary>
        Public Property FileType() As Type()
            Get
                ' The getter hands back the array itself, not a copy. Changing an element through
                ' the returned array changes this instance.
                Return ClsPrv_FileType
            End Get
            Set(ByVal Value As Type())
                ClsPrv_FileType = Value
            End Set
        End Property
        ''' <summary>ファイル指定クラス</summary>
        Public Property FileClass() As Object
            Get
                Return ClsPrv_FileClass
            End Get
            Set(ByVal Value As Object)
                ClsPrv_FileClass = Value
            End Set
        End Property
        ''' <summary>ファイル指定クラスサブ名称</summary>
        Public Property FileClassSubName() As Object
            Get
                Return ClsPrv_FileClassSubName
            End Get
            Set(ByVal Value As Object)
                ClsPrv_FileClassSubName = Value
            End Set
        End Property

        ''' <summary>ユニークデータ用データ項目情報(フィールド単体)クラス</summary>
        Public Property UniqueDataFieldInfo() As NSD_UNIQUEDATA_FIELD_INFO
            Get
                Return ClsPrv_UniqueDataFieldInfo
            End Get
            Set(ByVal Value As NSD_UNIQUEDATA_FIELD_INFO)
                ClsPrv_UniqueDataFieldInfo = Value
            End Set
        End Property
        ''' <summary>データ取得検索用項目名称クラス</summary>
        Public Property ReadDataItemInfo() As NSD_READ_DATA_ITEM_INFO
            Get
                Return ClsPrv_ReadDataItemInfo
            End Get
            Set(ByVal Value As NSD_READ_DATA_ITEM_INFO)
                ClsPrv_ReadDataItemInfo = Value
            End Set
        End Property
        ''' <summary>キャラクタコードセットスタイル</summary>
        Public Property EncodingStyle() As String
            Get
                Return StrPrv_EncodingStyle
            End Get
            Set(ByVal Value As String)
                StrPrv_EncodingStyle = Value
            End Set
        End Property
        ''' <summary>改行コード設項目一覧（区切文字"^"）</summary>
        Public Property CrLf_FieldNames() As String
            Get
                ' Holds several field names in one string joined by "^". Nothing in this class
                ' splits it.
                Return StrPrv_CrLf_FieldNames
            End Get
            Set(ByVal Value As String)
                StrPrv_CrLf_FieldNames = Value
            End Set
        End Property
        ''' <summary>1データのサイズ_Byte</summary>
        Public Property OneDataBlockSize() As Int32
            Get
                Return Int32Prv_OneDataBlockSize
            End Get
            Set(ByVal Value As Int32)
                Int32Prv_OneDataBlockSize = Value
            End Set
        End Property
        ''' <summary>検索管理ファイル名称</summary>
        Public Property SearchManagementFileName() As String
            Get
                Return StrPrv_SearchManagementFileName
            End Get
            Set(ByVal Value As String)
                StrPrv_SearchManagementFileName = Value
            End Set
        End Property
        ''' <summary>検索情報１(検索キー1)</summary>
        Public Property SearchInfo() As NSD_SEARCH_DATA_NAME_INFO()
            Get
                ' GetSearchInfoIndex searches this array by Name. GetUsedFileName walks it in
                ' index order, and that index becomes IntCls_SearchNo in the rows it produces.
                Return ClsPrv_SearchInfo
            End Get
            Set(ByVal Value As NSD_SEARCH_DATA_NAME_INFO())
                ClsPrv_SearchInfo = Value
            End Set
        End Property
        ''' <summary>検索情報２(検索種類名)</summary>
        Public Property SearchName() As String()
            Get
                Return StrClsPrv_SearchName
            End Get
            Set(ByVal Value As String())
                StrClsPrv_SearchName = Value
            End Set
        End Property
        ''' <summary>検索データ（検索用）</summary>
        Public Property SearchDataList() As SortedList()
            Get
                Return ClsPrv_SearchDataList
            End Get
            Set(ByVal Value As SortedList())
                ClsPrv_SearchDataList = Value
            End Set
        End Property
        ''' <summary>検索情報(データレコードの値を取得）</summary>
        Public Property SearchDataInfo() As NSD_SEARCH_DATA_INFO()
            Get
                Return ClsPrv_SearchDataInfo
            End Get
            Set(ByVal Value As NSD_SEARCH_DATA_INFO())
                ClsPrv_SearchDataInfo = Value
            End Set
        End Property
        ''' <summary>検索キー表示名情報情報</summary>
        Public Property SearchHelpDispInfo() As NSD_SEARCH_DATA_DISPLAY_NAME_INFO()
            Get
                Return ClsPrv_SearchHelpDispInfo
            End Get
            Set(ByVal Value As NSD_SEARCH_DATA_DISPLAY_NAME_INFO())
                ClsPrv_SearchHelpDispInfo = Value
            End Set
        End Property
        '検索を行っているかの情報(メモリー上にあるか)については、読み込みのみ
        ''' <summary>検索を行っているかの情報(メモリー上にあるか)</summary>
        Public ReadOnly Property IsMemorySearch() As Boolean
            Get
                ' IsMemorySearch and MemoryOrFileSearch read the same flag. Only
                ' MemoryOrFileSearch can set it.
                Return BlnPrv_SearchMemory
            End Get
        End Property
        ''' <summary>検索を行っているかの情報(メモリー上にあるか)</summary>
        Public Property MemoryOrFileSearch() As Boolean
            Get
                Return BlnPrv_SearchMemory
            End Get
            Set(ByVal Value As Boolean)
                BlnPrv_SearchMemory = Value
            End Set
        End Property
        ''' <summary>検索キー情報(検索キー構造情報)</summary>
        Public Property SearchKeyType() As NSD_DATACLASS_STYLE_TYPE
            Get
                Return IntPrv_SearchKeyType
            End Get
            Set(ByVal Value As NSD_DATACLASS_STYLE_TYPE)
                IntPrv_SearchKeyType = Value
            End Set
        End Property
        ''' <summary>検索管理ファイル番号</summary>
        Friend Property SearchManagementFileNo() As NSD_FILE_NO
            Get
                Return IntPrv_SearchManagementFileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                IntPrv_SearchManagementFileNo = Value
            End Set
        End Property
        ''' <summary>検索データファイル番号</summary>
        Friend Property SearchFileNo() As NSD_FILE_NO
            Get
                Return IntPrv_SearchFileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                IntPrv_SearchFileNo = Value
            End Set
        End Property
        ''' <summary>リンクデータファイル番号</summary>
        Friend Property SearchLinkFileNo() As NSD_FILE_NO
            Get
                Return IntPrv_SearchLinkFileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                IntPrv_SearchLinkFileNo = Value
            End Set
        End Property
        ''' <summary>追加データファイル番号</summary>
        Friend Property SearchSubFileNo() As NSD_FILE_NO
            Get
                Return IntPrv_SearchSubFileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                IntPrv_SearchSubFileNo = Value
            End Set
        End Property
        ''' <summary>追加データ削除ファイル番号</summary>
        Friend Property SearchSubDeleteFileNo() As NSD_FILE_NO
            Get
                Return IntPrv_SearchSubDeleteFileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                IntPrv_SearchSubDeleteFileNo = Value
            End Set
        End Property
        ''' <summary>M検索データファイル番号</summary>
        Friend Property SearchFileNoM() As NSD_FILE_NO
            Get
                Return IntPrv_SearchFileNoM
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                IntPrv_SearchFileNoM = Value
            End Set
        End Property
        ''' <summary>S検索データファイル番号</summary>
        Friend Property SearchFileNoS() As NSD_FILE_NO
            Get
                Return IntPrv_SearchRecodeFileNoS
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                IntPrv_SearchRecodeFileNoS = Value
            End Set
        End Property
        ''' <summary>書き込み用データ(件数 ,データ構造)2011/12/24 タイプを追加</summary>
        Friend Property DataObject() As Object
            Get
                ' Declared as Object, so anything can be stored here. Dispose drops the reference
                ' to it.
                Return ObjPrv_Data
            End Get
            Set(ByVal Value As Object)
                ObjPrv_Data = Value
            End Set
        End Property

#End Region

        ''' <summary>指定した検索名の検索情報インデックスを取得する</summary>
        ''' <returns>インデックス</returns>
        Public Function GetSearchInfoIndex(ByVal StrVal_Name As String) As Integer
            ' Starts at -1, so -1 comes back when SearchInfo is Nothing, when no element's Name
            ' matches, or when an exception occurs before a match.
            Dim IntL_Result As Integer = -1         '戻り値
            Try
                ' A null array gives -1 without an exception. A null element throws on .Name, and
                ' the empty Catch then leaves the result at -1.
                If ClsPrv_SearchInfo IsNot Nothing Then
                    For I As Integer = 0 To ClsPrv_SearchInfo.Length - 1
                        ' Exit For keeps the first match. With duplicate names, such as "A" at
                        ' index 1 and 3, the result is 1.
                        If ClsPrv_SearchInfo(I).Name = StrVal_Name Then
                            IntL_Result = I
                            Exit For

                        End If
                    Next I
                End If
            Catch ex As Exception
            End Try
            Return IntL_Result
        End Function

        ''' <summary>メンバのファイル番号をコピーする</summary>
        ''' <returns>結果</returns>
        Public Function SetMasterDefaltFileNo() As Boolean
            ' Becomes True whenever the Select finishes, even when FileNo matches no case and no
            ' number is assigned. The function fails only if a property assignment throws.
            Dim BlnL_Result As Boolean = False
            Try
                '処理番号退避
                Dim IntL_ProcedureNo As Integer = 0
                ' Each case subtracts the start of its block from FileNo to get an offset, then
                ' adds that offset to a fixed base for each of the eight companion files. Blocks
                ' are spaced by the width of their source range so results never collide. Case
                ' clauses are tested in order, and the first one containing FileNo wins.
                Select Case FileNo
                    ' Block width 20. For example, FileNo 12 gives offset 2, so management 202,
                    ' search 222, link 242, sub 262, sub-delete 282, M 302, S 322 and delete
                    ' management 32. The delete numbers 30 to 49 sit just above the 10 to 29
                    ' source range.
                    Case 10 To 29
                        IntL_ProcedureNo = CInt(FileNo) - 10
                        SearchManagementFileNo = 200 + IntL_ProcedureNo
                        SearchFileNo = 220 + IntL_ProcedureNo
                        SearchLinkFileNo = 240 + IntL_ProcedureNo
                        SearchSubFileNo = 260 + IntL_ProcedureNo
                        SearchSubDeleteFileNo = 280 + IntL_ProcedureNo
                        SearchFileNoM = 300 + IntL_ProcedureNo
                        SearchFileNoS = 320 + IntL_ProcedureNo
                        DeleteManagementFileNo = 30 + IntL_ProcedureNo
                    ' Block width 40. For example, FileNo 705 gives offset 5: management 785,
                    ' search 825, link 865, sub 905, sub-delete 945, M 985, S 1025, delete
                    ' management 745. The delete slots 740 to 779 follow the source range
                    ' directly.
                    Case 700 To 739
                        IntL_ProcedureNo = CInt(FileNo) - 700
                        SearchManagementFileNo = 780 + IntL_ProcedureNo
                        SearchFileNo = 820 + IntL_ProcedureNo
                        SearchLinkFileNo = 860 + IntL_ProcedureNo
                        SearchSubFileNo = 900 + IntL_ProcedureNo
                        SearchSubDeleteFileNo = 940 + IntL_ProcedureNo
                        SearchFileNoM = 980 + IntL_ProcedureNo
                        SearchFileNoS = 1020 + IntL_ProcedureNo
                        DeleteManagementFileNo = 740 + IntL_ProcedureNo
                    ' Four source numbers with bases 10 apart. For example, FileNo 72 gives offset
                    ' 2: 402, 412, 422, 432, 442, 452, 462, and delete management 77. The delete
                    ' slots run 75 to 78.
                    Case 70 To 73
                        IntL_ProcedureNo = CInt(FileNo) - 70
                        SearchManagementFileNo = 400 + IntL_ProcedureNo
                        SearchFileNo = 410 + IntL_ProcedureNo
                        SearchLinkFileNo = 420 + IntL_ProcedureNo
                        SearchSubFileNo = 430 + IntL_ProcedureNo
                        SearchSubDeleteFileNo = 440 + IntL_ProcedureNo
                        SearchFileNoM = 450 + IntL_ProcedureNo
                        SearchFileNoS = 460 + IntL_ProcedureNo
                        DeleteManagementFileNo = 75 + IntL_ProcedureNo
                    ' Seven source numbers with bases 10 apart. FileNo 80 gives offset 0, so
                    ' management 500 through S 560. Its delete base is 81, so FileNo 86 maps its
                    ' delete-management file to 87.
                    Case 80 To 86
                        IntL_ProcedureNo = CInt(FileNo) - 80
                        SearchManagementFileNo = 500 + IntL_ProcedureNo
                        SearchFileNo = 510 + IntL_ProcedureNo
                        SearchLinkFileNo = 520 + IntL_ProcedureNo
                        SearchSubFileNo = 530 + IntL_ProcedureNo
                        SearchSubDeleteFileNo = 540 + IntL_ProcedureNo
                        SearchFileNoM = 550 + IntL_ProcedureNo
                        SearchFileNoS = 560 + IntL_ProcedureNo
                        DeleteManagementFileNo = 81 + IntL_ProcedureNo
                    ' This and the next two cases each match a single enum value, and their bases
                    ' step by 1 instead of by a block width. The seven search numbers for one file
                    ' are therefore consecutive, and the delete number comes from its own base.
                    Case NSD_FILE_NO.File_CityInfo01
                        ' The offset here subtracts the constant IntPrvCst_SearchOneBlockSize, not
                        ' a literal like the neighbouring cases. The result depends on that
                        ' constant and the enum value together.
                        IntL_ProcedureNo = CInt(FileNo) - IntPrvCst_SearchOneBlockSize
                        SearchManagementFileNo = 360 + IntL_ProcedureNo
                        SearchFileNo = 361 + IntL_ProcedureNo
                        SearchLinkFileNo = 362 + IntL_ProcedureNo
                        SearchSubFileNo = 363 + IntL_ProcedureNo
                        SearchSubDeleteFileNo = 364 + IntL_ProcedureNo
                        SearchFileNoM = 365 + IntL_ProcedureNo
                        SearchFileNoS = 366 + IntL_ProcedureNo
                        DeleteManagementFileNo = 101 + IntL_ProcedureNo
                    Case NSD_FILE_NO.File_OazaTownsInfo01
                        ' Offset is FileNo minus 105, and the search numbers then run from 370
                        ' plus the offset up to 376 plus the offset.
                        IntL_ProcedureNo = CInt(FileNo) - 105
                        SearchManagementFileNo = 370 + IntL_ProcedureNo
                        SearchFileNo = 371 + IntL_ProcedureNo
                        SearchLinkFileNo = 372 + IntL_ProcedureNo
                        SearchSubFileNo = 373 + IntL_ProcedureNo
                        SearchSubDeleteFileNo = 374 + IntL_ProcedureNo
                        SearchFileNoM = 375 + IntL_ProcedureNo
                        SearchFileNoS = 376 + IntL_ProcedureNo
                        DeleteManagementFileNo = 106 + IntL_ProcedureNo
                    Case NSD_FILE_NO.File_ZipCode01
                        ' Offset is FileNo minus 110, and the search numbers then run from 380
                        ' plus the offset up to 386 plus the offset.
                        IntL_ProcedureNo = CInt(FileNo) - 110
                        SearchManagementFileNo = 380 + IntL_ProcedureNo
                        SearchFileNo = 381 + IntL_ProcedureNo
                        SearchLinkFileNo = 382 + IntL_ProcedureNo
                        SearchSubFileNo = 383 + IntL_ProcedureNo
                        SearchSubDeleteFileNo = 384 + IntL_ProcedureNo
                        SearchFileNoM = 385 + IntL_ProcedureNo
                        SearchFileNoS = 386 + IntL_ProcedureNo
                        DeleteManagementFileNo = 111 + IntL_ProcedureNo
                End Select
                BlnL_Result = True
            Catch ex As Exception
            End Try
            Return BlnL_Result
        End Function

        '【メモ】管理ファイルなし問題
        'データファイル情報には、管理情報を取り出す項目などの情報がありません。
        '別途管理ファイルの管理番号を算出する項目を追加する必要があります。
        '項目名「管理ファイルの管理番号」

        ''' <summary>NSD_DataFileInfoで利用するファイル名一覧を取得する</summary>
        ''' <param name="ClsRef_FileInfoNameList">NSD_DataFileInfo_NameInfoのリスト</param>
        ''' <returns>取得に成功した場合、True</returns>
        Public Function GetUsedFileName( _
                    ByRef ClsRef_FileInfoNameList As ArrayList, _
                    Optional ByVal BlnVal_ClearList As Boolean = True, _
                    Optional ByVal BlnVal_CheckSearchManagementFileName As Boolean = False _
                    ) As Boolean
            ' Stays False when an exception escapes, but any rows already added remain in the
            ' caller's list.
            Dim BlnL_Result As Boolean = False      '戻り値
            Try
                ' Because the list is passed ByRef, a Nothing argument is replaced by a new
                ' ArrayList that the caller receives.
                If ClsRef_FileInfoNameList Is Nothing Then
                    ClsRef_FileInfoNameList = New ArrayList
                End If
                ' Passing False appends to what is already in the list. This lets one list collect
                ' the names of several file infos.
                If BlnVal_ClearList Then
                    ClsRef_FileInfoNameList.Clear()
                End If
                'まずソースファイルと削除ファイル
                For I As Integer = 0 To 1
                    Dim ClsL_NameInfo As New NSD_DataFileInfo_NameInfo
                    Select Case I
                        Case 0
                            ClsL_NameInfo.IntCls_FileStyle = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SOURCE
                            ClsL_NameInfo.StrCls_FullPathName = FullPath
                        Case 1
                            ClsL_NameInfo.IntCls_FileStyle = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_DeleteManagement
                            ClsL_NameInfo.StrCls_FullPathName = DeleteManagementFileFullPath
                        Case 2
                    End Select
                    ' A new NSDFile is created and disposed around each name extraction. Only its
                    ' GetFileName result is kept.
                    Using CLS As New NSDFile
                        ClsL_NameInfo.StrCls_FileName = CLS.GetFileName(ClsL_NameInfo.StrCls_FullPathName)
                    End Using
                    ClsRef_FileInfoNameList.Add(ClsL_NameInfo)
                Next I
                '検索情報
                Dim BlnL_ManagemntAddOK As Boolean = False '管理ファイル追加成功
                ' SearchInfo must not be Nothing here. Its Length throws, the exception is
                ' swallowed, and the function returns False with only the two rows from the first
                ' loop in the list.
                For SearchNo As Integer = 0 To SearchInfo.Length - 1
                    With SearchInfo(SearchNo)
                        ' Produces seven rows per search key, one per file name, in the order of
                        ' the FILE_Search* enum members. With two keys and the check flag off the
                        ' list gets 2 + 7 + 7 = 16 rows, and with it on 2 + 7 + 6 = 15.
                        For S As Integer = 0 To 6
                            ' Rebuilt on every pass as Folder plus the platform directory
                            ' separator. Each case then appends the file name held by the current
                            ' search entry.
                            Dim StrL_FullPath As String = Folder & System.IO.Path.DirectorySeparatorChar
                            Dim ClsL_NameInfo As New NSD_DataFileInfo_NameInfo With {.IntCls_SearchNo = SearchNo}
                            Select Case S
                                Case 0
                                    ' Continue For applies to the innermost For, the S loop. Only
                                    ' this key's management row is skipped, and the other six
                                    ' files are still listed.
                                    If BlnL_ManagemntAddOK Then Continue For
                                    ClsL_NameInfo.StrCls_FullPathName = StrL_FullPath & .SearchManagementFileName
                                    ClsL_NameInfo.IntCls_FileStyle = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchManagementFile
                                    ' The flag is set only when the caller asks for the check. By
                                    ' default every search key adds its own management row, even
                                    ' if several keys name the same management file.
                                    If BlnVal_CheckSearchManagementFileName Then BlnL_ManagemntAddOK = True
                                Case 1
                                    ClsL_NameInfo.StrCls_FullPathName = StrL_FullPath & .SearchFileName
                                    ClsL_NameInfo.IntCls_FileStyle = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchFile
                                Case 2
                                    ClsL_NameInfo.StrCls_FullPathName = StrL_FullPath & .SearchLinkFileName
                                    ClsL_NameInfo.IntCls_FileStyle = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchLinkFile
                                Case 3
                                    ClsL_NameInfo.StrCls_FullPathName = StrL_FullPath & .SearchSubFileName
                                    ClsL_NameInfo.IntCls_FileStyle = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchSubFile
                                Case 4
                                    ClsL_NameInfo.StrCls_FullPathName = StrL_FullPath & .SearchSubDeleteFileName
                                    ClsL_NameInfo.IntCls_FileStyle = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchSubDeleteFile
                                Case 5
                                    ClsL_NameInfo.StrCls_FullPathName = StrL_FullPath & .SearchFileNameM
                                    ClsL_NameInfo.IntCls_FileStyle = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchFileM
                                Case 6
                                    ClsL_NameInfo.StrCls_FullPathName = StrL_FullPath & .SearchFileNameS
                                    ClsL_NameInfo.IntCls_FileStyle = NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchFileS
                            End Select
                            Using CLS As New NSDFile
                                ClsL_NameInfo.StrCls_FileName = CLS.GetFileName(ClsL_NameInfo.StrCls_FullPathName)
                            End Using
                            ClsRef_FileInfoNameList.Add(ClsL_NameInfo)
                        Next S
                    End With
                Next SearchNo
                BlnL_Result = True
            Catch ex As Exception
            End Try
            Return BlnL_Result
        End Function

    End Class

    ''' <summary>
    ''' Owns an array of FileStreams that its Dispose closes and releases. Code that opens the
    ''' streams stores them in FS.
    ''' </summary>
    Public Class NSD_DataFile_FileStreamInfo
        Implements IDisposable
        Public FS As IO.FileStream() = Nothing
        ''' <summary>
        ''' Each non-null stream is closed and then, in Finally, disposed and cleared even if Close
        ''' throws. FS itself is set to Nothing afterward, so a second Dispose finds nothing to do.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                Dim i As Integer = 0
                If FS IsNot Nothing Then
                    For i = 0 To (FS.Length - 1)
                        If FS(i) IsNot Nothing Then
                            Try
                                FS(i).Close()
                            Catch ex As Exception
                            Finally
                                FS(i).Dispose()
                                FS(i) = Nothing
                            End Try
                        End If
                    Next
                    FS = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub
    End Class

#Region " 検索キー定義 "

    ''' <summary>検索キーの設定（外部向け書き込みコマンド引数用）</summary>
    Public Class NSD_SEARCH_KEY_SETTING_INFO
        ''' <summary>検索名称表示文字列（通常使用しない）</summary>
        Public SearchName As String = Nothing
        ''' <summary>検索キー名一覧　項目名を指定(区切文字"|")(設定した項目がデータの並び順になります）</summary>
        Public SearchKeyNames As String = Nothing
        ''' <summary>検索キー最大項目長一覧(検索キー項目の長さ指定　区切文字"|")　</summary>
        Public SearchKeySettingLength As String = Nothing
        ''' <summary>検索キーの検索スタイル一覧指定（区切文字"|"）　空の場合は全文一致となります。「Ｂ」対応後半一致、「Ｅ」対応前半一致</summary>
        Public SearchKeySearchStyles As String = Nothing
        ''' <summary>検索キーのデータ種類一覧指定（区切文字"|"）　空の場合は「Ｍ」マスタキーが選該されます。</summary>
        Public SearchKeyDataStyle As String = Nothing
        ''' <summary>検索キーの検索管理ファイル一覧（区切文字"|"）　空の場合はキー毎に一覧が作成されます。ファイルの総数でメモリーを使用するので極力設定をお奨めします</summary>
        Public SearchKeyManagementFileName As String = Nothing
        ''' <summary>検索キーの検索データファイル一覧（区切文字"|"）　空の場合はキー毎にデータファイルが作成されます。ファイルの総数でメモリーを使用するので極力設定をお奨め</summary>
        Public SearchKeyFileName As String = Nothing
        ''' <summary>検索キーの取得メンバリンクデータファイル一覧（区切文字"|"）　空の場合はキー毎に一覧が作成されます。ファイルの総数でメモリーを使用するので極力設定をお奨めします</summary>
        Public SearchKeyLinkFileName As String = Nothing
        ''' <summary>検索キーの重複キー設定ファイル一覧（区切文字"|"）　空の場合はキー毎にファイル名が設定されます。ファイルの総数でメモリーを使用するので極力設定をお奨めします</summary>
        Public SearchKeyFileNameSub As String = Nothing
        ''' <summary>検索キーのミラー検索 一覧（区切文字"|"で同一検索キー順毎にデータの入っているファイル</summary>
        Public SearchKeyMirrorFileName As String = Nothing
        ''' <summary>検索キーの検索レコード管理ファイル一覧（区切文字"|"）　空の場合はキー毎に一覧が作成されます。ファイルの総数でメモリーを使用するので極力設定をお奨めします</summary>
        Public SearchKeyManagementRecodeFileName As String = Nothing
        ''' <summary>検索キーの名称リンクキー一覧(区切文字"|")</summary>
        Public SearchKeyLinkKeyName As String = Nothing
        ''' <summary>1データのサイズ(各検索キーファイル共通）_Byte</summary>
        Public SearchKeyOneDataBlockSize As Int32 = 256
        ''' <summary>検索追加オプション</summary>
        Public SearchOption As NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION = Nothing

    End Class

    ''' <summary>
    ''' Describes one search-key item: the file number it belongs to, a start/end item range and the
    ''' data style. The fields default to an unknown file number and a 0-to-0 range.
    ''' </summary>
    Friend Class NSD_SEARCH_KEY_ITEMINFO
        Private Int_FileNo As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown                '対象項目のファイル番号
        Private Int_StartNo As Int32 = 0                                            '対象項目の開始番号（検索対象項目の開始項目）
        Private Int_EndNo As Int32 = 0                                              '対象項目の終了番号（検索対象項目の終了項目）
        Private Int_DataStyle As NSDData.NSD_DATA_STYLE                             '2012/08/21 検索対象のデータ種類。伝票種類命令用。
        Friend Property FileNo() As NSD_FILE_NO
            Get
                Return Int_FileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                Int_FileNo = Value
            End Set
        End Property
        Friend Property StartNo() As Integer
            Get
                Return Int_StartNo
            End Get
            Set(ByVal Value As Integer)
                Int_StartNo = Value
            End Set
        End Property
        Friend Property EndNo() As Integer
            Get
                Return Int_EndNo
            End Get
            Set(ByVal Value As Integer)
                Int_EndNo = Value
            End Set
        End Property
        Friend Property DataStyle() As NSDData.NSD_DATA_STYLE
            Get
                Return Int_DataStyle
            End Get
            Set(ByVal Value As NSDData.NSD_DATA_STYLE)
                Int_DataStyle = Value
            End Set
        End Property
    End Class

    ''' <summary>検索キー管理クラス</summary>
    Friend Class NSD_SEARCH_KEY_INFO
        ''' <summary>
        ''' Unlike the other file-number fields, this one has no initializer, so it starts at the
        ''' enum's zero value and not at File_UnKnown.
        ''' </summary>
        Private Int_FileNo As NSD_FILE_NO                                           '管理ファイル番号
        Private Int_SearchKeyType As NSD_DATACLASS_STYLE_TYPE = NSD_DATACLASS_STYLE_TYPE.Cls_UnKnown     '検索キータイプ（実行コマンドより設定される）
        Private Int_SearchFileNo As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown          '検索データファイル番号
        Private Int_SearchFileNoM As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown         '検索データM対象ファイル番号（全項目用）
        Private Int_SearchFileNoS As NSD_FILE_NO = NSD_FILE_NO.File_UnKnown         '検索データS対象ファイル番号（１項目＋I用）
        Private Cls_Item As NSD_SEARCH_KEY_ITEMINFO()                               '検索項目情報クラス
        Private Cls_DispItem As NSD_SEARCH_KEY_ITEMINFO()                           '検索表示項目情報クラス

        Friend Property FileNo() As NSD_FILE_NO
            Get
                Return Int_FileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                Int_FileNo = Value
            End Set
        End Property
        Friend Property SearchFileNo() As NSD_FILE_NO
            Get
                Return Int_SearchFileNo
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                Int_SearchFileNo = Value
            End Set
        End Property
        Friend Property SearchKeyType() As NSD_DATACLASS_STYLE_TYPE
            Get
                Return Int_SearchKeyType
            End Get
            Set(ByVal Value As NSD_DATACLASS_STYLE_TYPE)
                Int_SearchKeyType = Value
            End Set
        End Property
        Friend Property SearchFileNoM() As NSD_FILE_NO
            Get
                Return Int_SearchFileNoM
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                Int_SearchFileNoM = Value
            End Set
        End Property
        Friend Property SearchFileNoS() As NSD_FILE_NO
            Get
                Return Int_SearchFileNoS
            End Get
            Set(ByVal Value As NSD_FILE_NO)
                Int_SearchFileNoS = Value
            End Set
        End Property
        ''' <summary>
        ''' Returns the stored array directly. Callers that modify elements change this instance,
        ''' and assigning a new array replaces the whole item list.
        ''' </summary>
        Friend Property Item() As NSD_SEARCH_KEY_ITEMINFO()
            Get
                Return Cls_Item
            End Get
            Set(ByVal Value As NSD_SEARCH_KEY_ITEMINFO())
                Cls_Item = Value
            End Set
        End Property
        Friend Property DispItem() As NSD_SEARCH_KEY_ITEMINFO()
            Get
                Return Cls_DispItem
            End Get
            Set(ByVal Value As NSD_SEARCH_KEY_ITEMINFO())
                Cls_DispItem = Value
            End Set
        End Property
    End Class

#End Region

    ''' <summary>検索レコード管理情報クラス</summary>
    Public Class NSD_SEARCH_RECODE_MANAGEMENT_READINFO
        ''' <summary>
        ''' All fields are public and uninitialized apart from the defaults. Callers fill them in
        ''' directly before use.
        ''' </summary>
        Public Int_FileNo As Int32 = 0
        Public Int_OneDataBlockSize As Int32 = 0
        Public Int_StructureStyle As NSD_DATACLASS_STYLE_TYPE
        ''' <summary>
        ''' Holds a native pointer and defaults to IntPtr.Zero. This class neither allocates nor
        ''' frees the memory it points to, so whoever sets it is responsible for that buffer.
        ''' </summary>
        Public Int_pReadBuffPtr As IntPtr


    End Class

    <XmlRoot("SAI")> Partial Public Class NSD_SEARCH_ARGUMENT_INFO
        '検索情報３(検索情報)
        Public SearchStartKey As NSD_DATA_SearchKeyInfo '検索開始キー
        ''' <summary>
        ''' The start and end keys together bound a search range. Both are plain public fields that
        ''' callers set before passing the object on.
        ''' </summary>
        Public SearchEndKey As NSD_DATA_SearchKeyInfo   '検索終了キー
        ''' <summary>
        ''' Holds a reference to a disposable NSD_DataFileInfo. This argument object has no Dispose
        ''' of its own and never disposes it.
        ''' </summary>
        Public FileInfo As NSD_DataFileInfo                 '検索データファイル情報
        ''' <summary>
        ''' A single search-data entry, in contrast to the SearchDataInfo array on NSD_DataFileInfo.
        ''' </summary>
        Public SearchInfo As NSD_SEARCH_DATA_INFO           '検索データ情報
        Public SearchInfoNo As Integer                  '検索情報（XML)データ番号
        Public CheckValueNumberCount As Integer         '検索キー数

    End Class


End Class
