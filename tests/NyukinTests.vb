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

        ' The settings file is the system's, as the programs' start names it.
        Call SetSystemLProgramName(CstClsStr_SystemName)
        Call System_Initialize(CstClsStr_SystemName, CstClsStr_SystemOldName, True)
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
        ' Payment slips numbered by number only, from 1 (the ledger program's slip-number setting).
        Call WriteDenpyouNoInfo(New NSDSystemTable.CYRIBEXDenpyouNo_Info With {.Int_DenpyoNoStyle = NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_NO},
                                NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin)

        Dim C1 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C1.Str_No = "000001" : C1.Str_Name = "第一商店" : C1.Str_RName = "第一商店" : C1.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        Data.Customer1 = WriteRecord(C1, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Dim C2 As New NSDSystemTable.NSDTbl_CustomerCommonInfo
        C2.Str_No = "000002" : C2.Str_Name = "第二商会" : C2.Str_RName = "第二商会" : C2.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
        Data.Customer2 = WriteRecord(C2, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        For Each Kind As String() In New String()() {New String() {"001", "現金"}, New String() {"002", "振込"}}
            Dim K As New NSDSystemTable.CYRIBEXTbl_NyuukinStyle
            K.Str_No = Kind(0) : K.Str_Name = Kind(1) : K.Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
            WriteRecord(K, NSDSystemTable.TableNo.Tbl_NyuukinStyle)
        Next
        Return Data
    End Function

    Private Shared ReadOnly BinDir As String = Path.GetDirectoryName(New Uri(GetType(NyukinTests).Assembly.CodeBase).LocalPath)

    ''' <summary>Shows a program's main form as the menu starts it, registered (the test's own state).</summary>
    Private Shared Function OpenForm(Of T As {Form, New})(ByVal Data As TestData) As T
        ' The settings file names the data folder; it is written again just before the start
        ' (every program of the suite shares it).
        ClsPub_PgInfo.Str_SystemDataFolder = Data.Folder
        ClsPub_PgInfo.Str_SystemClientDataFolder = Path.Combine(Data.Folder, "ClientData")
        ClsPub_PgInfo.Str_SystemPrinterInfoFolder = Path.Combine(Data.Folder, "PrinterInfo")
        Call WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, False)
        BlnPub_SampleProgram = True
        ClsPub_PG_RUN_INFO.Int32_Priority01 = 2
        Dim Frm As New T
        Frm.Show()
        Application.DoEvents()
        Assert.True(Frm.Visible, "the form closed at start")
        Assert.Equal(Data.Folder, ClsPub_PgInfo.Str_SystemDataFolder)
        Return Frm
    End Function

    Private Shared Function Field(Of T)(ByVal Obj As Object, ByVal StrVal_Name As String) As T
        Return CType(Obj.GetType().GetField(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Obj), T)
    End Function

    ''' <summary>Types into a box as a user does: focus, text, then focus leaves (the form's LostFocus work runs).</summary>
    Private Shared Sub TypeInto(ByVal Box As TextBox, ByVal StrText As String)
        Box.Focus()
        Application.DoEvents()
        Box.Text = StrText
        Application.DoEvents()
    End Sub

    Private Shared Sub CallPrivate(ByVal Obj As Object, ByVal StrVal_Name As String, ParamArray ObjArgs() As Object)
        Obj.GetType().GetMethod(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Obj, ObjArgs)
    End Sub

    ''' <summary>Presses a key on the form (its KeyDown work, e.g. the function keys).</summary>
    Private Shared Sub PressKey(ByVal Frm As Form, ByVal IntKey As Keys)
        CallPrivate(Frm, Frm.GetType().Name & "_KeyDown", Frm, New KeyEventArgs(IntKey))
        Application.DoEvents()
    End Sub

    Private Shared ReadOnly Property FKey As ClsSystemMain.NSDPgSystemKeyInfo
        Get
            Return ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo
        End Get
    End Property

    <Fact>
    Public Sub PaymentSlipDebug()
        Dim Data = NewData()
        Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
            Using Frm = OpenForm(Of SFrm_NyukinMain)(Data)
                Dim Lines = Field(Of GalvoDex.NSDInputLine())(Frm, "Cls_InputMeisai")
                TypeInto(Frm.Txt_NyukinDay, "2024/05/10")
                TypeInto(Frm.Txt_NCustomer, "000001")
                TypeInto(Frm.Txt_Memo, "五月分")
                TypeInto(Lines(0).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.KBn), "1")
                TypeInto(Lines(0).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.Kin), "1000")
                TypeInto(Lines(0).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.TegataDay), "2024/06/30")
                TypeInto(Lines(0).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.MeisaiMemo), "手形")
                TypeInto(Lines(1).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.KBn), "2")
                TypeInto(Lines(1).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.Kin), "2500")
                TypeInto(Frm.Txt_Memo, "五月分")
                Console.WriteLine("Customer name=" & Frm.Txt_N_Name.Text & " total=" & Frm.Txt_H_TotalMoney.Text & " kbn0=" & Lines(0).Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.KBnText).Text)
                Console.WriteLine("write enabled=" & Frm.Btn_Write.Enabled & " visible=" & Frm.Btn_Write.Visible)
                PressKey(Frm, FKey.Int_Key_Write)
                Application.DoEvents()
                Console.WriteLine("MSGS: " & String.Join(" / ", Driver.Messages))
                Console.WriteLine("EditKind=" & Frm.Lbl_EditKind.Text & " No=" & Frm.Txt_JisyaDenpyouNo.Text & " Max=" & Frm.Lbl_MaxDataCount.Text)
            End Using
        End Using
    End Sub

End Class
