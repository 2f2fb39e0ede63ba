Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Menu
Imports Uriage_DeIn

''' <summary>
''' Sales-slip print set-up through the slip form's menu (010 with 001's dialogs), on a data folder
''' registered as UriageTests sets it up: print preview, print layout and printer settings.
''' This edition has one slip kind with one paper, so the menu opens the layout and printer dialogs directly.
''' The printer folder outlives a test, so each test sets values other than the ones it finds.
''' </summary>
<Collection("WinForms")>
Public Class UriagePrintTests

    ''' <summary>A control of a dialog by its field name (001's designers give the controls no Name).</summary>
    Private Shared Function Ctl(Of T)(ByVal Frm As Form, ByVal StrVal_Name As String) As T
        ' Reads the dialog member by name through reflection, whether public or not, as a property
        ' rather than a field. An unknown name makes GetProperty return Nothing, and the GetValue
        ' call then throws NullReferenceException. A member of another type fails the CType cast.
        Return CType(Frm.GetType().GetProperty(StrVal_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Frm), T)
    End Function

    ''' <summary>The print info of the slip kind and paper on screen.</summary>
    Private Shared Function PrintInfo(ByVal Frm As SFrm_UriageMain) As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo.NSD_PrintInfo
        ' Cls_NowDenpyouKind is the slip kind on screen, and its print info is indexed by
        ' Int_DenpyouExclusiveNo. The tests keep the returned object and read it again after the
        ' form has acted, so they rely on the form changing this object in place rather than
        ' replacing it.
        Dim DK = UriageTests.Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
        Return DK.Cls_PrintInfo(DK.Int_DenpyouExclusiveNo)
    End Function

    ''' <summary>Answers the form's dialog named StrVal_Name once, then the others as UriageTests does.</summary>
    Private Shared Function Answer(ByVal Frm As Form, ByVal StrVal_Name As String, ByVal Act As Action(Of Form), ByVal Shown As List(Of String)) As Action(Of Form)
        ' The returned handler is meant for DialogDriver.OnForm and can be called several times
        ' for the same form. The checks below make it act on each dialog once.
        Return Sub(F)
                   ' Skips the slip form itself, any form already marked through its Tag, and
                   ' forms not yet visible. A dialog is therefore handled only after it is shown,
                   ' and only once.
                   If F Is Frm OrElse F.Tag IsNot Nothing OrElse Not F.Visible Then Exit Sub
                   ' Any other dialog, such as a help list that opens by itself, is handed to
                   ' UriageTests.CloseLists instead of being answered, and it is not recorded in
                   ' Shown.
                   If F.GetType.Name <> StrVal_Name Then UriageTests.CloseLists(F) : Exit Sub
                   ' The Tag mark is set before the action is queued. A later call that arrives
                   ' while the action is still pending therefore exits at the Tag check.
                   F.Tag = "answered"
                   Shown.Add(F.GetType.Name)
                   ' BeginInvoke posts the action to the dialog's message loop, so it runs after
                   ' this handler has returned rather than inside it.
                   F.BeginInvoke(New Action(Sub() Act(F)))
               End Sub
    End Function

    ' 印刷プレビュー: レイアウト設定のプレビューで、画面の伝票(商品№・合計)がプレビュー画面に描かれる
    <Fact>
    Public Sub SlipShowsInPrintPreview()
        UriageTests.NewData()
        Dim Shown As New List(Of String)
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf UriageTests.CloseLists}
            Using Frm = UriageTests.OpenForm()
                UriageTests.EnterSlip(Frm)
                Dim PI = PrintInfo(Frm)
                Dim Drawn = Function() PI.Cls_PPI IsNot Nothing AndAlso PI.Cls_PPI.EntryItems.Any(
                    Function(I) I IsNot Nothing AndAlso I.Str_PrintData IsNot Nothing AndAlso I.Str_PrintData.Contains("000002"))
                ' The handler is replaced after the form is open so that it covers both the layout
                ' dialog and the preview. Every form other than the preview goes through Answer.
                Driver.OnForm = Sub(F)
                                    If TypeOf F Is PrintPreview Then
                                        ' closes once the page handler has put the slip into the layout
                                        If F.Tag Is Nothing AndAlso Drawn() Then F.Tag = "drawn" : Shown.Add(F.Text) : F.Close()
                                    Else
                                        ' In the layout dialog, the preview button opens the
                                        ' preview, which the branch above closes once the slip is
                                        ' drawn. Cancel then closes the layout dialog without
                                        ' writing the layout.
                                        Answer(Frm, "Dialog_PrnCoord", Sub(D)
                                                                           Ctl(Of Button)(D, "Btn_Preview").PerformClick()
                                                                           Ctl(Of Button)(D, "Cancel_Button").PerformClick()
                                                                       End Sub, Shown)(F)
                                    End If
                                End Sub
                ' DoEvents runs the messages still queued from the dialogs before the assertions
                ' read Shown and the print info.
                Frm.TSMI_PrintLayout.PerformClick()
                Application.DoEvents()
                ' The layout dialog's type name must come first and the preview window's caption
                ' second, so the order of the two windows is checked as well as their presence.
                Assert.Equal({"Dialog_PrnCoord", "印刷プレビュー [統一伝票C様式]"}, Shown.ToArray)
                ' The print run entry must record the preview mode, not a print to a printer.
                Assert.Equal(NSDPrinterInfo.RunInfoEntry.NSD_PrintRun_Mode.Run_PrintPreview, ClsPub_Denpyou_PRunInfo(6).Cls_RunInfo(0).Int_Mode)
                ' 売価合計
                Assert.Contains(PI.Cls_PPI.EntryItems, Function(I) I IsNot Nothing AndAlso I.Str_PrintData IsNot Nothing AndAlso I.Str_PrintData.Contains("350"))
            End Using
        End Using
        UriageTests.ResetProcessState()
    End Sub

    ' 印刷レイアウト: 余白(上)を入力し1項目の X 位置を表で書き換えて OK すると、ファイルに書かれ、
    ' 次の印刷がその値で印刷し、開き直した画面もその値を読む
    <Fact>
    Public Sub LayoutChangeIsKept()
        UriageTests.NewData()
        Dim Shown As New List(Of String)
        Dim Margin, X As Single
        Dim StrFile As String
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Using Frm = UriageTests.OpenForm()
                Dim PI = PrintInfo(Frm)
                ' The printer folder outlives the test, so the top margin is flipped between 4.5
                ' and 6.5 against the value found. X is moved 10.5 past the current position of
                ' item 1, so both values differ from what the file held before.
                Margin = If(PI.Cls_PPI_List(0).Sng_Margin_Top = 4.5!, 6.5!, 4.5!)
                X = PI.Cls_PPI_List(0).EntryItems(1).Sng_Print_X + 10.5!
                ' P_Layout_0 in the printer information folder is the layout file the assertions
                ' below read.
                StrFile = Path.Combine(PI.Str_PrinterInformationFolder, "P_Layout_0")
                Driver.OnForm = Answer(Frm, "Dialog_PrnCoord", Sub(D)
                                                                   ' typed as a user does: the value is taken when the box is left
                                                                   Dim Nud = Ctl(Of NumericUpDown)(D, "NUD_MarginTop")
                                                                   ' The box is focused first, so that moving the focus
                                                                   ' to the grid afterwards makes the NumericUpDown
                                                                   ' take the typed text as its value.
                                                                   Nud.Focus()
                                                                   Nud.Text = Margin.ToString
                                                                   Dim Grid = Ctl(Of DataGridView)(D, "DGV_Item")
                                                                   Grid.Focus()
                                                                   ' Row 1, column 2 is the cell whose value the file
                                                                   ' later holds as that item's PX, which is item 1,
                                                                   ' the same item whose Sng_Print_X was read above.
                                                                   Grid.CurrentCell = Grid.Rows(1).Cells(2)
                                                                   ' BeginEdit creates the editing control whose text
                                                                   ' is set next. Before editing starts, EditingControl
                                                                   ' is Nothing.
                                                                   Grid.BeginEdit(True)
                                                                   Grid.EditingControl.Text = X.ToString
                                                                   ' Moving the focus to OK ends the cell edit, so the
                                                                   ' grid commits the value before the click reads it.
                                                                   Ctl(Of Button)(D, "OK_Button").Focus()
                                                                   Ctl(Of Button)(D, "OK_Button").PerformClick()
                                                               End Sub, Shown)
                Frm.TSMI_PrintLayout.PerformClick()
                Application.DoEvents()
                ' Only the layout dialog was shown; Answer records no other dialog.
                Assert.Equal({"Dialog_PrnCoord"}, Shown.ToArray)
                ' The values are turned into text with the default Single-to-String conversion.
                ' The assertions therefore hold only if the file writes them the same way, for
                ' example 6.5 as <MTOP>6.5</MTOP> and the item's X inside PX.
                Assert.Contains("<MTOP>" & Margin & "</MTOP>", File.ReadAllText(StrFile))
                Assert.Contains("<PX>" & X & "</PX>", File.ReadAllText(StrFile))

                ' 次の印刷: 登録した伝票を印刷すると、印刷に使うレイアウトが新しい余白と位置を持つ
                Driver.OnForm = AddressOf UriageTests.CloseLists
                UriageTests.EnterSlip(Frm)
                UriageTests.Save(Frm, Driver)
                ' The saved slip is called up first; the print menu then prints the slip on
                ' screen.
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                ' Cleared so that the wait below matches only the message of this print.
                Driver.Messages.Clear()
                Frm.TSMI_Print.PerformClick()
                WaitUntil(Function() Driver.Messages.Contains("印刷しました。"))
                Assert.Contains("印刷しました。", Driver.Messages)
                ' Cls_PPI holds the layout prepared for the print just made. It must carry the
                ' margin and position that the dialog wrote.
                Assert.Equal(Margin, PI.Cls_PPI.Sng_Margin_Top)
                Assert.Equal(X, PI.Cls_PPI.EntryItems(1).Sng_Print_X)
            End Using
        End Using
        ' Resetting the process-wide state makes the next OpenForm load the print information from
        ' the files, as a program start does.
        UriageTests.ResetProcessState()

        ' 開き直し: プログラムの開始と同じく印刷情報を読み込む
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf UriageTests.CloseLists}
            Using Frm = UriageTests.OpenForm()
                Assert.Equal(Margin, PrintInfo(Frm).Cls_PPI_List(0).Sng_Margin_Top)
                Assert.Equal(X, PrintInfo(Frm).Cls_PPI_List(0).EntryItems(1).Sng_Print_X)

                ' 書けないとき(ファイルの場所にフォルダがある): OK で書き込みに失敗したと知らされる
                Driver.OnForm = Answer(Frm, "Dialog_PrnCoord", Sub(D) Ctl(Of Button)(D, "OK_Button").PerformClick(), Shown)
                ' Moving the file aside and putting a folder at its path makes the write on OK
                ' fail. The Finally puts the file back even when the click throws, so later tests
                ' find it.
                File.Move(StrFile, StrFile & ".bak")
                Directory.CreateDirectory(StrFile)
                Try
                    Frm.TSMI_PrintLayout.PerformClick()
                    Application.DoEvents()
                Finally
                    Directory.Delete(StrFile)
                    File.Move(StrFile & ".bak", StrFile)
                End Try
                ' Asserted only after the restore, so a failed assertion still leaves the printer
                ' folder as it was found.
                Assert.Contains("設定ファイルの書き込みに失敗しました。", Driver.Messages)
            End Using
        End Using
        UriageTests.ResetProcessState()
    End Sub

    ' 伝票種類の選択(001): 伝票の用紙を選んで印刷項目設定を開き、変えた余白(左)が伝票の印刷情報とファイルに書かれる
    ' (この版の伝票は1種類1用紙なので、メニューは選択を飛ばす。選択はメニューと同じ伝票種類で開く)
    <Fact>
    Public Sub LayoutChangeThroughSlipKindDialogIsWritten()
        UriageTests.NewData()
        Dim Shown As New List(Of String)
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Using Frm = UriageTests.OpenForm()
                Dim PI = PrintInfo(Frm)
                ' The left margin is flipped between 2.5 and 3.5 against the current value, so the
                ' write shows in both the print info and the file.
                Dim Margin As Single = If(PI.Cls_PPI_List(0).Sng_Margin_LEFT = 2.5!, 3.5!, 2.5!)
                Driver.OnForm = Sub(F)
                                    ' These are the same once-per-dialog checks as in Answer, but
                                    ' here every visible dialog is recorded and answered, and none
                                    ' is handed to CloseLists.
                                    If F Is Frm OrElse F.Tag IsNot Nothing OrElse Not F.Visible Then Exit Sub
                                    F.Tag = "answered"
                                    Shown.Add(F.GetType.Name)
                                    ' In the slip kind dialog, OK leads on to the layout dialog
                                    ' and Cancel then closes the kind dialog. The expected order
                                    ' in Shown, kind dialog first, checks this.
                                    If TypeOf F Is DenpyouPrint.Dialog_SelectDenpyouKind Then
                                        F.BeginInvoke(New Action(Sub()
                                                                     Ctl(Of Button)(F, "OK_Button").PerformClick()
                                                                     Ctl(Of Button)(F, "Cancel_Button").PerformClick()
                                                                 End Sub))
                                    Else
                                        F.BeginInvoke(New Action(Sub()
                                                                     ' Any other dialog is taken to be the layout dialog.
                                                                     ' The margin is set through Value rather than typed,
                                                                     ' with CDec converting the Single to the Decimal
                                                                     ' that the control takes.
                                                                     Ctl(Of NumericUpDown)(F, "NUD_MarginLeft").Value = CDec(Margin)
                                                                     Ctl(Of Button)(F, "OK_Button").PerformClick()
                                                                 End Sub))
                                    End If
                                End Sub
                ' The kind selection is opened here because the menu skips it. It receives the
                ' slip kind on screen, the layout style and the print pattern index chosen on the
                ' form, so it opens on the same kind as the menu.
                Dim ShowKind = Sub()
                                   Using Dlg As New DenpyouPrint.Dialog_SelectDenpyouKind
                                       Dlg.DKind = UriageTests.Field(Of NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)(Frm, "Cls_NowDenpyouKind")
                                       Dlg.FormStyle = DenpyouPrint.Dialog_SelectDenpyouKind.CYRIBEX_PG_SelectPrnFormStyle.Style_PrnCoord
                                       Dlg.PatternNo = Frm.Cmb_PrintPattern.SelectedIndex
                                       Dlg.ShowDialog(Frm)
                                   End Using
                               End Sub
                ShowKind()
                Assert.Equal({"Dialog_SelectDenpyouKind", "Dialog_PrnCoord"}, Shown.ToArray)
                ' The new margin reaches the slip's in-memory print info as well as the file.
                Assert.Equal(Margin, PI.Cls_PPI_List(0).Sng_Margin_LEFT)
                Dim StrFile As String = Path.Combine(PI.Str_PrinterInformationFolder, "P_Layout_0")
                Assert.Contains("<MLEFT>" & Margin & "</MLEFT>", File.ReadAllText(StrFile))

                ' 書けないとき(ファイルの場所にフォルダがある): OK で書き込みに失敗したと知らされる
                Driver.Messages.Clear()
                ' ShowKind creates a new kind dialog each time, and that dialog's Tag is empty, so
                ' the handler answers it again for the failing write.
                File.Move(StrFile, StrFile & ".bak")
                Directory.CreateDirectory(StrFile)
                Try
                    ShowKind()
                Finally
                    Directory.Delete(StrFile)
                    File.Move(StrFile & ".bak", StrFile)
                End Try
                ' The failure is reported through a message, which DialogDriver records, rather
                ' than as an exception from ShowKind.
                Assert.Contains("設定ファイルの書き込みに失敗しました。", Driver.Messages)
            End Using
        End Using
        UriageTests.ResetProcessState()
    End Sub

    ' プリンター設定: PDF プリンター・用紙(リーガル)・向き(横)を選んで OK すると、ファイルに書かれ、
    ' 開き直した画面もその値を読み、次の印刷はプリンターを聞かずにその用紙で PDF に印刷する
    <Fact>
    Public Sub PrinterSettingsAreKept()
        UriageTests.NewData()
        Dim Shown As New List(Of String)
        Dim Count As Integer
        ' Taken one second back, so a PDF stamped within the current second still counts as new.
        Dim Since As Date = Now.AddSeconds(-1)
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Using Frm = UriageTests.OpenForm()
                Dim PI = PrintInfo(Frm)
                ' The print count is flipped between 2 and 3 against the saved value, so the BPC
                ' check below proves a fresh write.
                Count = If(PI.Cls_Printer_SettingInfoList(0).Int_PrintCount = 2, 3, 2)
                Driver.OnForm = Answer(Frm, "Dialog_SetPrinter", Sub(D)
                                                                     ' The PDF printer is chosen by its name among the
                                                                     ' printer combo's items.
                                                                     Ctl(Of ComboBox)(D, "Cmb_PrinterName").SelectedItem = "PDF"
                                                                     Ctl(Of CheckBox)(D, "Chk_PaperKind").Checked = True
                                                                     Dim Paper = Ctl(Of ComboBox)(D, "Cmb_PaperKind")
                                                                     ' The Legal entry is looked up by PaperKind among
                                                                     ' the sizes the combo lists. First throws
                                                                     ' InvalidOperationException when the printer offers
                                                                     ' no Legal size.
                                                                     Paper.SelectedItem = Paper.Items.Cast(Of Printing.PaperSize).First(Function(P) P.Kind = Printing.PaperKind.Legal)
                                                                     Ctl(Of CheckBox)(D, "Chk_Landscape").Checked = True
                                                                     ' This radio button is the orientation option that
                                                                     ' the file records as Paper_Horizontal.
                                                                     Ctl(Of RadioButton)(D, "RB_Landscape02").Checked = True
                                                                     Ctl(Of NumericUpDown)(D, "NUD_PrintCount").Value = Count
                                                                     Ctl(Of Button)(D, "OK_Button").PerformClick()
                                                                 End Sub, Shown)
                Frm.TSMI_SerPrinter.PerformClick()
                Application.DoEvents()
                Assert.Equal({"Dialog_SetPrinter"}, Shown.ToArray)
                Dim StrFile As String = File.ReadAllText(Path.Combine(PI.Str_PrinterInformationFolder, "P_Setting_0"))
                ' PK2 holds the paper kind as a number: 5 is PaperKind.Legal in
                ' System.Drawing.Printing. PK1 and PR1 record the two ticked boxes, and BPC
                ' records the print count.
                For Each StrVal As String In {"<PN0>PDF</PN0>", "<PK1>true</PK1>", "<PK2>5</PK2>", "<PR1>true</PR1>", "<PR2>Paper_Horizontal</PR2>", "<BPC>" & Count & "</BPC>"}
                    Assert.Contains(StrVal, StrFile)
                Next
            End Using
        End Using
        UriageTests.ResetProcessState()

        ' 開き直した画面で伝票を登録して印刷する: プリンターの設定は聞かれず、リーガル横の PDF ができる
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf UriageTests.CloseLists}
            Using Frm = UriageTests.OpenForm()
                ' The reopened form reads the printer name and count back from P_Setting_0 into
                ' the first printer setting.
                Dim SI = PrintInfo(Frm).Cls_Printer_SettingInfoList(0)
                Assert.Equal("PDF", SI.Str_PrinterName)
                Assert.Equal(Count, SI.Int_PrintCount)
                UriageTests.EnterSlip(Frm)
                UriageTests.Save(Frm, Driver)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Driver.Messages.Clear()
                Frm.TSMI_Print.PerformClick()
                ' Two messages are awaited and exactly two are asserted. A printer question asked
                ' on top of the printing messages would make the count three and fail the test.
                WaitUntil(Function() Driver.Messages.Count >= 2)
                Assert.Equal(2, Driver.Messages.Count)
                Assert.Contains("印刷しました。", Driver.Messages)
            End Using
        End Using
        ' The form is released before looking for the PDF.
        UriageTests.ResetProcessState()
        ' リーガル横: 1008 x 612 pt
        Assert.True(NewPdfSince(Since, "/MediaBox [0 0 1008 612]") IsNot Nothing, "no Legal landscape PDF")
    End Sub

    ' プリンター設定: Mono で RawKind 0 の用紙(A5)を選ぶと、開き直した設定画面もその用紙を示し、印刷もその用紙になる
    <Fact>
    Public Sub PaperWithRawKindZeroIsKept()
        UriageTests.NewData()
        Dim Shown As New List(Of String)
        Dim Since As Date = Now.AddSeconds(-1)
        Dim StrShown As String = Nothing
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Using Frm = UriageTests.OpenForm()
                Driver.OnForm = Answer(Frm, "Dialog_SetPrinter", Sub(D)
                                                                     Ctl(Of ComboBox)(D, "Cmb_PrinterName").SelectedItem = "PDF"
                                                                     Ctl(Of CheckBox)(D, "Chk_PaperKind").Checked = True
                                                                     Dim Paper = Ctl(Of ComboBox)(D, "Cmb_PaperKind")
                                                                     ' A5 is found by PaperName because its RawKind is 0
                                                                     ' here, so its kind number cannot identify it. First
                                                                     ' throws when no A5 entry is listed.
                                                                     Paper.SelectedItem = Paper.Items.Cast(Of Printing.PaperSize).First(Function(P) P.PaperName = "A5")
                                                                     Ctl(Of CheckBox)(D, "Chk_Landscape").Checked = False
                                                                     Ctl(Of Button)(D, "OK_Button").PerformClick()
                                                                 End Sub, Shown)
                Frm.TSMI_SerPrinter.PerformClick()
                Application.DoEvents()
                ' The setting file keeps this paper by its name, in the PNA element.
                Assert.Contains("<PNA>A5</PNA>", File.ReadAllText(Path.Combine(PrintInfo(Frm).Str_PrinterInformationFolder, "P_Setting_0")))
            End Using
        End Using
        UriageTests.ResetProcessState()

        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes, .OnForm = AddressOf UriageTests.CloseLists}
            Using Frm = UriageTests.OpenForm()
                Driver.OnForm = Answer(Frm, "Dialog_SetPrinter", Sub(D)
                                                                     ' The reopened dialog only reports the paper it
                                                                     ' shows and is cancelled, so it writes nothing over
                                                                     ' the saved setting.
                                                                     StrShown = CType(Ctl(Of ComboBox)(D, "Cmb_PaperKind").SelectedItem, Printing.PaperSize).PaperName
                                                                     Ctl(Of Button)(D, "Cancel_Button").PerformClick()
                                                                 End Sub, Shown)
                Frm.TSMI_SerPrinter.PerformClick()
                Application.DoEvents()
                Assert.Equal("A5", StrShown)
                ' After the dialog, help lists are cancelled again for the slip entry and the
                ' print.
                Driver.OnForm = AddressOf UriageTests.CloseLists
                UriageTests.EnterSlip(Frm)
                UriageTests.Save(Frm, Driver)
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Driver.Messages.Clear()
                Frm.TSMI_Print.PerformClick()
                ' Waits up to ten seconds, pumping messages, for the printed message. A timeout
                ' leaves the loop quietly and is reported by the assertion after it.
                Dim Until As Date = Now.AddSeconds(10)
                Do While Now < Until AndAlso Not Driver.Messages.Contains("印刷しました。")
                    Application.DoEvents()
                Loop
                Assert.Contains("印刷しました。", Driver.Messages)
            End Using
        End Using
        UriageTests.ResetProcessState()
        ' A5: 420 x 594 pt
        Assert.True(NewPdfSince(Since, "/MediaBox [0 0 420 594]", 15) IsNot Nothing, "no A5 PDF")
    End Sub

End Class
