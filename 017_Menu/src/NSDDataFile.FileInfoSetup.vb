' Registers data-file definitions in the NSDDataFile tables and then works with them. SetFileInfo
' resolves a file's folder and full path, builds per-key search metadata by reflecting over the
' record type, and stores the result in three places: ClsPrv_FileInfo by file number,
' ClsPrv_FileInfoList with a sequential table number, and a name-to-file-number lookup.
' GetConnectedTableList and GetConnectedFileList read those tables to group a source file with the
' files whose SourceNo points at it. DataFile_Initialization uses that file group to wipe and
' reset every member under the management lock. GetSearchKeyFieldInfoList and
' SetDataClassSearchKeyData turn the registered key names into empty key lists and into a cloned
' record carrying search values, so SetFileInfo must run for a file before the others are called
' with its number.
Imports System.Reflection

Partial Public Class NSDDataFile
    Implements IDisposable

    ''' <summary>
    ''' ファイル情報設定
    ''' </summary>
    ''' <param name="ClsVal_DataFileInfo">ファイル情報</param>
    ''' <returns>判定(TRUE=OK,False=NG)</returns>
    ''' <remarks></remarks>
    Public Function SetFileInfo(ByVal ClsVal_DataFileInfo As CYRIBEXDataFile.NSD_DataFileInfo) As Boolean

        ' Not assigned directly in this method; it is passed to GetOneFieldSize for each key, and
        ' whatever value it holds after those calls is what gets stored in DataStyle.
        Dim ClsLoc_DataStyle As CYRIBEXData.NSD_DATA_STYLE
        Dim BlnLoc_ret As Boolean = False

        ''■初期処理
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' Any exception below sets ERR_SET_FILE_INFO and returns False, while arrays and table
        ' entries already written before the failure stay as they are.
        Try

            Dim StrLoc_FolderPath As String = Nothing
            ' The base folder follows where the file lives: the server folder, the client folder,
            ' or for STATE_BOTH the client folder when one is configured and the server folder
            ' otherwise.
            Select Case ClsVal_DataFileInfo.FileState
                Case CYRIBEX_FILE_STATE.STATE_SERVER
                    StrLoc_FolderPath = ServerFolder.FullName
                Case CYRIBEX_FILE_STATE.STATE_CLIENT
                    StrLoc_FolderPath = ClientFolder.FullName
                Case CYRIBEX_FILE_STATE.STATE_BOTH
                    If ClientFolder IsNot Nothing Then
                        StrLoc_FolderPath = ClientFolder.FullName
                    Else
                        StrLoc_FolderPath = ServerFolder.FullName
                    End If
            End Select

            ' A non-empty Folder either replaces the base folder (STYLE_Direct) or is appended to
            ' it as a subfolder (STYLE_Index, e.g. base Root plus Folder Sub gives Root\Sub,
            ' written back to Folder); with no Folder the base itself becomes Folder, so in these
            ' three cases Folder names the directory FullPath is built on.
            If String.IsNullOrEmpty(ClsVal_DataFileInfo.Folder) = False Then
                Select Case ClsVal_DataFileInfo.InitFolderStyle
                    Case CYRIBEX_DataFileInfo.NSD_DATAFILE_INIT_FOLDER_STYLE.STYLE_Direct
                        StrLoc_FolderPath = ClsVal_DataFileInfo.Folder
                    Case CYRIBEX_DataFileInfo.NSD_DATAFILE_INIT_FOLDER_STYLE.STYLE_Index
                        ' Adds a separator only when the base does not already end with one, so
                        ' joining never produces a doubled separator.
                        If StrLoc_FolderPath.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then
                            StrLoc_FolderPath += System.IO.Path.DirectorySeparatorChar
                        End If
                        StrLoc_FolderPath += ClsVal_DataFileInfo.Folder
                        ClsVal_DataFileInfo.Folder = StrLoc_FolderPath
                End Select
            Else
                ClsVal_DataFileInfo.Folder = StrLoc_FolderPath
            End If
            ' Ensures the target directory exists before any file path inside it is used by later
            ' reads or writes.
            Using clsLoc_File As New CYRIBEXFile
                clsLoc_File.CreateFolder(ClsVal_DataFileInfo.Folder)
            End Using

            ClsVal_DataFileInfo.FullPath = StrLoc_FolderPath + StrPrv_DirectorySeparatorChar + ClsVal_DataFileInfo.FileName

            ' Files with a delete-management number get a companion path in the same directory,
            ' built from GetFileNameOnly of the full name followed by _Del and the original
            ' extension.
            If ClsVal_DataFileInfo.DeleteManagementFileNo <> CYRIBEX_FILE_NO.File_UnKnown Then
                Dim ClsLoc_FileInfo As New IO.FileInfo(ClsVal_DataFileInfo.FullPath)
                ClsVal_DataFileInfo.DeleteManagementFileFullPath = ClsLoc_FileInfo.DirectoryName + StrPrv_DirectorySeparatorChar + GetFileNameOnly(ClsLoc_FileInfo.FullName) + "_Del" + ClsLoc_FileInfo.Extension
            End If

            ' New search entries are appended after any already in SearchDataList, so registering
            ' the same info again continues the numbering instead of starting over at zero.
            Dim IntLoc_SearchDataInfoIndexCount As Integer = 0
            If ClsVal_DataFileInfo.SearchDataList IsNot Nothing Then
                IntLoc_SearchDataInfoIndexCount = ClsVal_DataFileInfo.SearchDataList.Length
            End If

            ''「検索対象名」組み合わせ、登録ループ
            If ClsVal_DataFileInfo.SearchInfo IsNot Nothing Then
                ' Each search name is registered once: it is matched against SearchName, which
                ' grows inside this loop, so with names A, B, A the first A gets slot 0, B gets
                ' slot 1 and the second A finds j=0 and is skipped.
                For i = 0 To ClsVal_DataFileInfo.SearchInfo.Length - 1

                    Dim ClsLoc_SearchDataNameInfo As CYRIBEX_SEARCH_DATA_NAME_INFO = ClsVal_DataFileInfo.SearchInfo(i)
                    Dim IntLoc_SearchDataNo As Integer = -1

                    ''同一「検索対象名」存在チェック
                    If ClsVal_DataFileInfo.SearchName IsNot Nothing Then
                        Dim j As Integer
                        For j = 0 To ClsVal_DataFileInfo.SearchName.Length - 1
                            If ClsVal_DataFileInfo.SearchName(j) = ClsLoc_SearchDataNameInfo.Name Then
                                IntLoc_SearchDataNo = j
                                Exit For
                            End If
                        Next
                    End If
                    ' SearchName, SearchDataList and SearchDataInfo are grown together to the same
                    ' length, so one index addresses a name, its sorted list and its key info.
                    If IntLoc_SearchDataNo = -1 Then
                        ''登録

                        ReDim Preserve ClsVal_DataFileInfo.SearchName(IntLoc_SearchDataInfoIndexCount)
                        ReDim Preserve ClsVal_DataFileInfo.SearchDataList(IntLoc_SearchDataInfoIndexCount)
                        ReDim Preserve ClsVal_DataFileInfo.SearchDataInfo(IntLoc_SearchDataInfoIndexCount)

                        ClsVal_DataFileInfo.SearchName(IntLoc_SearchDataInfoIndexCount) = ClsLoc_SearchDataNameInfo.Name

                        ''ファイル情報
                        ClsLoc_SearchDataNameInfo.Name = ClsLoc_SearchDataNameInfo.Name
                        ClsLoc_SearchDataNameInfo.DataInfo = New CYRIBEX_SEARCH_DATA_INFO

                        Dim IntLoc_SearchKeyCount As Integer = 0

                        ''キー名称作成（+は連結）
                        Dim StrLoc_SearchKeyNames() As String = ClsLoc_SearchDataNameInfo.SearchKeyNames.Split(",")
                        Dim StrLoc_SearchKeyValueSettingLengths() As String = Nothing
                        If String.IsNullOrEmpty(ClsLoc_SearchDataNameInfo.SearchKeyValueSettingLength) = False Then
                            StrLoc_SearchKeyValueSettingLengths = ClsLoc_SearchDataNameInfo.SearchKeyValueSettingLength.Split(",")
                        End If
                        ' Pads the length list to one entry per key name so indexing by m never
                        ' runs past the end; keys without a given length get Nothing.
                        ReDim Preserve StrLoc_SearchKeyValueSettingLengths(StrLoc_SearchKeyNames.Length - 1)
                        Dim StrLoc_SearchDataStyles() As String = Nothing
                        ' With no style list an empty one of key-name length is made, and a
                        ' shorter list is padded; blank entries are later read as style 0.
                        If ClsLoc_SearchDataNameInfo.SearchKeyDataStyle IsNot Nothing Then
                            StrLoc_SearchDataStyles = ClsLoc_SearchDataNameInfo.SearchKeyDataStyle.Split(",")
                        Else
                            ReDim StrLoc_SearchDataStyles(StrLoc_SearchKeyNames.Length - 1)
                        End If
                        If StrLoc_SearchDataStyles.Length < StrLoc_SearchKeyNames.Length Then
                            ReDim Preserve StrLoc_SearchDataStyles(StrLoc_SearchKeyNames.Length - 1)
                        End If
                        Dim ClsLoc_StcInfo As New CYRIBEXStrcInfo
                        ' m walks every comma part while IntLoc_SearchKeyCount counts only
                        ' non-empty ones, so with "A,,B" key B is stored in slot 1 but takes its
                        ' length and style from position 2.
                        For m = 0 To StrLoc_SearchKeyNames.Length - 1
                            If String.IsNullOrEmpty(StrLoc_SearchKeyNames(m)) = False Then
                                ReDim Preserve ClsLoc_SearchDataNameInfo.FieldNames(IntLoc_SearchKeyCount)
                                ClsLoc_SearchDataNameInfo.FieldNames(IntLoc_SearchKeyCount) = StrLoc_SearchKeyNames(m)

                                ReDim Preserve ClsLoc_SearchDataNameInfo.DataInfo.Item(IntLoc_SearchKeyCount)
                                ClsLoc_SearchDataNameInfo.DataInfo.Item(IntLoc_SearchKeyCount) = StrLoc_SearchKeyNames(m)

                                ReDim Preserve ClsLoc_SearchDataNameInfo.FieldValueSettingLength(IntLoc_SearchKeyCount)
                                ClsLoc_SearchDataNameInfo.FieldValueSettingLength(IntLoc_SearchKeyCount) = StrLoc_SearchKeyValueSettingLengths(m)

                                ReDim Preserve ClsLoc_SearchDataNameInfo.DataInfo.SearchDataStyle(IntLoc_SearchKeyCount)
                                If StrLoc_SearchDataStyles IsNot Nothing Then
                                    ' A blank style becomes "0" before CInt, so missing styles
                                    ' convert to 0 instead of failing the conversion.
                                    If String.IsNullOrEmpty(StrLoc_SearchDataStyles(m)) = True Then StrLoc_SearchDataStyles(m) = "0"
                                    ClsLoc_SearchDataNameInfo.DataInfo.SearchDataStyle(IntLoc_SearchKeyCount) = CInt(StrLoc_SearchDataStyles(m))
                                End If

                                ' Only the first field of a "+" joined key decides its size, data
                                ' style, item type and search type.
                                Dim StrLoc_Fields() As String = StrLoc_SearchKeyNames(m).Split("+"c)
                                ReDim Preserve ClsLoc_SearchDataNameInfo.FieldSize(IntLoc_SearchKeyCount)
                                ' Type.GetField looks up a public field by this exact name on the
                                ' first record type in FileType.
                                Dim ClsLoc_FieldInfo As FieldInfo = ClsVal_DataFileInfo.FileType(0).GetField(StrLoc_Fields(0))
                                ClsLoc_SearchDataNameInfo.FieldSize(IntLoc_SearchKeyCount) = ClsLoc_StcInfo.GetOneFieldSize(ClsLoc_FieldInfo, CYRIBEXStrcInfo.NSD_Field_Size_Style.FieldSize, ClsLoc_DataStyle, Nothing)

                                ReDim Preserve ClsLoc_SearchDataNameInfo.FieldDataSize(IntLoc_SearchKeyCount)
                                ClsLoc_SearchDataNameInfo.FieldDataSize(IntLoc_SearchKeyCount) = ClsLoc_StcInfo.GetOneFieldSize(ClsLoc_FieldInfo, CYRIBEXStrcInfo.NSD_Field_Size_Style.DataSize, ClsLoc_DataStyle, Nothing)

                                ReDim Preserve ClsLoc_SearchDataNameInfo.DataStyle(IntLoc_SearchKeyCount)
                                ClsLoc_SearchDataNameInfo.DataStyle(IntLoc_SearchKeyCount) = ClsLoc_DataStyle

                                ReDim Preserve ClsLoc_SearchDataNameInfo.SearchDataStyle(IntLoc_SearchKeyCount)
                                If StrLoc_SearchDataStyles IsNot Nothing Then
                                    If String.IsNullOrEmpty(StrLoc_SearchDataStyles(m)) = True Then StrLoc_SearchDataStyles(m) = "0"
                                    ClsLoc_SearchDataNameInfo.SearchDataStyle(IntLoc_SearchKeyCount) = CInt(StrLoc_SearchDataStyles(m))
                                End If

                                Dim ClsLoc_SortTypes() As CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE = Nothing
                                ' Without configured sort types every key defaults to ASC; the
                                ' array has IntLoc_SearchKeyCount+1 entries, one for each key
                                ' registered so far including this one.
                                If ClsLoc_SearchDataNameInfo.SortType Is Nothing Then
                                    ReDim ClsLoc_SortTypes(IntLoc_SearchKeyCount)
                                    For l = 0 To ClsLoc_SortTypes.Length - 1
                                        ClsLoc_SortTypes(l) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.ASC
                                    Next
                                Else
                                    ClsLoc_SortTypes = ClsLoc_SearchDataNameInfo.SortType
                                End If
                                ' SetSortType runs once per key, so the call made for the last key
                                ' is the one that covers all keys.
                                ClsLoc_SearchDataNameInfo.DataInfo.SetSortType(ClsLoc_SortTypes)
                                ClsLoc_SearchDataNameInfo.DataInfo.IDSortType = ClsLoc_SearchDataNameInfo.IDSortType
                                ClsLoc_SearchDataNameInfo.DataInfo.ComparisonType = ClsLoc_SearchDataNameInfo.ComparisonType

                                ReDim Preserve ClsLoc_SearchDataNameInfo.DataInfo.ItemType(IntLoc_SearchKeyCount)
                                ' ItemType holds the CLR type of the key's first field, next to
                                ' the search type derived from the same field.
                                ClsLoc_SearchDataNameInfo.DataInfo.ItemType(IntLoc_SearchKeyCount) = ClsVal_DataFileInfo.FileType(0).GetField(StrLoc_Fields(0)).FieldType

                                ReDim Preserve ClsLoc_SearchDataNameInfo.DataInfo.SearchType(IntLoc_SearchKeyCount)
                                ClsLoc_SearchDataNameInfo.DataInfo.SearchType(IntLoc_SearchKeyCount) = GetSearch_FieldType(ClsVal_DataFileInfo.FileType(0).GetField(StrLoc_Fields(0)))

                                IntLoc_SearchKeyCount += 1
                            End If
                        Next
                        ClsLoc_SearchDataNameInfo.DataInfo.ComparisonType = ClsLoc_SearchDataNameInfo.ComparisonType

                        ' The sorted list for this name is built from its finished key info, and
                        ' the same info object is kept in SearchDataInfo at the same index.
                        ClsVal_DataFileInfo.SearchDataList(IntLoc_SearchDataInfoIndexCount) = New SortedList(ClsLoc_SearchDataNameInfo.DataInfo)
                        ClsVal_DataFileInfo.SearchDataInfo(IntLoc_SearchDataInfoIndexCount) = ClsLoc_SearchDataNameInfo.DataInfo

                        ''検索対象表示設定取得
                        If ClsVal_DataFileInfo.SearchHelpDispInfo IsNot Nothing Then
                            ' SearchHelpDispInfo is read by the position i in SearchInfo, not by
                            ' the registered slot, so both arrays must line up entry for entry.
                            ClsLoc_SearchDataNameInfo.SearchHelpDispInfo = ClsVal_DataFileInfo.SearchHelpDispInfo(i)
                        End If

                        ' Index records the slot this name took in SearchName, SearchDataList and
                        ' SearchDataInfo.
                        ClsLoc_SearchDataNameInfo.Index = IntLoc_SearchDataInfoIndexCount

                        ''「検索対象名」加算
                        IntLoc_SearchDataInfoIndexCount += 1
                    End If

                Next
            End If

            ' The registry is keyed by file number; registering the same number again replaces the
            ' earlier entry.
            ClsPrv_FileInfo(ClsVal_DataFileInfo.FileNo) = ClsVal_DataFileInfo
            ' The delete-management file gets its own registry entry under its own number,
            ' carrying only its full path.
            If ClsVal_DataFileInfo.DeleteManagementFileNo <> CYRIBEX_FILE_NO.File_UnKnown Then
                Dim ClsLoc_DataFileInfo As New CYRIBEX_DataFileInfo
                ClsLoc_DataFileInfo.FullPath = ClsVal_DataFileInfo.DeleteManagementFileFullPath
                ClsPrv_FileInfo(ClsVal_DataFileInfo.DeleteManagementFileNo) = ClsLoc_DataFileInfo
            End If

            ''file名登録
            Dim ClsLoc_DataFileInfoName As New CYRIBEX_DataFileInfoName
            ' Table numbers follow registration order: the first file registered gets 0, the next
            ' 1, and so on.
            ClsLoc_DataFileInfoName.TableNo = ClsPrv_FileInfoList.Count
            ClsLoc_DataFileInfoName.FileNo = ClsVal_DataFileInfo.FileNo
            ClsLoc_DataFileInfoName.Name = ClsVal_DataFileInfo.Name
            ClsPrv_FileInfoList.Add(ClsLoc_DataFileInfoName)
            ' The name lookup is created on first registration, keyed by a one-item search info
            ' holding the file name.
            If ClsPrv_DataFileInfoSearch Is Nothing Then
                Dim clsLoc_Data As New CYRIBEX_SEARCH_DATA_INFO
                ReDim clsLoc_Data.Item(0)
                ClsPrv_DataFileInfoSearch = New SortedList(clsLoc_Data)
            End If
            Dim ClsLoc_SearchData As New CYRIBEX_SEARCH_DATA_INFO
            ReDim ClsLoc_SearchData.Item(0)
            ClsLoc_SearchData.Item(0) = ClsVal_DataFileInfo.Name
            ' Maps the file's name to its file number so later callers can find a file by name.
            ClsPrv_DataFileInfoSearch.Add(ClsLoc_SearchData, ClsVal_DataFileInfo.FileNo)

            BlnLoc_ret = True

        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SET_FILE_INFO)
        End Try

        Return BlnLoc_ret

    End Function

    ''' <summary>
    ''' 接続テーブル取得
    ''' </summary>
    ''' <param name="IntVal_FileNo">自身のfileNo</param>
    ''' <returns>[接続テーブル配列]</returns>
    ''' <remarks></remarks>
    Public Function GetConnectedTableList(ByVal IntVal_FileNo As CYRIBEX_FILE_NO) As Integer()

        ' Nothing is returned only if an exception occurs before any match or the fallback;
        ' exceptions are otherwise ignored.
        Dim IntLoc_ret() As Integer = Nothing

        ''■処理
        Try

            ' A group is built only when this file is itself a source (SourceNo -1); a file that
            ' points at another source keeps sourceNo at -1 and gets just its own table number.
            Dim sourceNo As Integer = -1
            If ClsPrv_FileInfo(IntVal_FileNo).SourceNo = -1 Then
                sourceNo = GetTableNo(IntVal_FileNo)
            End If
            ' Collects the source's own table and every table whose SourceNo equals it, e.g.
            ' source at table 2 and file B with SourceNo 2 gives {2, B's table}.
            If sourceNo <> -1 Then
                If UseTableName IsNot Nothing Then
                    For i = 0 To UseTableName.Count - 1
                        Dim TableInfo As CYRIBEX_DataFileInfoName = CType(UseTableName(i), CYRIBEX_DataFileInfoName)
                        Dim BlnLoc_ok As Boolean = False
                        If TableInfo.TableNo = sourceNo Then
                            BlnLoc_ok = True
                        ElseIf ClsPrv_FileInfo(TableInfo.FileNo).SourceNo = sourceNo Then
                            BlnLoc_ok = True
                        End If

                        If BlnLoc_ok Then
                            Dim IntLoc_Index As Integer = 0
                            If IntLoc_ret IsNot Nothing Then
                                IntLoc_Index = IntLoc_ret.Length
                            End If
                            ReDim Preserve IntLoc_ret(IntLoc_Index)
                            IntLoc_ret(IntLoc_Index) = TableInfo.TableNo
                        End If
                    Next
                End If
            End If

            ' Fallback keeps the result non-empty: a lone file, a dependent file or an empty
            ' UseTableName yields its own table number.
            If IntLoc_ret Is Nothing Then
                ReDim IntLoc_ret(0)
                IntLoc_ret(0) = GetTableNo(IntVal_FileNo)
            End If
        Catch ex As Exception

        End Try

        Return IntLoc_ret

    End Function

    ''' <summary>
    ''' 接続ファイル取得
    ''' </summary>
    ''' <param name="IntVal_FileNo">自身のfileNo</param>
    ''' <returns>[接続ファイル配列]</returns>
    ''' <remarks></remarks>
    Public Function GetConnectedFileList(ByVal IntVal_FileNo As CYRIBEX_FILE_NO) As CYRIBEX_FILE_NO()

        ' Uses the same membership test as GetConnectedTableList but returns file numbers, falling
        ' back to the caller's own file number rather than a table lookup.
        Dim IntLoc_ret() As CYRIBEX_FILE_NO = Nothing

        ''■処理
        Try

            Dim sourceNo As Integer = -1
            If ClsPrv_FileInfo(IntVal_FileNo).SourceNo = -1 Then
                sourceNo = GetTableNo(IntVal_FileNo)
            End If
            If sourceNo <> -1 Then
                If UseTableName IsNot Nothing Then
                    For i = 0 To UseTableName.Count - 1
                        Dim TableInfo As CYRIBEX_DataFileInfoName = CType(UseTableName(i), CYRIBEX_DataFileInfoName)
                        Dim BlnLoc_ok As Boolean = False
                        If TableInfo.TableNo = sourceNo Then
                            BlnLoc_ok = True
                        ElseIf ClsPrv_FileInfo(TableInfo.FileNo).SourceNo = sourceNo Then
                            BlnLoc_ok = True
                        End If

                        If BlnLoc_ok Then
                            Dim IntLoc_Index As Integer = 0
                            If IntLoc_ret IsNot Nothing Then
                                IntLoc_Index = IntLoc_ret.Length
                            End If
                            ReDim Preserve IntLoc_ret(IntLoc_Index)
                            IntLoc_ret(IntLoc_Index) = TableInfo.FileNo
                        End If
                    Next
                End If
            End If

            If IntLoc_ret Is Nothing Then
                ReDim IntLoc_ret(0)
                IntLoc_ret(0) = IntVal_FileNo
            End If

        Catch ex As Exception

        End Try

        Return IntLoc_ret

    End Function

    ''' <summary>
    ''' データ定義ファイル初期設定
    ''' </summary>
    ''' <param name="IntVal_FileNo">対象ファイルNo</param>
    ''' <returns>判定(TRUE=OK,False=NG)</returns>
    ''' <remarks>現在のデータを完全クリアする注意
    ''' No設定（閾値へ初期化）削除管理ファイルにて実現
    ''' </remarks>
    Public Function DataFile_Initialization(ByVal IntVal_FileNo As CYRIBEX_FILE_NO _
                                          , ByVal BlnVal_NoCountReset As Boolean _
                                          , ByVal IntVal64_SetNo As Long) As Boolean

        Dim BlnLoc_ret As Boolean = False

        ''■初期処理
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        ' Tracks whether the current file's lock is held, so the Finally below releases only locks
        ' actually taken and is reset for the next file.
        Dim BlnLoc_LockOK As Boolean = False

        ''■処理
        Try

            ''■クリア処理
            Try

                ''管理ファイルOpen
                If OpenFile_Management() = False Then
                    ' GoTo 1 leaves both Try blocks, so their Finally parts still run (unlock and
                    ' CloseFile_Management) and the method returns False without setting an error
                    ' number here.
                    GoTo 1
                End If

                ' Clearing covers the whole connected group; for a file that points at another
                ' source this is just the file itself.
                Dim FileNos As CYRIBEX_FILE_NO() = GetConnectedFileList(IntVal_FileNo)
                For File_Loop = 0 To FileNos.Length - 1
                    Try
                        ''排他制御
                        If Lock_Management(ClsPrv_FileInfo(FileNos(File_Loop)).FileNo) = False Then
                            GoTo 1
                        End If
                        BlnLoc_LockOK = True

                        ''検索ファイル削除
                        If ClsPrv_FileInfo(FileNos(File_Loop)).IsMemorySearch = False Then
                            ''全件削除
                            With ClsPrv_FileInfo(FileNos(File_Loop))
                                For index = 0 To .SearchInfo.Length - 1
                                    If DeleteSearchFileAll(ClsPrv_FileInfo(FileNos(File_Loop)) _
                                                         , .SearchInfo(index) _
                                                         , True) = False Then
                                        GoTo 1
                                    End If
                                Next
                            End With
                        End If

                        ''データファイルリセット
                        If DeleteFile(ClsPrv_FileInfo(FileNos(File_Loop)).FullPath) = False Then
                            GoTo 1
                        End If

                        ' The delete-management companion is removed together with the data file.
                        If DeleteFile(ClsPrv_FileInfo(FileNos(File_Loop)).DeleteManagementFileFullPath) = False Then
                            GoTo 1
                        End If

                        ''No以外の管理情報リセット
                        Dim ClsLoc_ManagementInfo As New CYRIBEX_DATA_ManagementInfo
                        Dim ClsLoc_ManagementInfo_Server As New CYRIBEX_DATA_ManagementInfo
                        ''Read管理情報
                        ReadWrite_Management(CYRIBEX_FILE_READ_WRITE.FILE_READ _
                                           , ClsPrv_FileInfo(FileNos(File_Loop)).FileNo _
                                           , CYRIBEX_FILE_STATE.STATE_SERVER _
                                           , ClsLoc_ManagementInfo _
                                           , ClsLoc_ManagementInfo_Server)

                        ''管理情報設定
                        With ClsLoc_ManagementInfo
                            .Int64_NativeDataCount = 0
                            .Int64_DataCount = 0
                            .Int64_ActiveDataCount = 0
                            .Int64_DeActiveNativeDataCount = 0
                            .Int64_IDCount = 0
                            .Int64_DataUseCount = 0
                            .Int64_DataStopCount = 0
                            .Int64_DataDeleteCount = 0

                            ''No設定
                            If BlnVal_NoCountReset = True Then
                                ' Sets the stored number to one below the requested value, e.g.
                                ' IntVal64_SetNo 1000 stores 999; with BlnVal_NoCountReset False
                                ' the existing number is kept.
                                .Int64_NoCount = IntVal64_SetNo - 1
                            End If
                        End With

                        ''Server管理情報設定
                        With ClsLoc_ManagementInfo_Server
                            .Int64_NativeDataCount = 0
                            .Int64_DataCount = 0
                            .Int64_ActiveDataCount = 0
                            .Int64_DeActiveNativeDataCount = 0
                            .Int64_IDCount = 0
                            .Int64_DataUseCount = 0
                            .Int64_DataStopCount = 0
                            .Int64_DataDeleteCount = 0

                            ''No設定
                            If BlnVal_NoCountReset = True Then
                                .Int64_NoCount = IntVal64_SetNo - 1
                            End If
                        End With

                        ''Write管理情報
                        ReadWrite_Management(CYRIBEX_FILE_READ_WRITE.FILE_WRITE _
                                           , ClsPrv_FileInfo(FileNos(File_Loop)).FileNo _
                                           , CYRIBEX_FILE_STATE.STATE_SERVER _
                                           , ClsLoc_ManagementInfo _
                                           , ClsLoc_ManagementInfo_Server)

                    Catch ex As Exception
                        ' Rethrows after the Finally unlocks, so the outer handler sets
                        ' ERR_REFRESH_SEARCH_KEY1; files already processed earlier in the group
                        ' stay cleared.
                        Throw
                    Finally

                        If BlnLoc_LockOK = True Then
                            ''排他制御解除
                            UnLock_Management(ClsPrv_FileInfo(FileNos(File_Loop)).FileNo)
                            BlnLoc_LockOK = False
                        End If

                    End Try

                Next

                ' Reached only after every file in the group was locked, cleared, reset and
                ' unlocked.
                BlnLoc_ret = True

            Catch ex As Exception
                SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_REFRESH_SEARCH_KEY1)
            Finally
                ' The management file is closed on every exit path from the clearing block,
                ' including GoTo 1 and exceptions.
                CloseFile_Management()
            End Try

1:
        Catch ex As Exception

        End Try

        Return BlnLoc_ret

    End Function

    ''' <summary>
    ''' 検索対象項目一覧取得
    ''' </summary>
    ''' <param name="IntVal_FileNo">対象ファイルno</param>
    ''' <returns>[検索対象キー]</returns>
    ''' <remarks>検索対象項目に紐づき、検索対象名が存在する。
    ''' 同じ検索対象項目でも意味の違うキーが複数存在する。
    ''' </remarks>
    Public Function GetSearchKeyFieldInfoList(ByVal IntVal_FileNo As CYRIBEX_FILE_NO) As CYRIBEX_SEARCH_KEY_FIELD_INFO()

        ' Returns Nothing when the file has no key fields; on an exception it sets
        ' ERR_GET_FIELD_INFO and returns the entries built so far.
        Dim ClsLoc_SearchKeyFieldInfoList() As CYRIBEX_SEARCH_KEY_FIELD_INFO = Nothing

        ''■初期処理
        Dim CntLoc_FieldNo As Integer = 0
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            With ClsPrv_FileInfo(IntVal_FileNo)
                ' Flattens key field names across all search entries in order, keeping duplicates,
                ' e.g. entries with 2 and 1 keys give 3 items.
                For i = 0 To .SearchInfo.Length - 1
                    For j = 0 To .SearchInfo(i).FieldNames.Length - 1
                        ReDim Preserve ClsLoc_SearchKeyFieldInfoList(CntLoc_FieldNo)
                        ClsLoc_SearchKeyFieldInfoList(CntLoc_FieldNo) = New CYRIBEX_SEARCH_KEY_FIELD_INFO
                        With ClsLoc_SearchKeyFieldInfoList(CntLoc_FieldNo)
                            ' Copies the name string and leaves SearchData empty for the caller to
                            ' fill.
                            .FieldName = CStr(ClsPrv_FileInfo(IntVal_FileNo).SearchInfo(i).FieldNames(j).Clone)
                            .SearchData = Nothing
                        End With
                        ''登録件数カウントアップ
                        CntLoc_FieldNo += 1
                    Next
                Next
            End With
        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_FIELD_INFO)
        End Try

        Return ClsLoc_SearchKeyFieldInfoList

    End Function

    ''' <summary>
    ''' データクラス検索キーデータ設定
    ''' </summary>
    ''' <param name="ClsVal_FileInfo">ファイル情報</param>
    ''' <param name="ClsVal_SearchKeyFieldInfoList">検索キー情報リスト</param>
    ''' <returns>データクラス（データクラスが設定された状態）</returns>
    ''' <remarks></remarks>
    Public Function SetDataClassSearchKeyData(ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, ByVal ClsVal_SearchKeyFieldInfoList As CYRIBEX_SEARCH_KEY_FIELDS_INFO) As Object

        ''■返り値初期化
        Dim ClsLoc_Data As Object = Nothing

        ''■初期処理
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ''■処理
        Try
            Dim i As Integer
            ' j stays 0, so an array FileClass always contributes its first element as the
            ' template.
            Dim j As Integer = 0

            ''クラスクローン
            Try
                ' Works on a clone of the template record; a failed clone is ignored and leaves
                ' ClsLoc_Data Nothing, which is returned unchanged.
                If IsArray(ClsVal_FileInfo.FileClass) Then
                    ClsLoc_Data = ClsVal_FileInfo.FileClass(j).Clone
                Else
                    ClsLoc_Data = ClsVal_FileInfo.FileClass.Clone
                End If
            Catch ex As Exception
            End Try

            ''クラス内容初期化
            If ClsLoc_Data IsNot Nothing Then

                Dim BlnLoc_array = IsArray(ClsVal_FileInfo.FileClass)
                For index = 0 To ClsVal_SearchKeyFieldInfoList.Item.Length - 1
                    ' Each item's FieldName is a comma list of keys, and SearchData is indexed in
                    ' parallel with it by i.
                    Dim StrLoc_KeyNames As String() = ClsVal_SearchKeyFieldInfoList.Item(index).FieldName.Split(",")
                    For i = 0 To StrLoc_KeyNames.Length - 1
                        Dim StrLoc_Fields As String() = StrLoc_KeyNames(i).Split("+")

                        Dim ClsLoc_FieldInfo As FieldInfo = Nothing
                        If BlnLoc_array = True Then
                            ClsLoc_FieldInfo = ClsVal_FileInfo.FileClass(j).GetType.GetField(StrLoc_Fields(0))
                        Else
                            ClsLoc_FieldInfo = ClsVal_FileInfo.FileClass.GetType.GetField(StrLoc_Fields(0))
                        End If
                        ' Keys whose first field name does not resolve on the record type are
                        ' skipped, leaving that field as cloned.
                        If ClsLoc_FieldInfo IsNot Nothing Then

                            ' The first field of each key receives the search value as converted
                            ' by GetValue_SettingFieldValue.
                            Dim objValue As Object = GetValue_SettingFieldValue(ClsLoc_FieldInfo, ClsVal_SearchKeyFieldInfoList.Item(index).SearchData(i))
                            ClsLoc_FieldInfo.SetValue(ClsLoc_Data, objValue)

                            ' For a joined key such as "Name+Kana", Name receives the value and
                            ' each further field of string type is set to Nothing, so it does not
                            ' carry over the template's value.
                            If StrLoc_Fields.Length > 1 Then

                                ''連結フィールドの場合
                                Dim ClsLoc_StcInfo As New CYRIBEXStrcInfo
                                For StrFLoc_loopTo As Integer = 1 To StrLoc_Fields.Length - 1

                                    Dim ClsLoc_SubFieldInfo As FieldInfo = Nothing
                                    If BlnLoc_array = True Then
                                        ClsLoc_SubFieldInfo = ClsVal_FileInfo.FileClass(j).GetType.GetField(StrLoc_Fields(StrFLoc_loopTo))
                                    Else
                                        ClsLoc_SubFieldInfo = ClsVal_FileInfo.FileClass.GetType.GetField(StrLoc_Fields(StrFLoc_loopTo))
                                    End If
                                    Dim FieldType As CYRIBEXStrcInfo.NSD_FieldType = ClsLoc_StcInfo.GetOneFieldType(ClsLoc_SubFieldInfo)
                                    If FieldType = CYRIBEXStrcInfo.NSD_FieldType.Type_String Then
                                        ClsLoc_SubFieldInfo.SetValue(ClsLoc_Data, Nothing)
                                    End If
                                Next

                            End If
                        End If
                    Next
                Next

            End If

        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SET_SEARCH_KEY_DATA)
        End Try

        ''■後処理
        Return ClsLoc_Data

    End Function

End Class
