Option Explicit On

Imports SyneLin
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' Loads and saves the menu definition as XML through XmlSerializer on
''' CYRIBEXMenu.CYRIBEXMenuInfo.
''' </summary>
Module Mdl_MenuMain
    ''' <summary>Menuファイルを読込む</summary>
    Public Function Read_MenuInfo(ByRef ClsRef_MenuInfo As CYRIBEXMenu.CYRIBEXMenuInfo,
                                  Optional StrVal_FileName As String = Nothing, Optional IntVal_LicenseNo As Integer = -1) As Boolean
        Read_MenuInfo = False
        Try
            Dim StrWk_FileName As String = StrVal_FileName
            If String.IsNullOrEmpty(StrWk_FileName) Then
                StrWk_FileName = Application.StartupPath & System.IO.Path.DirectorySeparatorChar
                StrWk_FileName = StrWk_FileName & GetFileNameOnly(Application.ExecutablePath)
                ' Keeps the base path without the license suffix as a fallback. With license
                ' number 3 the code tries "<name>.3.Menu" first, and uses "<name>.Menu" only when
                ' the numbered file is absent and the plain one exists.
                Dim StrWk_FileName2 As String = StrWk_FileName.Clone

                If IntVal_LicenseNo <> -1 Then
                    StrWk_FileName = StrWk_FileName & "." & IntVal_LicenseNo.ToString
                End If

                StrWk_FileName = StrWk_FileName & ".Menu"
                StrWk_FileName2 = StrWk_FileName2 & ".Menu"
                Using CYRIBEXWk_File As New CYRIBEXFile
                    If Not CYRIBEXWk_File.IsFile(StrWk_FileName) Then
                        If CYRIBEXWk_File.IsFile(StrWk_FileName2) Then
                            StrWk_FileName = StrWk_FileName2.Clone
                        End If
                    End If
                End Using

            End If


            If Not String.IsNullOrEmpty(StrWk_FileName) AndAlso File.Exists(StrWk_FileName) Then
                Dim Xml As New XmlSerializer(GetType(CYRIBEXMenu.CYRIBEXMenuInfo))
                ' Read and parse errors make the function return False. If the caller passed Nothing, a fresh empty
                ' instance has already been assigned, so a failed parse still leaves a non-null
                ' object.
                Try
                    Using fs As New FileStream(StrWk_FileName, FileMode.Open, FileAccess.Read)
                        ' An empty file skips deserialization and leaves the caller's object as it
                        ' was.
                        If fs.Length <> 0 Then  'サイズが0なら初期化
                            If ClsRef_MenuInfo Is Nothing Then
                                ClsRef_MenuInfo = New CYRIBEXMenu.CYRIBEXMenuInfo
                            End If
                            ClsRef_MenuInfo = Xml.Deserialize(fs)
                        End If
                        fs.Close()
                    End Using
                Catch ex As Exception
                    Return False
                End Try
                Xml = Nothing
                Read_MenuInfo = True
            Else
                MsgBox(StrWk_FileName)
            End If
            ' True is returned when the file was read, and also after a missing file has
            ' only had its path shown.
            Read_MenuInfo = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>Menuファイルに書き込む </summary>
    Public Function Write_MenuInfo(ByVal ClsVal_MenuInfo As CYRIBEXMenu.CYRIBEXMenuInfo, StrVal_FileName As String) As Boolean
        Write_MenuInfo = False
        Try
            Dim StrWk_AddPath As String = StrVal_FileName
            Dim IntWk_Idx As Integer = StrWk_AddPath.LastIndexOf(System.IO.Path.DirectorySeparatorChar)
            If IntWk_Idx <> -1 Then
                StrWk_AddPath = StrWk_AddPath.Substring(0, IntWk_Idx)
            End If
            If Not Directory.Exists(StrWk_AddPath) Then
                Directory.CreateDirectory(StrWk_AddPath)
            End If
            Dim Xml As New XmlSerializer(GetType(CYRIBEXMenu.CYRIBEXMenuInfo))
            Try
                ' The menu is serialized in memory first; FileMode.Create then truncates an
                ' existing menu file before the new content is written.
                Using ms As New MemoryStream
                    Xml.Serialize(ms, ClsVal_MenuInfo)
                    Using fs As New FileStream(StrVal_FileName, FileMode.Create)
                        ms.WriteTo(fs)
                        fs.Close()
                    End Using
                End Using
            Catch ex As Exception
                Return False
            End Try
            Xml = Nothing
            ' Serialization or write errors return False from the inner Try; the outer Try
            ' covers the path and directory steps.
            Write_MenuInfo = True
        Catch ex As Exception
        End Try
    End Function

End Module
