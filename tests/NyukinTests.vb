Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Menu
Imports Nyukin_DeIn

''' <summary>
''' Payment slips (020 SFrm_NyukinMain), the customer master (SFrm_CustomerMain, 007's form) and
''' the delivery-address master (SFrm_ReceiveMain, 005's form) through the real forms, on a data
''' folder registered the way the ledger program registers one. Message boxes are answered by
''' DialogDriver (MenuTests.vb).
''' </summary>
<Collection("WinForms")>
Public Class NyukinTests

    Private Class TestData
        Public Folder As String
        Public Customer1 As Long
        Public Customer2 As Long
    End Class

    Private Shared Function WriteRecord(ByVal Obj As Object, ByVal Table As NSDSystemTable.TableNo) As Long
        Dim LngNo As Long = 0
        Assert.True(ClsPub_DataFile.Write_DataFile(Obj, 0, ClsPub_Table.IntPub_TableFileNo(Table), LngNo))
        Return LngNo
    End Function

    ''' <summary>
    ''' Registers a new data folder (program settings, data files, data version, as the ledger
    ''' program does) holding two customers, a staff member and two payment kinds.
    ''' </summary>
    Private Shared Function NewData() As TestData
        Dim Data As New TestData
        Data.Folder = Path.Combine(Path.GetTempPath(), "nyukin_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Data.Folder)

        ' The programs read their icon list next to the running exe (here the test runner).
        For Each StrFile As String In New String() {"IConFile.xml", "NSDBlank.ico"}
            Dim StrTo As String = Path.Combine(Application.StartupPath, StrFile)
            If Not File.Exists(StrTo) Then File.Copy(Path.Combine(BinDir, StrFile), StrTo)
        Next

        Call SetSystemLProgramName(CstClsStr_SystemName)
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        Call SetDefaultPgInfo(ClsPub_PgInfo)
        ClsPub_PgInfo.Str_SystemDataFolder = Data.Folder
        ClsPub_PgInfo.Str_SystemClientDataFolder = Path.Combine(Data.Folder, "ClientData")
        ClsPub_PgInfo.Str_SystemPrinterInfoFolder = Path.Combine(Data.Folder, "PrinterInfo")
        ClsPub_Table = New NSDSystemTable
        ClsPub_SystemTableWrite = Nothing
        Using ClsInit As New Cls_Main_Init
            Assert.True(ClsInit.InitDataFileInfo(Data.Folder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
        Dim Mng As New NSDDataFile.NSD_DATA_ManagementRecodeInfo
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_READ, Mng)
        Mng.Int64_Version_Major = IntPub64_DataVersion_Major
        ClsPub_DataFile.ReadWrite_ManagementRecode(NSDDataFile.NSD_FILE_READ_WRITE.FILE_WRITE, Mng)
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)

        Dim C1 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C1.Str_No = "000001" : C1.Str_Name = "第一商店" : C1.Str_RName = "第一商店" : C1.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        Data.Customer1 = WriteRecord(C1, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Dim C2 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C2.Str_No = "000002" : C2.Str_Name = "第二商会" : C2.Str_RName = "第二商会" : C2.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        Data.Customer2 = WriteRecord(C2, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Return Data
    End Function

    Private Shared ReadOnly BinDir As String = Path.GetDirectoryName(New Uri(GetType(NyukinTests).Assembly.CodeBase).LocalPath)

    ''' <summary>Shows a program's main form as the menu starts it, registered (the test's own state).</summary>
    Private Shared Function OpenForm(Of T As {Form, New})() As T
        BlnPub_SampleProgram = True
        ClsPub_PG_RUN_INFO.Int32_Priority01 = 2
        Dim Frm As New T
        Frm.Show()
        Application.DoEvents()
        Assert.True(Frm.Visible, "the form closed at start")
        Return Frm
    End Function

    Private Shared Function Field(Of T)(ByVal Obj As Object, ByVal StrVal_Name As String) As T
        Return CType(Obj.GetType().GetField(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Obj), T)
    End Function

    <Fact>
    Public Sub PaymentSlipDebug()
        NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
            Using Frm = OpenForm(Of SFrm_NyukinMain)()
                Console.WriteLine("MSGS: " & String.Join(" / ", Driver.Messages))
                Console.WriteLine("EditKind=" & Frm.Lbl_EditKind.Text & " No=" & Frm.Txt_JisyaDenpyouNo.Text & " Kind=" & Frm.Cmb_DenpyouKind.Text)
                For Each C As Control In Frm.P_Meisai.Controls
                    Console.WriteLine("M: " & C.GetType().Name & " " & C.Name)
                Next
            End Using
        End Using
    End Sub

End Class
