Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Menu
Imports Uriage_DeIn

''' <summary>
''' Sales slips (010 SFrm_UriageMain) through the real form, on a data folder registered the way
''' the ledger program registers one. Message boxes are answered by DialogDriver (MenuTests.vb).
''' </summary>
<Collection("WinForms")>
Public Class UriageTests

    Private Shared ReadOnly BinDir As String = Path.GetDirectoryName(New Uri(GetType(UriageTests).Assembly.CodeBase).LocalPath)

    Private Shared Function WriteRecord(ByVal Obj As Object, ByVal Table As NSDSystemTable.TableNo) As Long
        Dim LngNo As Long = 0
        Assert.True(ClsPub_DataFile.Write_DataFile(Obj, 0, ClsPub_Table.IntPub_TableFileNo(Table), LngNo))
        Return LngNo
    End Function

    ''' <summary>
    ''' Registers a new data folder (program settings, data files, data version, as the ledger
    ''' program does) holding a customer and two goods.
    ''' </summary>
    Private Shared Function NewData() As String
        Dim StrFolder As String = Path.Combine(Path.GetTempPath(), "uriage_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(StrFolder)

        ' The programs read their icon list next to the running exe (here the test runner).
        For Each StrFile As String In New String() {"IConFile.xml", "NSDBlank.ico"}
            Dim StrTo As String = Path.Combine(Application.StartupPath, StrFile)
            If Not File.Exists(StrTo) Then File.Copy(Path.Combine(BinDir, StrFile), StrTo)
        Next

        Call SetSystemLProgramName(CstClsStr_SystemName)
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        Call SetDefaultPgInfo(ClsPub_PgInfo)
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ClsPub_PgInfo.Str_SystemClientDataFolder = Path.Combine(StrFolder, "ClientData")
        ClsPub_PgInfo.Str_SystemPrinterInfoFolder = Path.Combine(StrFolder, "PrinterInfo")
        ClsPub_Table = New NSDSystemTable
        ClsPub_SystemTableWrite = Nothing
        Using ClsInit As New Cls_Main_Init
            Assert.True(ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
        Dim Mng As New NSDDataFile.NSD_DATA_ManagementRecodeInfo
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, Mng)
        Mng.Int64_Version_Major = IntPub64_DataVersion_Major
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_WRITE, Mng)
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)

        Dim C1 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C1.Str_No = "000001" : C1.Str_Name = "第一商店" : C1.Str_RName = "第一商店" : C1.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        WriteRecord(C1, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Dim G1 As New NSDSystemTable.NSDTbl_GoodsCommonInfo
        G1.Str_No = "000001" : G1.Str_RName = "鉛筆" : G1.Str_Tanka1 = "100" : G1.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        WriteRecord(G1, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
        Dim G2 As New NSDSystemTable.NSDTbl_GoodsCommonInfo
        G2.Str_No = "000002" : G2.Str_RName = "消しゴム" : G2.Str_Tanka1 = "50" : G2.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        WriteRecord(G2, NSDSystemTable.TableNo.Tbl_GoodsCommonInfo)
        Return StrFolder
    End Function

    ''' <summary>Shows the slip form as the menu starts it, registered (the test's own state).</summary>
    Private Shared Function OpenForm() As SFrm_UriageMain
        BlnPub_SampleProgram = True
        ClsPub_PG_RUN_INFO.Int32_Priority01 = 2
        Dim Frm As New SFrm_UriageMain
        Frm.Show()
        Application.DoEvents()
        Assert.True(Frm.Visible, "the form closed at start")
        Return Frm
    End Function

    <Fact>
    Public Sub SlipFormStartsOnARegisteredDataFolder()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
            Using Frm = OpenForm()
                Console.WriteLine("MSGS: " & String.Join(" / ", Driver.Messages))
                Console.WriteLine("Kinds=" & Frm.Cmb_DenpyouKind.Items.Count & " Kind=" & Frm.Cmb_DenpyouKind.Text)
                For Each C As Control In Frm.Controls
                    If C.Visible Then Console.WriteLine("C: " & C.GetType().Name & " " & C.Name)
                Next
            End Using
        End Using
    End Sub

End Class
