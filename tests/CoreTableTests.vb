Imports Xunit
Imports Menu

' The system tables' own settings on a data folder the test makes, set up the way the programs
' start (Cls_Main_Init, then NSDSystemTableWrite.Init_InputInfo) and changed the way KanriIn's
' setting dialogs save them; and the data folder's client check the programs run first.
<Collection("WinForms")>
Public Class CoreTableTests

    Private Shared Function NewDataFolder() As String
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "coretable_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(StrFolder)
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ClsPub_PgInfo.Str_SystemClientDataFolder = IO.Path.Combine(StrFolder, "ClientData")
        StartProgram(StrFolder)
        Return StrFolder
    End Function

    ' What a program does at start: the core reads (or creates) the company and group files.
    Private Shared Sub StartProgram(ByVal StrFolder As String)
        ClsPub_Table = New NSDSystemTable
        Using ClsInit As New Cls_Main_Init
            Assert.True(ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
    End Sub

    <Fact>
    Public Sub ItemInputSettingsAreCreatedWithDefaultsAndKeptWhenChanged()
        NewDataFolder()
        Dim IntTable As Integer = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
        Dim IntName As Integer = NSDSystemTableWrite.NSD_CustomerCommonInfo_TextIndex.Txt_RName

        Dim ClsWrite As New NSDSystemTableWrite
        ClsWrite.Init_InputInfo(Nothing, -1, -1)
        Dim ClsInfo As NSDSystemTableWrite.NSDTableItemInputInfo = ClsWrite.TableInfo(IntTable, 0)
        Assert.True(IO.File.Exists(ClsInfo.FileName))
        Assert.Equal("Str_RName", ClsInfo.Items(IntName).Str_InsideName)
        Assert.True(String.IsNullOrEmpty(ClsInfo.Items(IntName).Str_InitValue))

        ' KanriIn's item input dialog: change a field and save the table's settings.
        ClsInfo.Items(IntName).Str_InitValue = "株式会社"
        ClsInfo.Items(IntName).Txt_ReadOnly = True
        ClsWrite.Write_TableInputInfo(ClsWrite.TableInfo(IntTable, 0))

        ' The next program to start reads the saved settings instead of the defaults.
        Dim ClsNext As New NSDSystemTableWrite
        ClsNext.Init_InputInfo(Nothing, -1, -1)
        Assert.Equal("株式会社", ClsNext.TableInfo(IntTable, 0).Items(IntName).Str_InitValue)
        Assert.True(ClsNext.TableInfo(IntTable, 0).Items(IntName).Txt_ReadOnly)
    End Sub

    <Fact>
    Public Sub UnreadableSlipInputSettingsAreBuiltAgainFromDefaults()
        NewDataFolder()
        Dim IntTable As Integer = NSDSystemTable.TableNo.Tbl_UriageDenpyou

        Dim ClsWrite As New NSDSystemTableWrite
        ClsWrite.Init_InputInfo(Nothing, -1, -1)
        Dim StrFile As String = ClsWrite.TableInfo(IntTable, 0).FileName
        Assert.True(IO.File.Exists(StrFile))

        ' A save cut short leaves the slip's settings file empty: the next start builds the
        ' defaults again and writes them back.
        IO.File.WriteAllText(StrFile, "")
        Dim ClsNext As New NSDSystemTableWrite
        ClsNext.Init_InputInfo(Nothing, -1, -1)
        Assert.NotNull(ClsNext.TableInfo(IntTable, 0))
        Assert.Equal(ClsWrite.TableInfo(IntTable, 0).Items.Length, ClsNext.TableInfo(IntTable, 0).Items.Length)
        Assert.True(New IO.FileInfo(StrFile).Length > 0)
    End Sub

    <Fact>
    Public Sub SavedCompanyAndGroupSettingsSurviveTheNextStart()
        Dim StrFolder As String = NewDataFolder()
        Dim IntStyle As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO = CType(1, NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_STYLE_NO)

        ' Defaults made at the first start: one "no group" entry per slip style.
        With ClsPub_Table.MyCustomerGroupInfo
            Assert.Equal(14, .Cls_NoGroupItem.Length)
            Assert.Equal(NSDSystemTable.NSDCustomerGroup_Info.StrPub_NoSelectName & "1", .Cls_NoGroupItem(0).Str_Name)
            Assert.Equal(NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_4Down5Up, .Cls_NoGroupItem(0).Cls_CalcPrintInfo.Int_HasuuStyle)
            .Cls_NoGroupItem(0).Cls_CalcPrintInfo.Int_HasuuStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_Cut
        End With
        Assert.True(Write_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo))

        With ClsPub_Table.MyCompanyInfo
            .MyName(IntStyle) = "テスト商会"
            .ExclusiveDenpyouStyle(IntStyle) = Not .ExclusiveDenpyouStyle(IntStyle)
        End With
        Dim BlnUsed As Boolean = ClsPub_Table.MyCompanyInfo.ExclusiveDenpyouStyle(IntStyle)
        Assert.True(Write_MyCompanyInfo(ClsPub_Table.MyCompanyInfo))

        ' A program starting next finds the files and keeps what was saved.
        StartProgram(StrFolder)
        Assert.Equal(NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_Cut, ClsPub_Table.MyCustomerGroupInfo.Cls_NoGroupItem(0).Cls_CalcPrintInfo.Int_HasuuStyle)
        Assert.Equal("テスト商会", ClsPub_Table.MyCompanyInfo.MyName(IntStyle))
        Assert.Equal(BlnUsed, ClsPub_Table.MyCompanyInfo.ExclusiveDenpyouStyle(IntStyle))
    End Sub

    <Fact>
    Public Sub DataFolderTakesNoMoreClientsThanTheLicenceAllows()
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "coretable_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(StrFolder)
        Dim ClsPg As New ClsSystemMain.NSDPgInfo
        ClsPg.Str_SystemDataFolder = StrFolder
        Dim StrClientFile As String = IO.Path.Combine(StrFolder, GetCCheckFileName())

        ' The first client to open the folder is recorded in the client file.
        Dim IntOk As NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE = NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NoCheck
        Assert.True(IsSetOkMainDataFolder(ClsPg, False, IntOk))
        Assert.Equal(NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_OkClient, IntOk)
        Assert.Contains(Environment.MachineName, IO.File.ReadAllLines(StrClientFile))

        ' Another machine already holds the one client the licence allows: the folder is refused,
        ' and only KanriIn (which offers to remove a client) gets past with the answer.
        IO.File.WriteAllLines(StrClientFile, {"OTHER-PC"})
        Assert.False(IsSetOkMainDataFolder(ClsPg, False, IntOk))
        Assert.Equal(NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NotUseClient, IntOk)
        Assert.True(IsSetOkMainDataFolder(ClsPg, True, IntOk))
        Assert.Equal(NSDPGName.NSD_ANY_CLIENT.NSD_OK_CLIENT_STYLE.STYLE_NotUseClient, IntOk)
    End Sub

End Class
