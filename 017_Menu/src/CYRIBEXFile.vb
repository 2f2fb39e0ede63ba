Option Explicit On

Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' ファイル・フォルダの操作(呼び出し側が使う機能だけ)
''' NSDFile の名前でも使う(Menu.vbproj の Import で同じクラスを指す)。
''' </summary>
Public Class CYRIBEXFile
    Implements IDisposable

    ''' <summary>解放</summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
    End Sub

    ''' <summary>実行ファイルのフォルダ(最後の区切り文字なし)</summary>
    Public Function GetMyPath() As String
        ' StartupPath goes through DeleteLastDirectorySeparatorChar, so a trailing separator is
        ' removed but a root such as "C:\" stays as is; any exception leaves the result as
        ' Nothing.
        GetMyPath = Nothing
        Try
            GetMyPath = DeleteLastDirectorySeparatorChar(System.Windows.Forms.Application.StartupPath)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>実行ファイルの名前(拡張子なし)</summary>
    Public Function GetMyExeName() As String
        ' The result is the bare name of the running executable, e.g. "C:\Apps\Menu.exe" gives
        ' "Menu", or Nothing if reading it throws.
        GetMyExeName = Nothing
        Try
            GetMyExeName = Path.GetFileNameWithoutExtension(System.Windows.Forms.Application.ExecutablePath)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>最後にフォルダの区切り文字をつける(ついていればそのまま)</summary>
    Public Function AddLastDirectorySeparatorChar(ByVal StrVal_Path As String) As String
        ' Nothing and "" are returned unchanged, so an empty path never becomes a lone separator.
        AddLastDirectorySeparatorChar = StrVal_Path
        Try
            If String.IsNullOrEmpty(StrVal_Path) Then
                Exit Try
            End If
            ' Only Path.DirectorySeparatorChar is checked, so "C:\Data" becomes "C:\Data\" while
            ' "C:\Data\" comes back the same.
            If Not StrVal_Path.EndsWith(Path.DirectorySeparatorChar) Then
                AddLastDirectorySeparatorChar = StrVal_Path & Path.DirectorySeparatorChar
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>最後のフォルダの区切り文字を取る</summary>
    Public Function DeleteLastDirectorySeparatorChar(ByVal StrVal_Path As String) As String
        DeleteLastDirectorySeparatorChar = StrVal_Path
        Try
            If String.IsNullOrEmpty(StrVal_Path) Then
                Exit Try
            End If
            ' The loop strips repeated trailing separators one at a time, e.g. "C:\Data\\" gives
            ' "C:\Data". It stops at length 1 so "\" survives, and it stops at a volume root so
            ' "C:\" is kept.
            Dim StrWk_Path As String = StrVal_Path
            ' ルート(「\」や「C:\」)は残す
            Do While StrWk_Path.Length > 1 AndAlso StrWk_Path.EndsWith(Path.DirectorySeparatorChar) _
                AndAlso Not StrWk_Path.EndsWith(Path.VolumeSeparatorChar & Path.DirectorySeparatorChar)
                StrWk_Path = StrWk_Path.Substring(0, StrWk_Path.Length - 1)
            Loop
            DeleteLastDirectorySeparatorChar = StrWk_Path
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>ファイルがあるか</summary>
    Public Function IsFile(ByVal StrVal_FileName As String) As Boolean
        ' False covers empty input, a missing file, and any exception; File.Exists is also false
        ' when the path names a folder.
        IsFile = False
        Try
            If String.IsNullOrEmpty(StrVal_FileName) Then
                Exit Try
            End If
            IsFile = File.Exists(StrVal_FileName)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>フォルダがあるか</summary>
    Public Function IsFolder(ByVal StrVal_FolderName As String) As Boolean
        ' Same pattern as IsFile but for folders; a path naming a file gives False.
        IsFolder = False
        Try
            If String.IsNullOrEmpty(StrVal_FolderName) Then
                Exit Try
            End If
            IsFolder = Directory.Exists(StrVal_FolderName)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>フォルダを作る(途中のフォルダも作る、あればそのまま)</summary>
    Public Function CreateFolder(ByVal StrVal_FolderName As String) As Boolean
        CreateFolder = False
        Try
            If String.IsNullOrEmpty(StrVal_FolderName) Then
                Exit Try
            End If
            ' The result is True both when the folder is made and when it already exists.
            ' CreateDirectory also builds any missing parent folders. Empty input or an exception
            ' gives False.
            If Not Directory.Exists(StrVal_FolderName) Then
                Directory.CreateDirectory(StrVal_FolderName)
            End If
            CreateFolder = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>ファイルを削除する(無ければ何もしない)</summary>
    Public Function DeleteFile(ByVal StrVal_FileName As String) As Boolean
        DeleteFile = False
        Try
            ' No empty check is needed because File.Exists is false for Nothing or "". A missing
            ' file therefore still returns True, meaning "the file is gone".
            If File.Exists(StrVal_FileName) Then
                ' Attributes are reset to Normal first, because File.Delete refuses a read-only
                ' file.
                File.SetAttributes(StrVal_FileName, FileAttributes.Normal)
                File.Delete(StrVal_FileName)
            End If
            DeleteFile = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>パスからファイル名(拡張子つき)を返す</summary>
    Public Function GetFileName(ByVal StrVal_FullPath As String) As String
        ' "C:\a\b.txt" gives "b.txt", and a path ending in a separator gives "". Nothing is
        ' returned when Path.GetFileName throws.
        GetFileName = Nothing
        Try
            GetFileName = Path.GetFileName(StrVal_FullPath)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>ファイルの大きさ(バイト)、無ければ -1</summary>
    Public Function GetFileSize(ByVal StrVal_FileName As String) As Long
        ' -1 means missing or unreadable, so it cannot be confused with 0, a real empty file.
        ' FileInfo.Exists is false for a folder, and the FileInfo constructor throws on an empty
        ' path, which also leaves -1.
        GetFileSize = -1
        Try
            Dim ClsWk_Info As New FileInfo(StrVal_FileName)
            If ClsWk_Info.Exists Then
                GetFileSize = ClsWk_Info.Length
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>パスをフォルダ・名前・拡張子(点なし)に分ける</summary>
    Public Function DecompositionFileName(ByVal StrVal_FullPath As String, ByRef StrRef_Folder As String,
                                          ByRef StrRef_Name As String, ByRef StrRef_Extension As String) As Boolean
        ' All three outputs are cleared first, so after a failure the caller sees Nothing rather
        ' than older values.
        DecompositionFileName = False
        StrRef_Folder = Nothing
        StrRef_Name = Nothing
        StrRef_Extension = Nothing
        Try
            StrRef_Folder = Path.GetDirectoryName(StrVal_FullPath)
            StrRef_Name = Path.GetFileNameWithoutExtension(StrVal_FullPath)
            ' Worked case: "C:\Data\photo.jpg" gives "C:\Data", "photo" and ".jpg", and the dot is
            ' removed below to leave "jpg". With no extension the value is "" and stays "".
            StrRef_Extension = Path.GetExtension(StrVal_FullPath)
            If Not String.IsNullOrEmpty(StrRef_Extension) AndAlso StrRef_Extension.StartsWith(".") Then
                StrRef_Extension = StrRef_Extension.Substring(1)
            End If
            DecompositionFileName = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>画像ファイルを読む(ファイルをロックしないように複製する)</summary>
    Public Function ReadImageFile(ByVal StrVal_FileName As String, ByRef BmpRef_Image As Bitmap) As Boolean
        ReadImageFile = False
        Try
            ' FileShare.ReadWrite lets the file open even while another process has it open for
            ' writing.
            Using fs As New FileStream(StrVal_FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using ImgWk_Image As Image = Image.FromStream(fs)
                    ' Image.FromStream needs its stream to stay open while the image lives.
                    ' Copying into a new Bitmap lets both Using blocks close the stream and free
                    ' the file. BmpRef_Image is only set on success.
                    BmpRef_Image = New Bitmap(ImgWk_Image)
                End Using
            End Using
            ReadImageFile = True
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' INIファイルから値を読む([セクション] の キー=値)
    ''' </summary>
    Public Function GetProfileStr(ByVal StrVal_IniFile As String, ByVal StrVal_Section As String,
                                  ByVal StrVal_Key As String, ByRef StrRef_Value As String) As Boolean
        GetProfileStr = False
        Try
            If Not File.Exists(StrVal_IniFile) Then
                Exit Try
            End If
            Dim BlnWk_Section As Boolean = False
            ' Lines are decoded with Encoding.Default, so the file must be saved in that encoding.
            For Each StrWk_Line As String In File.ReadAllLines(StrVal_IniFile, System.Text.Encoding.Default)
                Dim StrWk_Trim As String = StrWk_Line.Trim
                If StrWk_Trim.StartsWith("[") AndAlso StrWk_Trim.EndsWith("]") Then
                    ' Each header line resets the flag, so keys are matched only between a
                    ' matching header and the next one. Lines before the first header are ignored.
                    ' "[ Menu ]" matches "menu" because the inside is trimmed and compared
                    ' case-insensitively.
                    BlnWk_Section = String.Equals(StrWk_Trim.Substring(1, StrWk_Trim.Length - 2).Trim, StrVal_Section, StringComparison.OrdinalIgnoreCase)
                ElseIf BlnWk_Section Then
                    Dim IntWk_Idx As Integer = StrWk_Trim.IndexOf("="c)
                    ' Idx > 0 skips lines without "=" and lines that start with "=". The split is
                    ' at the first "=", so "Title = a=b" gives key "Title" and value "a=b". The
                    ' first match wins, and StrRef_Value is left untouched when nothing matches.
                    If IntWk_Idx > 0 AndAlso String.Equals(StrWk_Trim.Substring(0, IntWk_Idx).Trim, StrVal_Key, StringComparison.OrdinalIgnoreCase) Then
                        StrRef_Value = StrWk_Trim.Substring(IntWk_Idx + 1).Trim
                        GetProfileStr = True
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>XMLファイルを読む(CYRIBEXXmlFile.ReadXmlFile と同じ)</summary>
    Public Function ReadXmlFile(ByVal StrVal_FileName As String, ByVal TypVal_Type As System.Type, ByRef ObjRef_Data As Object) As Boolean
        ' A new helper is created per call, and its Dispose does nothing, so the Using only scopes
        ' the instance.
        Using ClsWk_Xml As New CYRIBEXXmlFile
            ReadXmlFile = ClsWk_Xml.ReadXmlFile(StrVal_FileName, TypVal_Type, ObjRef_Data)
        End Using
    End Function

    ''' <summary>XMLファイルに書く(CYRIBEXXmlFile.WriteXmlFile と同じ)</summary>
    Public Function WriteXmlFile(ByVal StrVal_FileName As String, ByVal TypVal_Type As System.Type, ByVal ObjVal_Data As Object) As Boolean
        Using ClsWk_Xml As New CYRIBEXXmlFile
            WriteXmlFile = ClsWk_Xml.WriteXmlFile(StrVal_FileName, TypVal_Type, ObjVal_Data)
        End Using
    End Function

    ''' <summary>
    ''' XmlSerializer でクラスをファイルに読み書きする
    ''' </summary>
    Public Class CYRIBEXXmlFile
        Implements IDisposable

        ''' <summary>
        ''' Nothing is held, so Dispose is empty; it exists so the class can be used in Using
        ''' blocks.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>XMLファイルを読む(無い・読めなければ False で、渡された値はそのまま)</summary>
        Public Function ReadXmlFile(ByVal StrVal_FileName As String, ByVal TypVal_Type As System.Type, ByRef ObjRef_Data As Object) As Boolean
            ReadXmlFile = False
            Try
                If Not File.Exists(StrVal_FileName) Then
                    Exit Try
                End If
                Dim Xml As New XmlSerializer(TypVal_Type)
                Using fs As New FileStream(StrVal_FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    ' An empty file is treated as "no data" rather than being deserialized. Exit
                    ' Try inside Using still closes the stream, and the caller's object is kept
                    ' unchanged.
                    If fs.Length = 0 Then
                        Exit Try
                    End If
                    ' The result is typed Object, so the caller must cast it to TypVal_Type. On a
                    ' deserialize exception ObjRef_Data is not assigned.
                    ObjRef_Data = Xml.Deserialize(fs)
                End Using
                ReadXmlFile = True
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>XMLファイルに書く(フォルダが無ければ作る)</summary>
        Public Function WriteXmlFile(ByVal StrVal_FileName As String, ByVal TypVal_Type As System.Type, ByVal ObjVal_Data As Object) As Boolean
            WriteXmlFile = False
            Try
                ' A bare file name gives an empty folder, so nothing is created and the file is
                ' written relative to the current directory.
                Dim StrWk_Folder As String = Path.GetDirectoryName(StrVal_FileName)
                If Not String.IsNullOrEmpty(StrWk_Folder) AndAlso Not Directory.Exists(StrWk_Folder) Then
                    Directory.CreateDirectory(StrWk_Folder)
                End If
                Dim Xml As New XmlSerializer(TypVal_Type)
                ' FileMode.Create replaces any existing file, so the old contents are gone as soon
                ' as the stream opens.
                Using fs As New FileStream(StrVal_FileName, FileMode.Create, FileAccess.Write)
                    Xml.Serialize(fs, ObjVal_Data)
                End Using
                WriteXmlFile = True
            Catch ex As Exception
            End Try
        End Function
    End Class

    ''' <summary>NSDFile.NSDXmlFile の名前で呼ぶ側のため(同じもの)</summary>
    Public Class NSDXmlFile
        Inherits CYRIBEXXmlFile
    End Class

End Class
