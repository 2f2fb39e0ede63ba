' Builds file paths under the program's own folder and under the configured system data folder,
' then checks for, reads and writes the XML settings files kept there, and prepares the shared
' buffers for payment slips. Most paths are put together as base folder, then a subfolder name
' from GetSystemInfoFolder, then a file-name constant, so the existence checks and the read and
' write methods for one kind of file resolve to the same location. Read and write methods take
' their base from Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder, while the Is… checks take a
' folder argument. Every Try block except the one in WriteDenpyouNoInfo discards exceptions and
' falls back to Nothing or False.
Option Strict Off
Option Explicit On
Imports CYRIBEXSystemTable
Imports CYRIBEXSystemTableWrite
Imports System.IO
Partial Module Mdl_SystemMain

#Region "システム"


    ''' <summary>
    ''' 管理台帳登録プログラム起動処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RunKanriPg(Optional ByVal IntVal_SetDataFolderMsgNo As Integer = 0)
        ' Any exception, including one raised while showing the dialog or starting the process, is
        ' caught and discarded, so callers get no sign of failure.
        Try

            Dim strKanriInProgramName As String = Mdl_SystemMain.GetKanriPgPathName()
            Dim strMsg As String = Nothing
            ' Number 0, the default, starts the message with a "data folder not set" line, and 1
            ' adds nothing. Any other value leaves strMsg as Nothing, which the &= below treats as
            ' an empty string.
            Select Case IntVal_SetDataFolderMsgNo
                Case 0
                    strMsg = "データ用フォルダーが設定されていません。" + ControlChars.CrLf
                Case 1
                    strMsg = ""
            End Select

            ' GetKanriPgPathName returns Nothing unless the executable exists beside this program.
            ' A non-empty result therefore means the file was found and a Yes/No launch prompt is
            ' offered; otherwise only an error box is shown.
            If Not String.IsNullOrEmpty(strKanriInProgramName) Then
                strMsg &= "管理台帳登録で先にデータ用フォルダーを登録後に起動してください。" + ControlChars.CrLf
                strMsg &= ControlChars.CrLf
                strMsg &= "管理台帳登録を起動します。" + ControlChars.CrLf
                strMsg &= "よろしいですか？"
                If Mdl_Msg.CYRIBEXMsgBox(strMsg, _
                                    MessageBoxButtons.YesNo, _
                                    Nothing, _
                                    MessageBoxIcon.Exclamation, _
                                    MessageBoxDefaultButton.Button1, _
                                    Nothing) = Windows.Forms.DialogResult.Yes Then
                    ' The program is started without waiting for it and without checking the
                    ' returned process.
                    System.Diagnostics.Process.Start(strKanriInProgramName)
                End If

            Else
                strMsg &= "管理台帳登録で先にデータ用フォルダーを登録後に起動してください。"
                Call Mdl_Msg.CYRIBEXMsgBox(strMsg, _
                                    MessageBoxButtons.OK, _
                                    Nothing, _
                                    MessageBoxIcon.Error, _
                                    MessageBoxDefaultButton.Button1, _
                                    Nothing)
            End If
        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Returns the program folder joined with StrMdl_ProgramName_KanriIn, but only when that file
    ''' exists. It returns Nothing when the file is absent or when any step throws.
    ''' </summary>
    Friend Function GetKanriPgPathName() As String
        Dim strRtn As String = Nothing
        Try
            Using clsFile As New CYRIBEXFile
                strRtn = clsFile.GetMyPath()
                ' A separator is added only when it is missing, so "C:\App" and "C:\App\" both
                ' give "C:\App\" followed by the program name, with no doubled separator.
                If Not strRtn.EndsWith(Path.DirectorySeparatorChar) Then
                    strRtn = strRtn + Path.DirectorySeparatorChar
                End If
                strRtn = strRtn + Mdl_SystemMain.StrMdl_ProgramName_KanriIn

                ' Clearing the path here lets RunKanriPg use a non-empty result as a "file found"
                ' test.
                If Not clsFile.IsFile(strRtn) Then
                    strRtn = Nothing
                End If
            End Using

        Catch ex As Exception
        Finally
        End Try
        Return strRtn
    End Function

    ''' <summary>
    ''' キー操作一覧用ヘルプファイルのフルパスを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetKeyHelpFileName() As String
        ' Unlike GetKanriPgPathName, this never checks that the help file exists. The built path
        ' is returned either way, and Nothing comes back only if an exception occurs.
        Dim strRtn As String = Nothing
        Try

            Using clsFile As New CYRIBEXFile
                strRtn = clsFile.GetMyPath
                If Not strRtn.EndsWith(Path.DirectorySeparatorChar) Then
                    strRtn = strRtn + Path.DirectorySeparatorChar
                End If
                strRtn = strRtn + StrMdl_KeyListHelp

            End Using

        Catch ex As Exception

        Finally

        End Try
        Return strRtn
    End Function

    ''' <summary>
    ''' 指定フォルダーにシステム設定ファイルが存在するか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsSystemIniFile(ByVal StrVal_Folder As String) As Boolean
        ' A folder that is Nothing or empty gives False without touching the file system.
        ' Otherwise the result is whether the folder contains StrPub_SystemIniFileName directly.
        Dim blnRtn As Boolean = False
        Try
            Dim strFile As String = StrVal_Folder
            If Not String.IsNullOrEmpty(strFile) Then
                If Not strFile.EndsWith(Path.DirectorySeparatorChar) Then
                    strFile = strFile + Path.DirectorySeparatorChar
                End If
                strFile = strFile + Mdl_Common.StrPub_SystemIniFileName
                Using clsFile As New CYRIBEXFile
                    blnRtn = clsFile.IsFile(strFile)
                End Using
            End If
        Catch ex As Exception

        End Try
        Return blnRtn
    End Function

    ''' <summary>
    ''' Plain accessors that hand back module-level name constants; no path is built and nothing is
    ''' checked.
    ''' </summary>
    Public Function GetSeikyuPrinterInfoName() As String
        Return StrMdl_SeikyuPrinterInfoFileName
    End Function

    Public Function GetSeikyuPrintInfoFolder() As String
        Return StrMdl_SeikyuPrintInfoFolderName
    End Function

    ''' <summary>
    ''' システム情報フォルダー名を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSystemInfoFolder(ByVal IntVal_FolderNo As Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No) As String
        ' Maps a folder number to the fixed subfolder name used by the path builders in the
        ' regions below. Any value not listed returns Nothing.
        Dim strRtn As String = Nothing
        Try
            Select Case IntVal_FolderNo
                Case Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_InputInfo
                    strRtn = "InputInfo"
                Case Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Customer
                    strRtn = "Customer"
                Case Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Goods
                    strRtn = "Goods"
                Case Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Nyuukin
                    strRtn = "Nyuukin"
                Case Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Denpyou
                    strRtn = "Denpyou"
                Case Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Zip
                    strRtn = "ZipCode"
                Case Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Other
                    strRtn = "Other"
                Case Else
            End Select
        Catch ex As Exception

        End Try
        Return strRtn
    End Function


#End Region


#Region "伝票番号"

    ''' <summary>
    ''' 伝票番号情報ファイルが存在するか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsDenpyouNoInfo(ByVal StrVal_FileName As String, ByVal IntVal_SaikenStyle As CYRIBEXSystemTableWrite.CYRIBEX_DENPYOU_SAIKEN_STYLE) As Boolean
        ' Looks for base folder, then the Denpyou subfolder, then the file for the given slip
        ' style. The base comes from the argument, whereas the read and write methods use the
        ' configured data folder. An empty argument gives False.
        Dim blnRtn As Boolean = False
        Try
            Dim strFile As String = StrVal_FileName
            If Not String.IsNullOrEmpty(strFile) Then
                Using clsFile As New CYRIBEXFile
                    strFile = clsFile.AddLastDirectorySeparatorChar(strFile)
                    ' Each part goes through AddLastDirectorySeparatorChar before the next one is
                    ' appended, matching the way ReadDenpyouNoInfo and WriteDenpyouNoInfo build
                    ' the same path.
                    strFile &= clsFile.AddLastDirectorySeparatorChar(GetSystemInfoFolder(Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Denpyou))
                    strFile &= GetDenpyouNoInfoName(IntVal_SaikenStyle)
                    blnRtn = clsFile.IsFile(strFile)
                End Using
            End If
        Catch ex As Exception

        End Try
        Return blnRtn
    End Function

    ''' <summary>
    ''' 伝票番号情報読込
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReadDenpyouNoInfo(ByRef ClsRef_DenpyouNoInfo As CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info, ByVal IntVal_SaikenStyle As CYRIBEXSystemTableWrite.CYRIBEX_DENPYOU_SAIKEN_STYLE)
        ' When the configured data folder is empty, nothing is read and the caller's object is
        ' left as it was passed in. The result of ReadXmlFile is not used, and exceptions are
        ' swallowed, so this Sub never tells the caller whether data was loaded.
        Dim strFile As String
        Try
            strFile = Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder
            If Not String.IsNullOrEmpty(strFile) Then
                Using clsFile As New CYRIBEXFile
                    strFile = clsFile.AddLastDirectorySeparatorChar(strFile)
                    strFile &= clsFile.AddLastDirectorySeparatorChar(GetSystemInfoFolder(Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Denpyou))
                    strFile &= GetDenpyouNoInfoName(IntVal_SaikenStyle)
                    Using clsXml As New CYRIBEXFile.CYRIBEXXmlFile
                        clsXml.ReadXmlFile(strFile, GetType(CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info), ClsRef_DenpyouNoInfo)
                    End Using
                End Using
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 伝票番号情報書込
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub WriteDenpyouNoInfo(ByVal ClsVal_DenpyouNoInfo As CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info, ByVal IntVal_SaikenStyle As CYRIBEXSystemTableWrite.CYRIBEX_DENPYOU_SAIKEN_STYLE)
        ' Failures here reach the caller. A False from WriteXmlFile becomes an IOException that
        ' names the path, and the Catch rethrows every exception. Callers must handle errors, and
        ' no empty-folder check is made first.
        Try
            Dim strFile As String = Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder
            Using clsFile As New CYRIBEXFile
                strFile = clsFile.AddLastDirectorySeparatorChar(strFile)
                strFile &= clsFile.AddLastDirectorySeparatorChar(GetSystemInfoFolder(Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Denpyou))
                strFile &= GetDenpyouNoInfoName(IntVal_SaikenStyle)
                Using clsXml As New CYRIBEXFile.CYRIBEXXmlFile
                    If clsXml.WriteXmlFile(strFile, GetType(CYRIBEXSystemTable.CYRIBEXDenpyouNo_Info), ClsVal_DenpyouNoInfo) = False Then
                        Throw New IOException("Slip number file could not be written: " & strFile)
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The four slip styles map to four file-name constants. Any other style returns Nothing, so
    ''' the callers above append nothing after the Denpyou subfolder.
    ''' </summary>
    Private Function GetDenpyouNoInfoName(ByVal IntVal_SaikenStyle As CYRIBEXSystemTableWrite.CYRIBEX_DENPYOU_SAIKEN_STYLE) As String
        Dim strRtn As String = Nothing
        Try
            Select Case IntVal_SaikenStyle
                Case CYRIBEXSystemTableWrite.CYRIBEX_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    strRtn = StrMdl_Uriage_DenpyouNoInfoFileName
                Case CYRIBEXSystemTableWrite.CYRIBEX_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                    strRtn = StrMdl_Nyukin_DenpyouNoInfoFileName
                Case CYRIBEXSystemTableWrite.CYRIBEX_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                    strRtn = StrMdl_Siire_DenpyouNoInfoFileName
                Case CYRIBEXSystemTableWrite.CYRIBEX_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                    strRtn = StrMdl_Siharai_DenpyouNoInfoFileName
                Case Else
            End Select
        Catch ex As Exception

        End Try
        Return strRtn
    End Function


#End Region


#Region "自社"

    ''' <summary>
    ''' 自社情報ファイルが存在するか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsMyCompanyInfo(ByVal StrVal_FolderName As String) As Boolean
        ' The company information file sits directly in the given folder, not in one of the
        ' GetSystemInfoFolder subfolders. A folder that is Nothing or empty gives False.
        Dim blnRtn As Boolean = False
        Try
            Dim strFile As String = StrVal_FolderName
            If Not String.IsNullOrEmpty(strFile) Then
                Using clsFile As New CYRIBEXFile
                    strFile = clsFile.AddLastDirectorySeparatorChar(strFile) + StrMdl_MyCompanyInfoFileName
                    blnRtn = clsFile.IsFile(strFile)
                End Using
            End If
        Catch ex As Exception

        End Try
        Return blnRtn
    End Function

    ''' <summary>
    ''' Returns the result of ReadXmlFile, with the type fixed to CYRIBEXMyCompany_Info. No
    ''' empty-folder check is made here, while Write_MyCompanyInfo returns False for an empty
    ''' folder. Any exception gives False.
    ''' </summary>
    Public Function Read_MyCompanyInfo(ByRef ClsRef_Info As Object) As Boolean
        Dim blnRtn As Boolean = False
        Try
            Dim strFile As String = Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder
            Using clsFile As New CYRIBEXFile
                strFile = clsFile.AddLastDirectorySeparatorChar(strFile) + StrMdl_MyCompanyInfoFileName
                Using clsXml As New CYRIBEXFile.CYRIBEXXmlFile
                    blnRtn = clsXml.ReadXmlFile(strFile, GetType(CYRIBEXSystemTable.CYRIBEXMyCompany_Info), ClsRef_Info)
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return blnRtn
    End Function

    ''' <summary>
    ''' Adds the separator with its own EndsWith check rather than CYRIBEXFile, and returns False
    ''' when the data folder is empty or an exception occurs. Otherwise it returns the result of
    ''' WriteXmlFile.
    ''' </summary>
    Public Function Write_MyCompanyInfo(ByVal ClsVal_Info As Object) As Boolean
        Dim blnRtn As Boolean = False
        Try
            Dim strFile As String = Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder
            If Not String.IsNullOrEmpty(strFile) Then
                If Not strFile.EndsWith(Path.DirectorySeparatorChar) Then
                    strFile = strFile + Path.DirectorySeparatorChar
                End If
                strFile = strFile + StrMdl_MyCompanyInfoFileName
                Using clsXml As New CYRIBEXFile.CYRIBEXXmlFile
                    blnRtn = clsXml.WriteXmlFile(strFile, GetType(CYRIBEXSystemTable.CYRIBEXMyCompany_Info), ClsVal_Info)
                End Using
            End If
        Catch ex As Exception

        End Try
        Return blnRtn
    End Function

#End Region


#Region "得意先グループ"

    ''' <summary>
    ''' 得意先グループ情報ファイルが存在するか
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsCustomerGroupInfo(ByVal StrVal_FolderName As String) As Boolean
        ' Checks for folder, then the Customer subfolder, then the customer group file. This is
        ' the same layout that Read_CustomerGroupInfo and Write_CustomerGroupInfo use under the
        ' configured data folder.
        Dim blnRtn As Boolean = False
        Try
            Dim strFile As String = StrVal_FolderName
            If Not String.IsNullOrEmpty(strFile) Then
                Using clsFile As New CYRIBEXFile
                    strFile = clsFile.AddLastDirectorySeparatorChar(strFile)
                    strFile &= clsFile.AddLastDirectorySeparatorChar(GetSystemInfoFolder(Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Customer))
                    strFile &= StrMdl_CustomerGroupInfoFileName
                    blnRtn = clsFile.IsFile(strFile)
                End Using
            End If
        Catch ex As Exception

        End Try
        Return blnRtn
    End Function

    ''' <summary>
    ''' Returns the result of ReadXmlFile as the type CYRIBEXCustomerGroup_Info, or False on an
    ''' exception. The configured data folder is used without an empty check.
    ''' </summary>
    Public Function Read_CustomerGroupInfo(ByRef ClsRef_Info As Object) As Boolean
        Dim blnRtn As Boolean = False
        Try
            Dim strFile As String = Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder
            Using clsFile As New CYRIBEXFile
                strFile = clsFile.AddLastDirectorySeparatorChar(strFile)
                strFile &= clsFile.AddLastDirectorySeparatorChar(GetSystemInfoFolder(Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Customer))
                strFile &= StrMdl_CustomerGroupInfoFileName
                Using clsXml As New CYRIBEXFile.CYRIBEXXmlFile
                    blnRtn = clsXml.ReadXmlFile(strFile, GetType(CYRIBEXSystemTable.CYRIBEXCustomerGroup_Info), ClsRef_Info)
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return blnRtn
    End Function

    ''' <summary>
    ''' Writes to the same Customer subfolder path that Read_CustomerGroupInfo reads from, so a
    ''' value written here is what the next read loads. It returns False on an exception.
    ''' </summary>
    Public Function Write_CustomerGroupInfo(ByVal ClsVal_Info As Object) As Boolean
        Dim blnRtn As Boolean = False
        Try
            Dim strFile As String = Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder
            Using clsFile As New CYRIBEXFile
                strFile = clsFile.AddLastDirectorySeparatorChar(strFile)
                strFile &= clsFile.AddLastDirectorySeparatorChar(GetSystemInfoFolder(Mdl_SystemMain.CYRIBEX_SystemInfoFolder_No.Info_Customer))
                strFile &= StrMdl_CustomerGroupInfoFileName
                Using clsXml As New CYRIBEXFile.CYRIBEXXmlFile
                    blnRtn = clsXml.WriteXmlFile(strFile, GetType(CYRIBEXSystemTable.CYRIBEXCustomerGroup_Info), ClsVal_Info)
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return blnRtn
    End Function

#End Region


#Region "入金伝票"

    '入金伝票データ

    '定数

    ''' <summary>
    ''' 入金伝票初期化
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Init_NyukinDenpyou(ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.CYRIBEX_DenpyouKindCtrlInfo)
        ' Prepares a slip-kind control object for payment slips. It clears the structure folder
        ' and resets the kind, fills the shared header and detail buffers if they are missing, and
        ' resets the print-run info. It then gives both read-info objects a CSV setup sized to the
        ' payment table. Exceptions are swallowed, so a failure partway leaves the later steps
        ' undone.
        Dim clsDenpyoInfo As CYRIBEX_DenpyoDataInfo = Nothing
        Try
            Dim intDStyle As Integer
            Dim intCnt As Integer
            Dim intLoop As Integer

            clsDenpyoInfo = New CYRIBEX_DenpyoDataInfo
            intDStyle = CstIntPub_DStyle_NyukinDenpyou
            ' The folder is cleared before Init_DenpyouKind runs, so that call always sees it as
            ' Nothing.
            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = Nothing
            Call Init_DenpyouKind(ClsRef_DKind)

            ' The shared header and detail buffers are created only when Nothing. Calling this
            ' again keeps the existing objects and their contents rather than replacing them.
            If ClsPub_NyukinDenpyou_Header_Data Is Nothing Then
                ClsPub_NyukinDenpyou_Header_Data = New CYRIBEXSystemTable.CYRIBEXTbl_NyuukinDenpyou
            End If
            If ClsPub_NyukinDenpyou_Meisai_Data Is Nothing Then
                ' ReDim with an upper bound of 5 creates six slots, indexes 0 to 5. The loop fills
                ' each one so that no slot is left as Nothing.
                ReDim ClsPub_NyukinDenpyou_Meisai_Data(5)
                For intCnt = 0 To ClsPub_NyukinDenpyou_Meisai_Data.Length - 1
                    ClsPub_NyukinDenpyou_Meisai_Data(intCnt) = New CYRIBEXSystemTable.CYRIBEXTbl_NyuukinMeisai
                Next
            End If

            Call Init_DenpyouPRunInfo(intDStyle)

            ' Makes two passes: pass 0 prepares Cls_Read_InitFileInfo and pass 1 prepares
            ' Cls_Read_FileInfo. Each object is created only if missing and is then set up through
            ' the same Init_CSVInfo call.
            For intLoop = 0 To 1
                Dim clsReadInfo As CYRIBEX_Denpyo_ReadData_Info = Nothing
                Select Case intLoop
                    Case 0
                        If ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New CYRIBEX_Denpyo_ReadData_Info
                        End If
                        clsReadInfo = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If ClsRef_DKind.Cls_Read_FileInfo Is Nothing Then
                            ClsRef_DKind.Cls_Read_FileInfo = New CYRIBEX_Denpyo_ReadData_Info
                        End If
                        clsReadInfo = ClsRef_DKind.Cls_Read_FileInfo
                End Select
                ' When ClsPub_SystemTableWrite is Nothing, the read-info objects still exist but
                ' are not set up for CSV. Otherwise the field count passed in is the table's
                ' maximum across all indexes, with normal header and footer style.
                If Mdl_Common.ClsPub_SystemTableWrite IsNot Nothing Then
                    Call Init_CSVInfo(clsReadInfo, _
                                      intDStyle, _
                                      Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEXSystemTable.TableNo.Tbl_NyukinDenpyou, _
                                                                                                0, _
                                                                                                CYRIBEXSystemTableWrite.CYRIBEX_MAX_INDEX_STYLE.Style_All, _
                                                                                                CYRIBEXSystemTableWrite.CYRIBEX_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal), _
                                      Nothing)
                End If
            Next
        Catch ex As Exception

        Finally
            clsDenpyoInfo = Nothing
        End Try
    End Sub

#End Region



End Module
