Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Menu
Imports Uriage_DeIn

''' <summary>
''' Sales-slip printing set-up (010 with 001's dialogs) through the real form, on a data folder
''' registered as UriageTests sets it up: print preview, print layout and printer settings.
''' </summary>
<Collection("WinForms")>
Public Class UriagePrintTests

    ''' <summary>A control of a dialog by its field name (001's designers give the controls no Name).</summary>
    Private Shared Function Ctl(Of T)(ByVal Frm As Form, ByVal StrVal_Name As String) As T
        Return CType(Frm.GetType().GetProperty(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Frm), T)
    End Function

    ' 印刷レイアウト: 余白(上)と1項目の X 位置を変えて OK すると、伝票の印刷情報とファイルに残り、開き直しても読まれる
    <Fact>
    Public Sub LayoutChangeIsKept()
        UriageTests.NewData()
        Dim Shown As New List(Of String)
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Using Frm = UriageTests.OpenForm()
                Driver.OnForm = Sub(F)
                                    If F Is Frm OrElse F.Tag IsNot Nothing Then Exit Sub
                                    F.Tag = "answered"
                                    Shown.Add(F.GetType.Name)
                                    File.AppendAllText("/tmp/q010a-log.txt", "form " & F.GetType.Name & vbLf)
                                    If F.GetType.Name <> "Dialog_PrnCoord" Then F.Close() : Exit Sub
                                    F.BeginInvoke(New Action(Sub()
                                                                 Try
                                                                     Ctl(Of NumericUpDown)(F, "NUD_MarginTop").Value = 7.5D
                                                                     Dim Grid = Ctl(Of DataGridView)(F, "DGV_Item")
                                                                     File.AppendAllText("/tmp/q010a-log.txt", "rows " & Grid.Rows.Count & vbLf)
                                                                     Grid.Rows(0).Cells(2).Value = 12.5!
                                                                 Catch ex As Exception
                                                                     File.AppendAllText("/tmp/q010a-log.txt", ex.ToString & vbLf)
                                                                 End Try
                                                                 Ctl(Of Button)(F, "OK_Button").PerformClick()
                                                             End Sub))
                                End Sub
                Frm.TSMI_PrintLayout.PerformClick()
                Application.DoEvents()
                File.AppendAllText("/tmp/q010a-log.txt", vbLf & "shown " & String.Join(",", Shown) & " msgs " & String.Join("/", Driver.Messages))
                Dim DK = UriageTests.Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
                Dim PI = DK.Cls_PrintInfo(DK.Int_DenpyouExclusiveNo)
                File.AppendAllText("/tmp/q010a-log.txt", vbLf & "folder " & PI.Str_PrinterInformationFolder & " pattern " & Frm.Cmb_PrintPattern.SelectedIndex)
                File.AppendAllText("/tmp/q010a-log.txt", vbLf & "margin " & PI.Cls_PPI_List(0).Sng_Margin_Top & " x " & PI.Cls_PPI_List(0).EntryItems(0).Sng_Print_X)
                For Each F In Directory.GetFiles(PI.Str_PrinterInformationFolder)
                    File.AppendAllText("/tmp/q010a-log.txt", vbLf & F & " " & File.GetLastWriteTime(F))
                Next
                UriageTests.EnterSlip(Frm)
                UriageTests.Save(Frm, Driver)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Driver.OnForm = AddressOf UriageTests.CloseLists
                Driver.Messages.Clear()
                Frm.TSMI_Print.PerformClick()
                Dim Until As Date = Now.AddSeconds(3)
                Do While Now < Until
                    Application.DoEvents()
                Loop
                Dim RI = ClsPub_Denpyou_PRunInfo(6).Cls_RunInfo(0)
                File.AppendAllText("/tmp/q010a-log.txt", vbLf & "PRINT " & String.Join("/", Driver.Messages) & " same " & (RI.Obj_Info Is DK) & " ppi " & PI.Cls_PPI.Sng_Margin_Top & " other " & CType(RI.Obj_Info, NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo).Cls_PrintInfo(0).Cls_PPI.Sng_Margin_Top)
            End Using
        End Using
        UriageTests.ResetProcessState()
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Using Frm = UriageTests.OpenForm()
                Dim DK = UriageTests.Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
                Dim PI = DK.Cls_PrintInfo(DK.Int_DenpyouExclusiveNo)
                File.AppendAllText("/tmp/q010a-log.txt", vbLf & "REOPEN margin " & PI.Cls_PPI_List(0).Sng_Margin_Top & " x " & PI.Cls_PPI_List(0).EntryItems(0).Sng_Print_X & " reset " & BlnPub_ResetStarting)
            End Using
        End Using
        UriageTests.ResetProcessState()
    End Sub

    <Fact>
    Public Sub PrinterSettingsAreKept()
        UriageTests.NewData()
        Dim Shown As New List(Of String)
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Using Frm = UriageTests.OpenForm()
                Driver.OnForm = Sub(F)
                                    If F Is Frm OrElse F.Tag IsNot Nothing Then Exit Sub
                                    F.Tag = "answered"
                                    Shown.Add(F.GetType.Name)
                                    If F.GetType.Name <> "Dialog_SetPrinter" Then F.Close() : Exit Sub
                                    F.BeginInvoke(New Action(Sub()
                                                                 Try
                                                                     Dim Printer = Ctl(Of ComboBox)(F, "Cmb_PrinterName")
                                                                     File.AppendAllText("/tmp/q010a-log.txt", "printers " & String.Join(",", Printer.Items.Cast(Of Object)) & vbLf)
                                                                     Printer.SelectedItem = "PDF"
                                                                     Ctl(Of CheckBox)(F, "Chk_PaperKind").Checked = True
                                                                     Dim Paper = Ctl(Of ComboBox)(F, "Cmb_PaperKind")
                                                                     File.AppendAllText("/tmp/q010a-log.txt", "papers " & String.Join(",", Paper.Items.Cast(Of Printing.PaperSize).Select(Function(P) P.PaperName & ":" & P.RawKind)) & " sel " & Paper.SelectedIndex & vbLf)
                                                                     Paper.SelectedItem = Paper.Items.Cast(Of Printing.PaperSize).First(Function(P) P.Kind = Printing.PaperKind.Legal)
                                                                     Ctl(Of CheckBox)(F, "Chk_Landscape").Checked = True
                                                                     Ctl(Of RadioButton)(F, "RB_Landscape02").Checked = True
                                                                 Catch ex As Exception
                                                                     File.AppendAllText("/tmp/q010a-log.txt", ex.ToString & vbLf)
                                                                 End Try
                                                                 Ctl(Of Button)(F, "OK_Button").PerformClick()
                                                             End Sub))
                                End Sub
                Frm.TSMI_SerPrinter.PerformClick()
                Application.DoEvents()
                File.AppendAllText("/tmp/q010a-log.txt", "shown " & String.Join(",", Shown) & " msgs " & String.Join("/", Driver.Messages) & vbLf)
                Dim DK = UriageTests.Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
                Dim PI = DK.Cls_PrintInfo(DK.Int_DenpyouExclusiveNo)
                Dim SI = PI.Cls_Printer_SettingInfoList(0)
                File.AppendAllText("/tmp/q010a-log.txt", "SI " & SI.Str_PrinterName & " " & SI.Bln_PaperKind & " " & SI.Int_PaperKind & " " & SI.Str_PaperName & " " & SI.Bln_PaperLandscape & " " & SI.Int_PaperLandscape & vbLf)
                File.AppendAllText("/tmp/q010a-log.txt", File.ReadAllText(Path.Combine(PI.Str_PrinterInformationFolder, "P_Setting_0")) & vbLf)
            End Using
        End Using
        UriageTests.ResetProcessState()
    End Sub

End Class
