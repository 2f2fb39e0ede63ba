' Finds, checks, reads and writes the settings files the menu keeps in its program folder and its
' system data folder: the management import program, the key list, the system settings file, the
' slip number files for each numbering style, own-company information and customer groups. Each
' path is built from a base folder that is made to end in a directory separator, then an optional
' sub-folder name from GetSystemInfoFolder, then a file name held in a module field. The Is…
' checks take the base folder as an argument, while the Read/Write pairs take it from
' ClsPub_PgInfo.Str_SystemDataFolder, so that field must be set before they are called. Most
' members catch their own exceptions and return Nothing or False; WriteDenpyouNoInfo instead
' rethrows. Init_NyukinDenpyou prepares the shared receipt-slip header, detail rows and
' read-settings holders.
Option Explicit On

Imports System.IO
Imports SyneLin
Imports Menu.NSDSystemTable


Partial Module Mdl_SystemMain
    '印刷設定情報のファイル名

    '印刷設定情報のあるフォルダー

    '伝票No設定情報ファイル名

    '自社情報ファイル

    '得意先グループ

    '管理処理(マスタ取込み処理)プログラム名

    'キーマップ一覧

    '入金伝票販売店別の伝票定型名

    '現在、表示している入金伝票データを保持する変数

#Region "定型倉庫最大数等定義"


    'システム管理で、各ＩＮＦＯをもつフォルダー
    Friend Function GetKanriPgPathName() As String

        ' Returns the full path of the management program in this program's own folder, or Nothing
        ' when that file is missing or any step throws. Example: if GetMyPath gives C:\App, a
        ' separator is added to make C:\App\ and StrMdl_ProgramName_KanriIn is appended.
        Dim StrRtn As String
        StrRtn = Nothing
        Try
            Using Cls_File As New CYRIBEXFile
                StrRtn = Cls_File.GetMyPath
                If (StrRtn.EndsWith(Path.DirectorySeparatorChar) = False) Then
                    StrRtn &= Path.DirectorySeparatorChar
                End If
                StrRtn &= StrMdl_ProgramName_KanriIn
                ' A missing file turns the result into Nothing instead of a path to a file that is
                ' not there.
                If (Cls_File.IsFile(StrRtn) = False) Then
                    StrRtn = Nothing
                End If
            End Using
        Catch ex As Exception

        End Try
        GetKanriPgPathName = StrRtn
    End Function


    'Key一覧ファイル名を返す
    Public Function GetKeyHelpFileName() As String
        ' Builds the key list path the same way as GetKanriPgPathName but does not check that the
        ' file exists, so the returned path can name a missing file.
        Dim StrRTN As String

        StrRTN = Nothing
        Try
            Using Cls_File As New CYRIBEXFile
                StrRTN = Cls_File.GetMyPath
                If (StrRTN.EndsWith(Path.DirectorySeparatorChar) = False) Then
                    StrRTN = StrRTN & Path.DirectorySeparatorChar
                End If
                StrRTN = StrRTN & StrMdl_KeyListHelp
            End Using
        Catch ex As Exception

        End Try

        Return StrRTN
    End Function

    'システム設定情報があるかどうか
    Public Function IsSystemIniFile(ByVal StrVal_Folder As String) As Boolean
        ' A Nothing or empty folder gives False without touching the disk. Example: D:\Sys becomes
        ' D:\Sys\ followed by StrPub_SystemIniFileName, and the result is whether that file
        ' exists.
        Dim BlnRtn As Boolean
        Dim StrWK As String
        BlnRtn = False
        Try
            StrWK = StrVal_Folder
            If (Not String.IsNullOrEmpty(StrWK)) Then
                If (StrWK.EndsWith(Path.DirectorySeparatorChar) = False) Then
                    StrWK = StrWK & Path.DirectorySeparatorChar
                End If
                StrWK = StrWK & StrPub_SystemIniFileName
                Using Cls_File As New CYRIBEXFile
                    BlnRtn = Cls_File.IsFile(StrWK)
                End Using
            End If
        Catch ex As Exception

        End Try
        Return BlnRtn
    End Function


    '伝票Noの各サーバによる採番情報があるかどうか
    Public Function IsDenpyouNoInfo(ByVal StrVal_FileName As String, ByVal IntVal_SaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE) As Boolean
        ' The argument is used as the base folder. The path tested is that folder, then the
        ' Denpyou sub-folder, then the file name chosen for the numbering style; an empty argument
        ' gives False.
        Dim BlnRtn As Boolean
        Dim StrWK As String
        BlnRtn = False
        Try
            StrWK = StrVal_FileName
            If (Not String.IsNullOrEmpty(StrWK)) Then
                Using Cls_File As New CYRIBEXFile
                    StrWK = Cls_File.AddLastDirectorySeparatorChar(StrWK)
                    StrWK = StrWK & Cls_File.AddLastDirectorySeparatorChar(GetSystemInfoFolder(CYRIBEX_SystemInfoFolder_No.Info_Denpyou))
                    StrWK = StrWK & GetDenpyouNoInfoName(IntVal_SaikenStyle)
                    BlnRtn = Cls_File.IsFile(StrWK)
                End Using
            End If
        Catch ex As Exception

        End Try
        Return BlnRtn
    End Function


    '伝票Noの各サーバによる採番し、その最大値のファイル
    Public Sub ReadDenpyouNoInfo(ByRef ClsRef_DenpyouNoInfo As CYRIBEXDenpyouNo_Info, ByVal IntVal_SaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE)
        ' Delivers its result only through ClsRef_DenpyouNoInfo. When the system data folder is
        ' empty nothing is read and the argument is left as passed in, and any exception is caught
        ' here.
        Try
            Dim StrFileName As String
            StrFileName = ClsPub_PgInfo.Str_SystemDataFolder
            If (Not String.IsNullOrEmpty(StrFileName)) Then
                Using Cls_File As New CYRIBEXFile
                    StrFileName = Cls_File.AddLastDirectorySeparatorChar(StrFileName)
                    StrFileName = StrFileName & Cls_File.AddLastDirectorySeparatorChar(GetSystemInfoFolder(CYRIBEX_SystemInfoFolder_No.Info_Denpyou))
                    StrFileName = StrFileName & GetDenpyouNoInfoName(IntVal_SaikenStyle)

                    Using Cls_XML As New CYRIBEXFile.CYRIBEXXmlFile
                        Cls_XML.ReadXmlFile(StrFileName, GetType(CYRIBEXDenpyouNo_Info), ClsRef_DenpyouNoInfo)
                    End Using
                End Using
            End If
        Catch ex As Exception

        End Try
    End Sub


    '伝票Noの各サーバによる採番し、その最大値のファイル
    Public Sub WriteDenpyouNoInfo(ByVal ClsVal_DenpyouNoInfo As CYRIBEXDenpyouNo_Info, ByVal IntVal_SaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE)
        ' Unlike the other writers, failures reach the caller: a False from WriteXmlFile becomes
        ' an IOException that names the path, and the Catch passes every exception on.
        Try
            Dim StrFileName As String
            StrFileName = ClsPub_PgInfo.Str_SystemDataFolder
            Using Cls_File As New CYRIBEXFile
                StrFileName = Cls_File.AddLastDirectorySeparatorChar(StrFileName)
                StrFileName = StrFileName & Cls_File.AddLastDirectorySeparatorChar(GetSystemInfoFolder(CYRIBEX_SystemInfoFolder_No.Info_Denpyou))
                StrFileName = StrFileName & GetDenpyouNoInfoName(IntVal_SaikenStyle)
                Using Cls_XML As New CYRIBEXFile.CYRIBEXXmlFile
                    If (Cls_XML.WriteXmlFile(StrFileName, GetType(CYRIBEXDenpyouNo_Info), ClsVal_DenpyouNoInfo) = False) Then
                        Throw New IOException("Slip number file could not be written: " & StrFileName)
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' A bare Throw keeps the original exception and its stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Maps the four numbering styles (sales, receipts, purchases, payments) to their file-name
    ''' fields; any other value, or an exception, returns Nothing.
    ''' </summary>
    Private Function GetDenpyouNoInfoName(ByVal IntVal_SaikenStyle As CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE) As String
        Dim StrFileName As String
        StrFileName = Nothing
        Try
            Select Case IntVal_SaikenStyle
                Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    StrFileName = StrMdl_Uriage_DenpyouNoInfoFileName
                Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                    StrFileName = StrMdl_Nyukin_DenpyouNoInfoFileName
                Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                    StrFileName = StrMdl_Siire_DenpyouNoInfoFileName
                Case CYRIBEXSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                    StrFileName = StrMdl_Siharai_DenpyouNoInfoFileName
            End Select
        Catch ex As Exception

        End Try
        Return StrFileName
    End Function

#End Region

#Region "設定情報用ファイル名戻し"


    ''' <summary>
    ''' Returns the stored name as it is, with no folder added and no file check, as does
    ''' GetSeikyuPrintInfoFolder below.
    ''' </summary>
    Public Function GetSeikyuPrinterInfoName() As String
        Return StrMdl_SeikyuPrinterInfoFileName
    End Function


    Public Function GetSeikyuPrintInfoFolder() As String
        GetSeikyuPrintInfoFolder = StrMdl_SeikyuPrintInfoFolderName
    End Function

#End Region


    '自社情報があるかどうか
    Public Function IsMyCompanyInfo(ByVal StrVal_FolderName As String) As Boolean
        ' The own-company file sits directly in the given folder, with no sub-folder. A Nothing or
        ' empty folder gives False.
        Dim BlnRtn As Boolean
        Dim StrWK As String
        BlnRtn = False
        Try
            StrWK = StrVal_FolderName
            If (Not String.IsNullOrEmpty(StrWK)) Then

                Using Cls_File As New CYRIBEXFile
                    StrWK = Cls_File.AddLastDirectorySeparatorChar(StrWK) & StrMdl_MyCompanyInfoFileName
                    BlnRtn = Cls_File.IsFile(StrWK)

                End Using
            End If
        Catch ex As Exception

        End Try
        Return BlnRtn
    End Function


    Public Function Read_MyCompanyInfo( _
                                        ByRef ClsRef_Info As Object) As Boolean
        ' Deserializes the file as NSDMyCompany_Info into ClsRef_Info and returns the reader's
        ' success flag; an exception returns False.
        Dim BlnRtn As Boolean
        Dim StrFileName As String
        BlnRtn = False
        Try


            StrFileName = ClsPub_PgInfo.Str_SystemDataFolder
            Using Cls_File As New CYRIBEXFile
                StrFileName = Cls_File.AddLastDirectorySeparatorChar(StrFileName) & StrMdl_MyCompanyInfoFileName


                Using Cls_File_Xml As New CYRIBEXFile.CYRIBEXXmlFile
                    BlnRtn = Cls_File_Xml.ReadXmlFile(StrFileName, GetType(NSDMyCompany_Info), ClsRef_Info)
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return BlnRtn
    End Function


    Public Function Write_MyCompanyInfo(ByVal ClsVal_Info As Object) As Boolean
        ' An empty system data folder returns False without writing. Otherwise it returns
        ' WriteXmlFile's result, or False if an exception is thrown.
        Dim BlnRtn As Boolean
        Dim StrFileName As String
        BlnRtn = False
        Try
            StrFileName = ClsPub_PgInfo.Str_SystemDataFolder

            If (Not String.IsNullOrEmpty(StrFileName)) Then
                If (StrFileName.EndsWith(Path.DirectorySeparatorChar) = False) Then
                    StrFileName = StrFileName & Path.DirectorySeparatorChar
                End If
                StrFileName = StrFileName & StrMdl_MyCompanyInfoFileName
                Using Cls_File_Xml As New CYRIBEXFile.CYRIBEXXmlFile
                    BlnRtn = Cls_File_Xml.WriteXmlFile(StrFileName, GetType(NSDMyCompany_Info), ClsVal_Info)
                End Using
            End If

        Catch ex As Exception

        End Try
        Return BlnRtn
    End Function


    '各情報フォルダー名を戻す。
    Public Function GetSystemInfoFolder(ByVal IntVal_FolderNo As CYRIBEX_SystemInfoFolder_No) As String
        ' Gives the fixed sub-folder name for each kind of information. Callers append it after
        ' the base folder, for example base\Denpyou\ for slip numbers. A value not listed returns
        ' Nothing.
        Dim StrRtn As String
        StrRtn = Nothing
        Try
            Select Case IntVal_FolderNo
                Case CYRIBEX_SystemInfoFolder_No.Info_InputInfo
                    StrRtn = "InputInfo"
                Case CYRIBEX_SystemInfoFolder_No.Info_Customer
                    StrRtn = "Customer"
                Case CYRIBEX_SystemInfoFolder_No.Info_Goods
                    StrRtn = "Goods"
                Case CYRIBEX_SystemInfoFolder_No.Info_Nyuukin
                    StrRtn = "Nyuukin"
                Case CYRIBEX_SystemInfoFolder_No.Info_Denpyou
                    StrRtn = "Denpyou"
                Case CYRIBEX_SystemInfoFolder_No.Info_Zip
                    StrRtn = "ZipCode"
                Case CYRIBEX_SystemInfoFolder_No.Info_Other
                    StrRtn = "Other"
            End Select
        Catch ex As Exception

        End Try
        Return StrRtn
    End Function

    Public Function IsCustomerGroupInfo(ByVal StrVal_FolderName As String) As Boolean
        ' Tests for base\Customer\ followed by the customer group file name; a Nothing or empty
        ' folder gives False.
        Dim BlnRtn As Boolean
        Dim StrWK As String
        BlnRtn = False
        Try
            StrWK = StrVal_FolderName
            If (Not String.IsNullOrEmpty(StrWK)) Then

                Using Cls_File As New CYRIBEXFile
                    StrWK = Cls_File.AddLastDirectorySeparatorChar(StrWK)
                    StrWK = StrWK & Cls_File.AddLastDirectorySeparatorChar(GetSystemInfoFolder(CYRIBEX_SystemInfoFolder_No.Info_Customer))
                    StrWK = StrWK & StrMdl_CustomerGroupInfoFileName
                    BlnRtn = Cls_File.IsFile(StrWK)

                End Using
            End If
        Catch ex As Exception

        End Try
        Return BlnRtn
    End Function

    Public Function Read_CustomerGroupInfo( _
                                        ByRef ClsRef_Info As Object) As Boolean
        ' Reads from the same Customer sub-folder of the system data folder that
        ' IsCustomerGroupInfo tests. The ByRef object receives the NSDCustomerGroup_Info data, and
        ' the reader's flag is returned.
        Dim BlnRtn As Boolean
        Dim StrFileName As String
        BlnRtn = False
        Try

            StrFileName = ClsPub_PgInfo.Str_SystemDataFolder

            Using Cls_File As New CYRIBEXFile

                StrFileName = Cls_File.AddLastDirectorySeparatorChar(StrFileName)
                StrFileName = StrFileName & Cls_File.AddLastDirectorySeparatorChar(GetSystemInfoFolder(CYRIBEX_SystemInfoFolder_No.Info_Customer))
                StrFileName = StrFileName & StrMdl_CustomerGroupInfoFileName

                Using Cls_File_Xml As New CYRIBEXFile.CYRIBEXXmlFile
                    BlnRtn = Cls_File_Xml.ReadXmlFile(StrFileName, GetType(NSDCustomerGroup_Info), ClsRef_Info)
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return BlnRtn
    End Function

    Public Function Write_CustomerGroupInfo(ByVal ClsVal_Info As Object) As Boolean
        ' Returns WriteXmlFile's flag, and False on an exception. Unlike WriteDenpyouNoInfo it
        ' never throws to the caller.
        Dim BlnRtn As Boolean
        Dim StrFileName As String
        BlnRtn = False
        Try
            StrFileName = ClsPub_PgInfo.Str_SystemDataFolder

            Using Cls_File As New CYRIBEXFile

                StrFileName = Cls_File.AddLastDirectorySeparatorChar(StrFileName)
                StrFileName = StrFileName & Cls_File.AddLastDirectorySeparatorChar(GetSystemInfoFolder(CYRIBEX_SystemInfoFolder_No.Info_Customer))
                StrFileName = StrFileName & StrMdl_CustomerGroupInfoFileName
                Using Cls_File_Xml As New CYRIBEXFile.CYRIBEXXmlFile
                    BlnRtn = Cls_File_Xml.WriteXmlFile(StrFileName, GetType(NSDCustomerGroup_Info), ClsVal_Info)
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return BlnRtn
    End Function

#Region "入金伝票"

    Public Sub Init_NyukinDenpyou( _
                                   ByRef ClsRef_DKind As CYRIBEX_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' Resets the receipt-slip kind control and creates any missing shared data objects. It
        ' then prepares the two read-settings holders with the receipt-slip style and the field
        ' count from the system table.
        Try
            Dim IntDStyle As Integer
            Dim Cls_DenpyoDataInfo As New CYRIBEX_DenpyoDataInfo
            Dim Cls_ReadData_Info As CYRIBEX_Denpyo_ReadData_Info
            Dim IntIdx As Integer
            Dim IntIdx_All As Integer

            ' The same style constant is passed to Init_DenpyouPRunInfo and to both Init_CSVInfo
            ' calls, so every part is set up for receipt slips.
            IntDStyle = CstIntPub_DStyle_NyukinDenpyou

            ClsRef_DKind.Str_DenpyoReadStructureInformationFolder = Nothing

            Init_DenpyouKind(ClsRef_DKind)

            ' The header object is created only when it is missing, so a slip already held in the
            ' shared variable keeps its data when this runs again.
            If (ClsPub_NyukinDenpyou_Header_Data Is Nothing) Then
                ClsPub_NyukinDenpyou_Header_Data = New NSDTbl_NyuukinDenpyou
            End If

            If (ClsPub_NyukinDenpyou_Meisai_Data Is Nothing) Then
                ' ReDim with upper bound 5 gives six rows, indexes 0 to 5, and the loop fills each
                ' one so no row is Nothing.
                ReDim ClsPub_NyukinDenpyou_Meisai_Data(5)
                For IntIdx = 0 To ClsPub_NyukinDenpyou_Meisai_Data.Length - 1
                    ClsPub_NyukinDenpyou_Meisai_Data(IntIdx) = New NSDTbl_NyuukinMeisai
                Next
            End If

            Init_DenpyouPRunInfo(IntDStyle)
            ' Pass 0 works on Cls_Read_InitFileInfo and pass 1 on Cls_Read_FileInfo. Each holder
            ' is created only if missing, so existing holders are reused.
            For IntIdx_All = 0 To 1
                Cls_ReadData_Info = Nothing
                Select Case IntIdx_All
                    Case 0
                        If (ClsRef_DKind.Cls_Read_InitFileInfo Is Nothing) Then
                            ClsRef_DKind.Cls_Read_InitFileInfo = New CYRIBEX_Denpyo_ReadData_Info
                        End If
                        Cls_ReadData_Info = ClsRef_DKind.Cls_Read_InitFileInfo
                    Case 1
                        If (ClsRef_DKind.Cls_Read_FileInfo Is Nothing) Then
                            ClsRef_DKind.Cls_Read_FileInfo = New CYRIBEX_Denpyo_ReadData_Info
                        End If
                        Cls_ReadData_Info = ClsRef_DKind.Cls_Read_FileInfo
                End Select
                ' Init_CSVInfo runs only when the system table writer exists, using the largest
                ' field count of the receipt-slip table over all indexes in the normal
                ' header/footer style. Without the writer the holders are still created but stay
                ' uninitialised.
                If (ClsPub_SystemTableWrite IsNot Nothing) Then
                    Init_CSVInfo(Cls_ReadData_Info, IntDStyle, _
                                 ClsPub_SystemTableWrite.GetTableFieldMaxCount(CYRIBEXSystemTable.TableNo.Tbl_NyukinDenpyou, 0, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal), _
                                 Nothing)
                End If
            Next
        Catch ex As Exception

        Finally

        End Try
    End Sub

#End Region
End Module
