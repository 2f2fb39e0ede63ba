Imports System.IO
Imports Xunit
Imports Menu

' Windows Forms and the fonts under Mono are not safe to use from two test threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The menu program's jobs, driven through Frm_Main, Mdl_MenuMain and the registration check.
''' Message boxes and the registration dialog are answered from a timer that runs inside their
''' modal loop (DialogDriver).
''' </summary>
<Collection("WinForms")>
Public Class MenuTests

    ' The build's output folder (CodeBase, because the runner may shadow-copy Location).
    Private Shared ReadOnly BinDir As String = Path.GetDirectoryName(New Uri(GetType(MenuTests).Assembly.CodeBase).LocalPath)

    ''' <summary>The menu resolves item files from Application.StartupPath (the test runner's folder).</summary>
    Private Shared Function FromStartup(ByVal StrVal_BinFile As String) As String
        Dim Start As New Uri(Application.StartupPath.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar)
        Return Uri.UnescapeDataString(Start.MakeRelativeUri(New Uri(Path.Combine(BinDir, StrVal_BinFile))).ToString()).Replace("/"c, Path.DirectorySeparatorChar)
    End Function

    Private Shared Function ReadShippedMenu(ByVal StrVal_Name As String) As CYRIBEXMenu.CYRIBEXMenuInfo
        Dim Info As CYRIBEXMenu.CYRIBEXMenuInfo = Nothing
        Assert.True(Mdl_MenuMain.Read_MenuInfo(Info, Path.Combine(BinDir, StrVal_Name)))
        Assert.NotNull(Info)
        Return Info
    End Function

    Private Shared Function OpenMenu(ByVal Info As CYRIBEXMenu.CYRIBEXMenuInfo) As Frm_Main
        Dim Frm As New Frm_Main
        Frm.MenuInfo = Info
        Frm.NotReadMenuInfo = True
        Frm.Show()
        Application.DoEvents()
        Return Frm
    End Function

    Private Shared Function Buttons(ByVal Frm As Form) As List(Of Button)
        Return Frm.Controls.OfType(Of Button)().ToList()
    End Function

    Private Shared Function ButtonOf(ByVal Frm As Form, ByVal StrVal_Name As String) As Button
        Return Buttons(Frm).First(Function(b) TypeOf b.Tag Is CYRIBEXMenu.CYRIBEXMenuItem AndAlso DirectCast(b.Tag, CYRIBEXMenu.CYRIBEXMenuItem).Name = StrVal_Name)
    End Function

    <Fact>
    Public Sub WindowShowsTheMenuFileGrid()
        Dim Info = ReadShippedMenu("Menu.Menu")
        Using Frm = OpenMenu(Info)
            Assert.Equal("販売管理メニュー", Frm.Text)
            Assert.Equal(New Size(560, 520), Frm.Size)
            Assert.Equal(ColorTranslator.FromHtml("#F0F8FF").ToArgb(), Frm.BackColor.ToArgb())
            Dim Btn = Buttons(Frm)
            Assert.Equal(14, Btn.Count)
            Assert.Equal("　１．売上伝票入力", Btn(0).Text)
            Assert.Equal(ColorTranslator.FromHtml("#E6E6FA").ToArgb(), Btn(0).BackColor.ToArgb())
            ' Vertical: 7 rows down the first column, then the second column.
            Assert.Equal(Btn(0).Left, Btn(6).Left)
            Assert.True(Btn(1).Top > Btn(0).Top)
            Assert.Equal(Btn(0).Top, Btn(7).Top)
            Assert.True(Btn(7).Left > Btn(0).Left)
        End Using

        Info.ButtonDispStyle = CYRIBEXMenu.CYRIBEX_MENU_BUTTON_DISP_STYLE.STYLE_Horizontal
        Using Frm = OpenMenu(Info)
            Dim Btn = Buttons(Frm)
            ' Horizontal: two across, then the next row.
            Assert.Equal(Btn(0).Top, Btn(1).Top)
            Assert.True(Btn(1).Left > Btn(0).Left)
            Assert.Equal(Btn(0).Left, Btn(2).Left)
            Assert.True(Btn(2).Top > Btn(0).Top)
        End Using
    End Sub

    <Fact>
    Public Sub MissingMenuFileShowsItsName()
        Dim Expected As String = Application.StartupPath & Path.DirectorySeparatorChar &
            Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".Menu"
        Dim Info As CYRIBEXMenu.CYRIBEXMenuInfo = Nothing
        Using Driver As New DialogDriver
            Mdl_MenuMain.Read_MenuInfo(Info)
            Assert.Equal(Expected, Driver.Messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub RunFileStartsItsProgramAndClosesWithoutAsking()
        Dim Marker As String = "menu-test-" & Guid.NewGuid().ToString("N")
        Dim Item As New CYRIBEXMenu.CYRIBEXMenuItem With {
            .Name = "run", .RunStyle = CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_RUN_File,
            .FileName = FromStartup("Menu.exe"), .CommandLine = Marker, .MenuClose = True}
        Dim Info = ReadShippedMenu("Menu.Menu")
        Info.Item = {Item}
        Using Driver As New DialogDriver
            Dim Frm = OpenMenu(Info)
            Dim Btn = ButtonOf(Frm, "run")
            Assert.True(Btn.Enabled)
            Btn.PerformClick()
            Application.DoEvents()
            Assert.True(Frm.IsDisposed OrElse Not Frm.Visible)
            Assert.Empty(Driver.Messages)
        End Using

        ' Mono runs the managed exe with the item's command line.
        Dim Pid As Integer = -1
        Dim Limit As Date = Now.AddSeconds(30)
        Do While Pid = -1 AndAlso Now < Limit
            For Each D In Directory.GetDirectories("/proc")
                Dim N As Integer
                If Integer.TryParse(Path.GetFileName(D), N) Then
                    Try
                        Dim Cmd = File.ReadAllText(Path.Combine(D, "cmdline"))
                        If Cmd.Contains(Marker) AndAlso Cmd.Contains("Menu.exe") Then Pid = N
                    Catch ex As Exception
                    End Try
                End If
            Next
            Threading.Thread.Sleep(100)
        Loop
        Assert.NotEqual(-1, Pid)
        Process.GetProcessById(Pid).Kill()
    End Sub

    <Fact>
    Public Sub ItemMarkedDisabledStaysDisabledThoughItsFileExists()
        Dim Item As New CYRIBEXMenu.CYRIBEXMenuItem With {
            .Name = "off", .RunStyle = CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_RUN_File,
            .FileName = FromStartup("Menu.exe"), .Enabled = False}
        Dim Info = ReadShippedMenu("Menu.Menu")
        Info.Item = {Item}
        Using Frm = OpenMenu(Info)
            Assert.False(ButtonOf(Frm, "off").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub NextMenuReplacesTheGrid()
        Dim Info = ReadShippedMenu("Menu.Menu")
        Dim Item = Info.Item.First(Function(i) i.RunStyle = CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_NEXT_MENU)
        Item.FileName = FromStartup(Item.FileName)
        Using Frm = OpenMenu(Info)
            ButtonOf(Frm, Item.Name).PerformClick()
            Application.DoEvents()
            Dim Btn = Buttons(Frm)
            Assert.Equal(7, Btn.Count)
            Assert.Equal("１．得意先マスタ登録", Btn(0).Text)
            Assert.Equal("マスタ登録メニュー", Frm.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UrlGoesToTheSystemAndExitAsksFirst()
        ' The system's opener for addresses is xdg-open; a recording one stands first on PATH.
        Dim Tmp As String = Path.Combine(Path.GetTempPath(), "menu-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Tmp)
        Dim Record As String = Path.Combine(Tmp, "opened.txt")
        File.WriteAllText(Path.Combine(Tmp, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > '" & Record & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(Tmp, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", Tmp & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))

        Dim Info = ReadShippedMenu("Menu.Menu")
        Dim Url = Info.Item.First(Function(i) i.RunStyle = CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_URL)
        Dim Frm = OpenMenu(Info)
        Try
            Using Driver As New DialogDriver
                ButtonOf(Frm, Url.Name).PerformClick()
                If Type.GetType("Mono.Runtime") Is Nothing Then
                    Dim Limit As Date = Now.AddSeconds(10)
                    Do Until File.Exists(Record) OrElse Now > Limit
                        Threading.Thread.Sleep(100)
                    Loop
                    Assert.Equal(Url.FileName, File.ReadAllText(Record).Trim())
                Else
                    ' Mono 6.8's shell-execute looks the address up as a program and gives up
                    ' before running the opener; Frm_Main's Catch keeps the menu as it was.
                    Assert.False(File.Exists(Record))
                End If
                Assert.Empty(Driver.Messages)
            End Using
            Assert.True(Frm.Visible)

            Dim ExitName = Info.Item.First(Function(i) i.RunStyle = CYRIBEXMenu.CYRIBEX_MENU_RUN_STYLE.STYLE_EXIT).Name
            Using Driver As New DialogDriver With {.Answer = DialogResult.No}
                ButtonOf(Frm, ExitName).PerformClick()
                Assert.Contains("終了します。", Driver.Messages.Single())
            End Using
            Assert.False(Frm.IsDisposed)
            Assert.True(Frm.Visible)

            Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
                ButtonOf(Frm, ExitName).PerformClick()
                Assert.Single(Driver.Messages)
            End Using
            Application.DoEvents()
            Assert.True(Frm.IsDisposed OrElse Not Frm.Visible)
        Finally
            Frm.Dispose()
            Directory.Delete(Tmp, True)
        End Try
    End Sub

    <Fact>
    Public Sub RegistrationCancelsIntoTrial()
        Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False
        Dim Shown As Boolean = False
        Using Driver As New DialogDriver
            Driver.OnForm = Sub(f)
                                Dim Dlg = TryCast(f, SFrm_RegKeyInput)
                                If Dlg Is Nothing OrElse Shown Then Return
                                Shown = True
                                Dlg.BeginInvoke(New Action(Sub() Dlg._Command1_1.PerformClick()))
                            End Sub
            Dim Registered = Mdl_ProgramRegKeyCheck.Fnc_RegInputShow(Now, Mdl_Pg_Init.IntPub_ProgramSerialNo, Mdl_Pg_Init.IntPub_ProgramSerialNoDummy, False, True)
            Assert.True(Shown)
            Assert.False(Registered)
            Assert.Empty(Driver.Messages)
        End Using
        Assert.False(Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram)
    End Sub

    <Fact>
    Public Sub RegistrationRefusesAWrongKey()
        Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False
        Mdl_ProgramRegKeyCheck.IntPub_RegKeyRetryCount = 0
        Dim StepNo As Integer = 0
        Dim StillAsking As Boolean = False
        Using Driver As New DialogDriver
            Driver.OnForm = Sub(f)
                                Dim Dlg = TryCast(f, SFrm_RegKeyInput)
                                If Dlg Is Nothing Then Return
                                If StepNo = 0 Then
                                    StepNo = 1
                                    Dlg.Text1.Text = "abcd-efgh-ijkl-mnop"
                                    Dlg.BeginInvoke(New Action(Sub() Dlg._Command1_0.PerformClick()))
                                ElseIf StepNo = 1 AndAlso Driver.Messages.Count = 1 Then
                                    StepNo = 2
                                    StillAsking = Dlg.Visible AndAlso Dlg.Frm0.Visible AndAlso Not Dlg.Frm1.Visible
                                    Dlg.BeginInvoke(New Action(Sub() Dlg._Command1_1.PerformClick()))
                                End If
                            End Sub
            Dim Registered = Mdl_ProgramRegKeyCheck.Fnc_RegInputShow(Now, Mdl_Pg_Init.IntPub_ProgramSerialNo, Mdl_Pg_Init.IntPub_ProgramSerialNoDummy, False, True)
            Assert.False(Registered)
            Assert.Contains("レジストリキーが違います。", Driver.Messages.Single())
            Assert.True(StillAsking)
        End Using
        Assert.Equal(1, Mdl_ProgramRegKeyCheck.IntPub_RegKeyRetryCount)
        Assert.False(Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram)
    End Sub

End Class

''' <summary>
''' Answers message boxes (Mono's MessageBoxForm) from a timer that ticks inside their modal
''' loop, keeping each message's text, and hands every other open form to OnForm.
''' </summary>
Friend Class DialogDriver
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public Property Answer As DialogResult = DialogResult.OK
    Public Property OnForm As Action(Of Form)
    Private WithEvents Tick As New Timer With {.Interval = 100}

    Public Sub New()
        Tick.Start()
    End Sub

    Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
        For Each F As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If F.GetType().Name = "MessageBoxForm" Then
                If F.Visible AndAlso F.Tag Is Nothing Then
                    F.Tag = "answered"
                    Dim Fld = F.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                    Messages.Add(CStr(Fld.GetValue(F)))
                    F.DialogResult = Answer
                End If
            ElseIf OnForm IsNot Nothing AndAlso F.Visible Then
                OnForm.Invoke(F)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Tick.Stop()
        Tick.Dispose()
    End Sub
End Class

''' <summary>
''' Waits for the state a test asserts (the form loaded, the amount computed, the dialog open) as
''' the program reaches it: pumps the message loop until the condition holds, or the time is up on
''' a slow or busy machine. A condition that throws (the form not built yet) does not hold yet.
''' </summary>
Friend Module Waiting
    Public Function WaitUntil(ByVal Condition As Func(Of Boolean), Optional ByVal IntSeconds As Integer = 30) As Boolean
        Dim Limit As Date = Now.AddSeconds(IntSeconds)
        Do
            Application.DoEvents()
            Try
                If Condition() Then Return True
            Catch ex As Exception
            End Try
            If Now > Limit Then Return False
            Threading.Thread.Sleep(10)
        Loop
    End Function

    ''' <summary>
    ''' Waits for a PDF that the printer (CUPS-PDF, into ~/PDF) wrote after the given time, holding
    ''' StrContains where one is given (e.g. its page size); Nothing when none comes in time.
    ''' </summary>
    Public Function NewPdfSince(ByVal Since As Date, Optional ByVal StrContains As String = Nothing, Optional ByVal IntSeconds As Integer = 60) As String
        Dim Dir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim Limit As Date = Now.AddSeconds(IntSeconds)
        Do
            If Directory.Exists(Dir) Then
                For Each StrFile As String In Directory.GetFiles(Dir, "*.pdf")
                    If File.GetLastWriteTime(StrFile) >= Since AndAlso New FileInfo(StrFile).Length > 0 AndAlso
                       (StrContains Is Nothing OrElse File.ReadAllText(StrFile, Text.Encoding.GetEncoding(28591)).Contains(StrContains)) Then Return StrFile
                Next
            End If
            If Now > Limit Then Return Nothing
            Threading.Thread.Sleep(500)
        Loop
    End Function

    ''' <summary>
    ''' The programs read their icon list (and slip pictures) next to the running exe, here the test
    ''' runner, and the core reads the icon list when its module starts, maybe before a test's first
    ''' line: a class that opens a program's form puts them there and has the list read again.
    ''' </summary>
    Public Sub PutProgramFilesNextToRunner()
        Dim BinDir As String = IO.Path.GetDirectoryName(New Uri(GetType(Waiting).Assembly.CodeBase).LocalPath)
        For Each StrFile As String In New String() {"IConFile.xml", "NSDBlank.ico", "PicFile.xml", "NSDBlankSlip.png"}
            Dim StrTo As String = IO.Path.Combine(Application.StartupPath, StrFile)
            If IO.File.Exists(StrTo) Then Continue For
            ' Copied whole under another name first: a program starting beside it never reads half a file.
            Dim StrTmp As String = StrTo & "." & Guid.NewGuid().ToString("N")
            IO.File.Copy(IO.Path.Combine(BinDir, StrFile), StrTmp)
            Try
                IO.File.Move(StrTmp, StrTo)
            Catch ex As IO.IOException
                IO.File.Delete(StrTmp)
            End Try
        Next
        ClsPub_PgImage = New NSDClass.NSD_ImageList
    End Sub
End Module
