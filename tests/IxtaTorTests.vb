Imports Xunit

Public Class IxtaTorTests
    Private Shared Sub RunIxtaTor(ByVal args As String)
        ' Runs IxtaTor.exe from the test output folder under mono. The path is quoted so spaces in
        ' it survive, and args follow it as given.
        Dim info As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "IxtaTor.exe") & """ " & args)
        info.UseShellExecute = False
        Using p As Process = Process.Start(info)
            ' Waits for the tool to exit, so the file is read only after the tool has finished
            ' with it.
            p.WaitForExit()
        End Using
    End Sub

    <Fact>
    Public Sub WrongSerialLeavesTheFileAsItIs()
        Dim file As String = IO.Path.GetTempFileName()
        Dim sjis As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
        IO.File.WriteAllText(file, "１２３４５６７", sjis)
        RunIxtaTor("FL:" & file & " SN:wrong")
        Assert.Equal("１２３４５６７", IO.File.ReadAllText(file, sjis))
    End Sub

    <Fact>
    Public Sub PostcodeGoesThroughTheImeStandIn()
        Dim ime As New IxtaTor.CYRIBEXImeget()
        Assert.Equal("123-4567", ime.GetZipCodeToAddress("１２３４５６７"))
        ' Input containing a letter gives Nothing.
        Assert.Null(ime.GetZipCodeToAddress("12a-4567"))
    End Sub
End Class
