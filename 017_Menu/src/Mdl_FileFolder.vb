Option Explicit On

Imports System.IO

'------------------------------------------------------------------------------
'   ファイル・フォルダー操作
'------------------------------------------------------------------------------
Module Mdl_FileFolder

    ''' <summary>アプリケーション名(実行ファイル名から拡張子を除いたもの)</summary>
    Public Function GetAppName() As String
        Dim StrRtn As String = Nothing
        Try
            ' A program file named Menu.exe gives "Menu". On failure the result is Nothing.
            StrRtn = Path.GetFileNameWithoutExtension(Application.ExecutablePath)
        Catch ex As Exception
        End Try
        Return StrRtn
    End Function

    ''' <summary>ファイルがあるか</summary>
    Public Function IsFile(ByVal StrVal_FileName As String) As Boolean
        Try
            ' A null or empty name returns False before File.Exists is called. A path to a folder
            ' also gives False.
            Return (String.IsNullOrEmpty(StrVal_FileName) = False AndAlso File.Exists(StrVal_FileName))
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>フォルダーがあるか</summary>
    Public Function IsFolder(ByVal StrVal_Folder As String) As Boolean
        Try
            ' A path to a file gives False, because only directories count.
            Return (String.IsNullOrEmpty(StrVal_Folder) = False AndAlso Directory.Exists(StrVal_Folder))
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>フォルダーが無ければ作成する(途中のフォルダーも作る)</summary>
    ''' <returns>フォルダーがある(作成できた)場合 True</returns>
    Public Function CreateFolder(ByVal StrVal_Folder As String) As Boolean
        Dim BlnRtn As Boolean = False
        Try
            If String.IsNullOrEmpty(StrVal_Folder) = False Then
                If Directory.Exists(StrVal_Folder) = False Then
                    ' CreateDirectory also creates every missing parent folder.
                    Directory.CreateDirectory(StrVal_Folder)
                End If
                ' Returns True even when the folder already existed. Returns False for an empty
                ' name or when creation throws.
                BlnRtn = True
            End If
        Catch ex As Exception
        End Try
        Return BlnRtn
    End Function

    ''' <summary>
    ''' プログラム共通のデータフォルダー
    ''' (データフォルダー[\ライセンスファイル名]\サブフォルダー、無ければ作成)
    ''' </summary>
    ''' <param name="BlnVal_CommonApplicationData">True=CommonApplicationData False=ApplicationData</param>
    ''' <param name="StrVal_SubFolder">サブフォルダー名</param>
    ''' <param name="StrVal_LicenseFileName">ライセンスファイル名(空の場合は付けない)</param>
    Public Function GetPgCommonDataFolder(ByVal BlnVal_CommonApplicationData As Boolean, _
                                          ByVal StrVal_SubFolder As String, _
                                          ByVal StrVal_LicenseFileName As String) As String
        Dim StrRtn As String = Nothing
        Try
            Using ClsLoc_DataFolder As New NSDClass.NSD_DataFolderInfo
                ' The path is built as the base folder, then the license name, then the subfolder.
                ' For example, base D, license "L" and sub "S" give D\L\S; an empty part is left
                ' out.
                StrRtn = ClsLoc_DataFolder.GetDataFolder(BlnVal_CommonApplicationData)
            End Using
            If String.IsNullOrEmpty(StrVal_LicenseFileName) = False Then
                StrRtn &= Path.DirectorySeparatorChar & StrVal_LicenseFileName
            End If
            If String.IsNullOrEmpty(StrVal_SubFolder) = False Then
                StrRtn &= Path.DirectorySeparatorChar & StrVal_SubFolder
            End If
            ' The result of CreateFolder is ignored, so the path is returned even if it could not
            ' be created.
            CreateFolder(StrRtn)
        Catch ex As Exception
        End Try
        Return StrRtn
    End Function

    ''' <summary>フォルダーを中身(サブフォルダーを含む)ごとコピーする</summary>
    ''' <param name="BlnVal_OverWrite">True=同名のファイルを上書きする</param>
    Public Function CopyFolder(ByVal StrVal_SourceFolder As String, ByVal StrVal_DestFolder As String, ByVal BlnVal_OverWrite As Boolean) As Boolean
        Dim BlnRtn As Boolean = False
        Try
            CreateFolder(StrVal_DestFolder)
            ' Files are copied first, then each subfolder recursively.
            For Each StrLocal_File As String In Directory.GetFiles(StrVal_SourceFolder)
                Dim StrLocal_Dest As String = Path.Combine(StrVal_DestFolder, Path.GetFileName(StrLocal_File))
                ' Without overwrite, an existing target file is skipped instead of letting
                ' File.Copy throw, and this still counts as success.
                If BlnVal_OverWrite OrElse File.Exists(StrLocal_Dest) = False Then
                    File.Copy(StrLocal_File, StrLocal_Dest, BlnVal_OverWrite)
                End If
            Next
            ' A failed subfolder sets False but the loop keeps copying the others. An exception
            ' here, such as a missing source, returns False at once.
            BlnRtn = True
            For Each StrLocal_Folder As String In Directory.GetDirectories(StrVal_SourceFolder)
                If CopyFolder(StrLocal_Folder, Path.Combine(StrVal_DestFolder, Path.GetFileName(StrLocal_Folder)), BlnVal_OverWrite) = False Then
                    BlnRtn = False
                End If
            Next
        Catch ex As Exception
            BlnRtn = False
        End Try
        Return BlnRtn
    End Function

    ''' <summary>ファイルを移動(名前を変更)する。移動先に同名のファイルがあれば置き換える</summary>
    Public Function MoveFile(ByVal StrVal_SourceFile As String, ByVal StrVal_DestFile As String) As Boolean
        Dim BlnRtn As Boolean = False
        Try
            ' The target is deleted first because File.Move throws when the target exists. If Move
            ' then fails, the old target is already gone.
            If File.Exists(StrVal_DestFile) Then
                File.Delete(StrVal_DestFile)
            End If
            File.Move(StrVal_SourceFile, StrVal_DestFile)
            BlnRtn = True
        Catch ex As Exception
        End Try
        Return BlnRtn
    End Function

    ''' <summary>ファイルを削除する(無い場合は何もしない)</summary>
    Public Function DeleteFile(ByVal StrVal_FileName As String) As Boolean
        Dim BlnRtn As Boolean = False
        Try
            ' A file that does not exist counts as success.
            If File.Exists(StrVal_FileName) Then
                File.Delete(StrVal_FileName)
            End If
            BlnRtn = True
        Catch ex As Exception
        End Try
        Return BlnRtn
    End Function

    ''' <summary>フォルダー内のファイル(フォルダー)の一覧</summary>
    ''' <param name="StrVal_Folder">フォルダー</param>
    ''' <param name="IntVal_Attribute">取得するファイルの属性(Normal はすべてのファイル)</param>
    ''' <param name="BlnVal_FullPath">True=フルパス False=ファイル名のみ</param>
    ''' <param name="StrVal_SearchPattern">検索パターン(空の場合はすべて)</param>
    ''' <param name="BlnVal_SubFolder">サブフォルダーも検索する</param>
    ''' <param name="BlnVal_Folder">True=フォルダーの一覧</param>
    ''' <returns>一覧(無い場合は Nothing)</returns>
    Public Function GetFileList(ByVal StrVal_Folder As String, _
                                ByVal IntVal_Attribute As FileAttribute, _
                                ByVal BlnVal_FullPath As Boolean, _
                                ByVal StrVal_SearchPattern As String, _
                                ByVal BlnVal_SubFolder As Boolean, _
                                ByVal BlnVal_Folder As Boolean) As String()
        Dim StrRtn() As String = Nothing
        Try
            If String.IsNullOrEmpty(StrVal_Folder) OrElse Directory.Exists(StrVal_Folder) = False Then
                Return Nothing
            End If
            Dim StrLocal_Pattern As String = StrVal_SearchPattern
            ' A null or empty pattern becomes "*".
            If String.IsNullOrEmpty(StrLocal_Pattern) Then StrLocal_Pattern = "*"
            Dim IntLocal_Option As SearchOption = SearchOption.TopDirectoryOnly
            If BlnVal_SubFolder Then IntLocal_Option = SearchOption.AllDirectories

            Dim StrLocal_List() As String
            If BlnVal_Folder Then
                StrLocal_List = Directory.GetDirectories(StrVal_Folder, StrLocal_Pattern, IntLocal_Option)
            Else
                StrLocal_List = Directory.GetFiles(StrVal_Folder, StrLocal_Pattern, IntLocal_Option)
            End If

            Dim ClsLocal_List As New List(Of String)
            For Each StrLocal_Path As String In StrLocal_List
                ' The attribute filter applies only to files, and Normal means no filter. A file
                ' is kept if it has any requested bit; for example, Hidden Or ReadOnly keeps a
                ' file that is only read-only.
                If BlnVal_Folder = False AndAlso IntVal_Attribute <> FileAttribute.Normal Then
                    If (CInt(File.GetAttributes(StrLocal_Path)) And CInt(IntVal_Attribute)) = 0 Then Continue For
                End If
                If BlnVal_FullPath Then
                    ClsLocal_List.Add(StrLocal_Path)
                Else
                    ClsLocal_List.Add(Path.GetFileName(StrLocal_Path))
                End If
            Next
            ' Ordinal order compares code values, so "B.txt" sorts before "a.txt" whatever the
            ' culture.
            ClsLocal_List.Sort(StringComparer.Ordinal)
            ' An empty result is returned as Nothing, not as an empty array.
            If ClsLocal_List.Count > 0 Then StrRtn = ClsLocal_List.ToArray
        Catch ex As Exception
        End Try
        Return StrRtn
    End Function

    ''' <summary>
    ''' クラス(画面)毎の情報ファイル名
    ''' (クライアントデータフォルダー\クラス名[サブ名].NSD、未設定の場合はアプリケーションデータフォルダー)
    ''' </summary>
    Public Function GetMyClassInfoFileName(ByVal StrVal_ClassName As String, Optional ByVal StrVal_SubName As String = "") As String
        Dim StrRtn As String = Nothing
        Try
            ' If the client data folder is not set, the application data folder is used.
            Dim StrLocal_Folder As String = Mdl_Common.ClsPub_PgInfo.Str_SystemClientDataFolder
            If String.IsNullOrEmpty(StrLocal_Folder) Then
                StrLocal_Folder = Mdl_Common.GetAppDataFolder()
            End If
            CreateFolder(StrLocal_Folder)
            ' The sub name is appended with no separator: class "Dialog_Color" with sub "1" gives
            ' "Dialog_Color1.NSD".
            StrRtn = Path.Combine(StrLocal_Folder, StrVal_ClassName & StrVal_SubName & ".NSD")
        Catch ex As Exception
        End Try
        Return StrRtn
    End Function

End Module
