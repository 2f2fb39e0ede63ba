Imports Xunit
Imports Menu

''' <summary>
''' The goods master (015, SFrm_GoodsMain) and the unit prices (009, SFrm_Tanka) on a data folder
''' the test makes, opened the way the slips open them (CallDenpyouIn) and driven through their
''' own controls. Message boxes are answered by DialogDriver (MenuTests.vb).
''' </summary>
<Collection("WinForms")>
Public Class TankaGoodsTests

    ''' <summary>
    ''' Each test gets its own empty folder, named from a new GUID in N format (32 hex digits, no
    ''' hyphens), so no files pass between tests.
    ''' </summary>
    Private Shared Sub NewDataFolder()
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tankagoods_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(StrFolder)
        Call PutProgramFilesNextToRunner()
        ' The program info, table and table writer are module-level globals, so they are replaced
        ' before every test. The order matters: SetDefaultPgInfo and InitDataFileInfo below both
        ' work on this fresh info object.
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ClsPub_PgInfo.Str_SystemClientDataFolder = IO.Path.Combine(StrFolder, "ClientData")
        Mdl_SystemMain.SetDefaultPgInfo(ClsPub_PgInfo)
        ClsPub_Table = New NSDSystemTable
        ClsPub_SystemTableWrite = Nothing
        Using ClsInit As New Cls_Main_Init
            ' Creates the data files for writing in the new folder. A failed init fails the test
            ' here rather than in some later form.
            Assert.True(ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
    End Sub

    Private Shared Function OpenGoods() As GoodsIn.SFrm_GoodsMain
        Dim Frm As New GoodsIn.SFrm_GoodsMain
        ' Set before Show, so the form loads the way it does when a slip opens it.
        Frm.CallDenpyouIn = True
        Frm.Show()
        ' Lets the load handlers finish before the caller touches any control.
        Application.DoEvents()
        Return Frm
    End Function

    ''' <summary>Types into a box the way a user does: focus it, enter the text, leave it.</summary>
    Private Shared Sub TypeInto(ByVal Frm As Form, ByVal Txt As TextBox, ByVal StrValue As String)
        ' Focus moves only within the active form, so the form is activated first. The DoEvents
        ' after Focus lets the box's got-focus handlers run before the text arrives.
        Frm.Activate()
        Txt.Focus()
        Application.DoEvents()
        Txt.Text = StrValue
        ' Moving to the next tab stop (forward, tab stops only, nested, wrapping) fires the box's
        ' leave and lost-focus handlers. That is where the form formats and checks what was typed.
        Frm.SelectNextControl(Txt, True, True, True, True)
        Application.DoEvents()
    End Sub

    ''' <summary>The goods name box on this edition's format tab (統一伝票C様式, 016's NSDG_TypeC panel).</summary>
    Private Shared Function TypeCName(ByVal Frm As GoodsIn.SFrm_GoodsMain) As TextBox
        ' Find also searches nested children. Single throws when the name matches no box or
        ' several.
        Return CType(Frm.TabCType.Controls.Find("Txt_HinName", True).Single, TextBox)
    End Function

    ''' <summary>Fills a new goods record (and its format-tab name if given) and saves it; returns the messages shown.</summary>
    Private Shared Function AddGoods(ByVal Frm As GoodsIn.SFrm_GoodsMain, ByVal StrNo As String, ByVal StrName As String, ByVal StrTanka As String, Optional ByVal StrTypeCName As String = Nothing) As List(Of String)
        ' A new record first, so typing never overwrites the record on screen.
        Frm.TSMI_New.PerformClick()
        Application.DoEvents()
        TypeInto(Frm, Frm.Txt_No, StrNo)
        TypeInto(Frm, Frm.Txt_RName, StrName)
        ' Cost 80 and quantity 12 are the same for every record; only the number, name and sale
        ' price vary.
        TypeInto(Frm, Frm.Txt_GenTanka1, "80")
        TypeInto(Frm, Frm.Txt_Tanka1, StrTanka)
        TypeInto(Frm, Frm.Txt_Irisuu1, "12")
        If StrTypeCName IsNot Nothing Then
            ' The format tab is selected first so its name box is visible and can take focus.
            Frm.Tab_Goods.SelectedTab = Frm.TabCType
            Application.DoEvents()
            TypeInto(Frm, TypeCName(Frm), StrTypeCName)
        End If
        ' Every question while saving is answered Yes. The texts of the boxes shown are returned
        ' for the caller to check.
        Using Driver As New DialogDriver With {.Answer = DialogResult.Yes}
            Frm.TSMI_Write.PerformClick()
            Application.DoEvents()
            Return Driver.Messages
        End Using
    End Function

    <Fact>
    Public Sub AGoodsRecordIsEnteredSavedBrowsedAndRefused()
        NewDataFolder()
        Using Frm = OpenGoods()
            Dim Msg As List(Of String) = AddGoods(Frm, "100", "りんご", "120", "青森りんご")
            Assert.Contains("登録しました。", String.Join("|", Msg))
            ' The second record has no format-tab name. The empty check below shows that the first
            ' record's name does not carry over.
            AddGoods(Frm, "200", "みかん", "90")
            Frm.Btn_FirstData.PerformClick()
            Assert.Equal("りんご", Frm.Txt_RName.Text)
            Assert.Equal("青森りんご", TypeCName(Frm).Text)
            Frm.Btn_NextData.PerformClick()
            Assert.Equal("みかん", Frm.Txt_RName.Text)
            Assert.Equal("", TypeCName(Frm).Text)
        End Using
    End Sub

    <Fact>
    Public Sub AGoodsRecordWithNoNumberOrALetterInAPriceIsRefused()
        NewDataFolder()
        Using Frm = OpenGoods()
            Frm.TSMI_New.PerformClick()
            ' A letter typed in a price box is refused by the box; a digit is taken.
            For Each Txt As TextBox In {Frm.Txt_Tanka1, Frm.Txt_GenTanka1}
                Txt.Focus()
                For Each C As Char In "a5"
                    Dim Args As New KeyPressEventArgs(C)
                    ' OnKeyPress is looked up on Control and invoked on the TextBox. The virtual
                    ' call raises KeyPress to the handlers that accept or refuse the key.
                    GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Txt, New Object() {Args})
                    ' Only the letter is expected to be marked Handled; the digit 5 passes.
                    Assert.Equal(C = "a"c, Args.Handled)
                Next
            Next
            TypeInto(Frm, Frm.Txt_RName, "もも")
            TypeInto(Frm, Frm.Txt_Tanka1, "150")
            ' The number is cleared through Text with no focus change, so only the save-time check
            ' sees it.
            Frm.Txt_No.Text = ""
            Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
                Frm.TSMI_Write.PerformClick()
                Application.DoEvents()
                ' Exactly one message is expected: the one asking for the missing field.
                Assert.Single(Driver.Messages)
                Assert.EndsWith("」を入力してください。", Driver.Messages(0))
            End Using
            ' The record count stays at zero, so nothing was saved.
            Assert.Equal("/0", Frm.Lbl_MaxDataCount.Text)
        End Using
    End Sub

    ''' <summary>A customer and a goods record written the way the masters write them; returns their record numbers.</summary>
    Private Shared Sub AddCustomerAndGoods(ByRef LngCustomer As Long, ByRef LngGoods As Long)
        Dim IntChange As Integer = 0
        Dim ObjCustomer As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo With {.Str_No = "000001", .Str_RName = "山田商店", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
        ' Both records are written straight through the shared data file into the fresh folder.
        ' Their record numbers come back through the ByRef arguments and are later compared with
        ' the saved price.
        Assert.True(ClsPub_DataFile.Write_DataFile(ObjCustomer, IntChange, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo), LngCustomer))
        Dim ObjGoods As Object = New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "000100", .Str_RName = "りんご", .Str_Tanka1 = "120", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
        Assert.True(ClsPub_DataFile.Write_DataFile(ObjGoods, IntChange, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo), LngGoods))
    End Sub

    Private Shared Function OpenTanka() As TankaIn.SFrm_Tanka
        Dim Frm As New TankaIn.SFrm_Tanka
        Frm.CallDenpyouIn = True
        Frm.Show()
        Application.DoEvents()
        Return Frm
    End Function

    ''' <summary>
    ''' Fills the price dialog (Dialog_TankaWrite) when it shows: the customer of the first record,
    ''' the given sale price, then OK. Message boxes are answered Yes, except "register more?" (No).
    ''' </summary>
    ''' <summary>Presses a function key on a form (the dialog's register button is its F-key, not a visible button).</summary>
    Private Shared Sub PressKey(ByVal Frm As Control, ByVal IntKey As Keys)
        ' OnKeyDown is found on Control and invoked on the given control, so its override handles
        ' the key as a real press would. The parameter is typed Control so that a text box can be
        ' passed too.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Frm, New Object() {New KeyEventArgs(IntKey)})
    End Sub

    Private Shared Function PriceDialog(ByVal StrTanka As String, ByVal BlnNewCustomer As Boolean) As AnswerBy
        ' The timer offers the dialog to OnForm on every tick while it is visible. The captured
        ' BlnDone lets the steps run only once.
        Dim BlnDone As Boolean = False
        Return New AnswerBy With {
            .Answer = Function(StrMsg)
                          Return If(StrMsg.StartsWith("他の"), DialogResult.No, DialogResult.Yes)
                      End Function,
            .OnForm = Sub(F)
                          Dim Dlg As TankaIn.Dialog_TankaWrite = TryCast(F, TankaIn.Dialog_TankaWrite)
                          If Dlg Is Nothing OrElse BlnDone Then Exit Sub
                          BlnDone = True
                          ' Queued, so the message boxes these steps show are answered by later ticks.
                          Dlg.BeginInvoke(New Action(Sub()
                                                         If BlnNewCustomer Then
                                                             ' The first-record button then picks the first
                                                             ' customer in the folder. The test later checks that
                                                             ' customer's record number on the saved price.
                                                             Dlg.Cmb_SelectStd.SelectedIndex = 1   '取引先
                                                             Application.DoEvents()
                                                             Dlg.Btn_FirstData.PerformClick()
                                                             Application.DoEvents()
                                                         End If
                                                         TypeInto(Dlg, Dlg.Txt_Tanka1, StrTanka)
                                                         ' The register step has no button to click, so the
                                                         ' configured write key is pressed on the dialog
                                                         ' itself.
                                                         PressKey(Dlg, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write)
                                                     End Sub))
                      End Sub}
    End Function

    <Fact>
    Public Sub APriceIsAddedEditedAndDeletedForAGoodsRecord()
        NewDataFolder()
        Dim LngCustomer As Long = 0, LngGoods As Long = 0
        AddCustomerAndGoods(LngCustomer, LngGoods)
        Using Frm = OpenTanka()
            ' Unit prices per goods: find the goods record, no prices yet.
            Frm.Cmb_SelectStd.SelectedIndex = 2   '商品
            Application.DoEvents()
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal("りんご", Frm.Lbl_SelectNameValue.Text)
            ' The new goods record has no prices yet.
            Assert.Equal(0, Frm.LV_Data.Items.Count)

            ' Add the customer's price of this goods.
            Using Driver = PriceDialog("100", True)
                ' With no row selected, the edit button is expected to open the price dialog for a
                ' new price.
                Frm.Btn_Edit.PerformClick()
                Application.DoEvents()
                Assert.Contains("登録しました。", Driver.Messages)
            End Using
            Assert.Equal(1, Frm.LV_Data.Items.Count)
            Dim ObjTanka As Object = Nothing
            Dim IntChange As Integer = 0
            ' Each row's Tag holds the record number of its price, used to read back what was
            ' saved.
            Dim LngTanka As Long = CLng(Frm.LV_Data.Items(0).Tag)
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjTanka, IntChange, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_Tanka), LngTanka))
            ' The typed 100 is stored with two decimals, as 100.00.
            Assert.Equal("100.00", CType(ObjTanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka1)
            ' The price refers to the customer by record number, written as text.
            Assert.Equal(LngCustomer.ToString, CType(ObjTanka, NSDSystemTable.NSDTbl_Tanka).Str_CustomerID)

            ' Edit it.
            Frm.LV_Data.Items(0).Selected = True
            Using Driver = PriceDialog("95", False)
                Frm.Btn_Edit.PerformClick()
                Application.DoEvents()
            End Using
            ObjTanka = Nothing
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjTanka, IntChange, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_Tanka), LngTanka))
            ' The same record number now holds 95, again with two decimals.
            Assert.Equal("95.00", CType(ObjTanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka1)

            ' Delete it.
            Frm.LV_Data.Items(0).Selected = True
            ' Every question, including the delete confirmation, is answered Yes. The last message
            ' shown is the deletion notice.
            Using Driver As New AnswerBy With {.Answer = Function(StrMsg) DialogResult.Yes}
                Frm.Btn_Delete.PerformClick()
                Application.DoEvents()
                Assert.Equal("単価を削除しました。", Driver.Messages.Last)
            End Using
            Assert.Equal(0, Frm.LV_Data.Items.Count)
        End Using
    End Sub

    ''' <summary>A customer price of the goods record, written the way the price dialog writes it.</summary>
    Private Shared Sub AddPrice(ByVal LngCustomer As Long, ByVal LngGoods As Long, ByVal StrTanka As String)
        Dim IntChange As Integer = 0
        Dim LngNo As Long = 0
        ' The data kind is saved as the enum's integer in text. The customer and goods are
        ' referred to by their record numbers.
        Dim ObjTanka As Object = New NSDSystemTable.NSDTbl_Tanka With {
            .Str_DataKbn = CInt(NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer).ToString,
            .Str_CustomerID = LngCustomer.ToString, .Str_GoodsID = LngGoods.ToString, .Str_Tanka1 = StrTanka, .Str_TaxKind = "1", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
        Assert.True(ClsPub_DataFile.Write_DataFile(ObjTanka, IntChange, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_Tanka), LngNo))
    End Sub

    ''' <summary>Opens the export dialog from the price form, optionally edits the pattern, exports; returns the messages.</summary>
    Private Shared Function Export(ByVal Frm As TankaIn.SFrm_Tanka, ByVal StrPatternItems() As String) As List(Of String)
        ' One flag per dialog, because the timer offers each visible dialog on every tick.
        Dim BlnDone As Boolean = False, BlnPatternDone As Boolean = False
        Using Driver As New AnswerBy With {
            .Answer = Function(StrMsg) DialogResult.OK,
            .OnForm = Sub(F)
                          Dim Pat As TankaIn.Dialog_Pattern = TryCast(F, TankaIn.Dialog_Pattern)
                          ' The pattern dialog appears only after the select dialog's pattern
                          ' button is pressed, which happens only when items were given. So the
                          ' item list is never Nothing here.
                          If Pat IsNot Nothing AndAlso Not BlnPatternDone Then
                              BlnPatternDone = True
                              Pat.BeginInvoke(New Action(Sub()
                                                             ' A new pattern of the listed items only.
                                                             For I As Integer = 0 To Pat.Clb_Item.Items.Count - 1
                                                                 ' An item is checked exactly when its text is in the
                                                                 ' list. With {"単価1", "名前"}, only those two stay
                                                                 ' ticked.
                                                                 Pat.Clb_Item.SetItemChecked(I, StrPatternItems.Contains(Pat.Clb_Item.Items(I).ToString))
                                                             Next
                                                             Pat.Txt_Name.Text = "売単価だけ"
                                                             ' The new pattern is added under a fixed name, and
                                                             ' the dialog is closed with OK.
                                                             Pat.Btn_Add.PerformClick()
                                                             Pat.OK_Button.PerformClick()
                                                         End Sub))
                          End If
                          Dim Dlg As TankaIn.Dialog_PatternSelect = TryCast(F, TankaIn.Dialog_PatternSelect)
                          If Dlg Is Nothing OrElse BlnDone Then Exit Sub
                          BlnDone = True
                          Dlg.BeginInvoke(New Action(Sub()
                                                         ' OK is pressed only after Btn_Pattern's click has
                                                         ' returned, so the pattern made there exists when
                                                         ' the selection is confirmed.
                                                         If StrPatternItems IsNot Nothing Then Dlg.Btn_Pattern.PerformClick()
                                                         Dlg.OK_Button.PerformClick()
                                                     End Sub))
                      End Sub}
            ' Every message box is answered OK; their texts are returned in order.
            Frm.Btn_OutPut.PerformClick()
            Application.DoEvents()
            Return Driver.Messages
        End Using
    End Function

    <Fact>
    Public Sub PricesAreExportedByAnOutputPattern()
        NewDataFolder()
        Dim LngCustomer As Long = 0, LngGoods As Long = 0
        AddCustomerAndGoods(LngCustomer, LngGoods)
        ' Stored already in two-decimal form, so the exported text can be searched for exactly
        ' this string.
        AddPrice(LngCustomer, LngGoods, "100.00")
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "ExcelStandIn")
        Using Frm = OpenTanka()
            Frm.Cmb_SelectStd.SelectedIndex = 2   '商品
            Application.DoEvents()
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Assert.Equal(1, Frm.LV_Data.Items.Count)

            ' In trial the code refuses the export.
            Assert.Equal({"試用状態では、Excelに出力はできません。"}, Export(Frm, Nothing).ToArray)

            ' Registered (set for this call only): the pattern is edited and the rows go to the Excel stand-in.
            Dim DtmStart As DateTime = DateTime.Now
            ' The flag is a global. Finally restores it even if the export throws, so later tests
            ' run in trial mode again.
            BlnPub_SampleProgram = True
            Try
                Export(Frm, {"単価1", "名前"})
            Finally
                BlnPub_SampleProgram = False
            End Try
            ' Only books written from one second before the export count, which allows for coarse
            ' file times. Of these, the last by name is read; Last throws if none was written.
            Dim StrBook As String = IO.Directory.GetFiles(StrFolder, "Book_*.txt").Where(Function(S) IO.File.GetLastWriteTime(S) >= DtmStart.AddSeconds(-1)).OrderBy(Function(S) S).Last
            Dim StrText As String = IO.File.ReadAllText(StrBook)
            Assert.Contains("100.00", StrText)
            Assert.Contains("山田商店", StrText)
        End Using
    End Sub

    <Fact>
    Public Sub MastersOpenFromThePriceFormAndDisplaySettingsChange()
        NewDataFolder()
        Dim LngCustomer As Long = 0, LngGoods As Long = 0
        AddCustomerAndGoods(LngCustomer, LngGoods)
        Using Frm = OpenTanka()
            Dim LstShown As New List(Of String)
            ' Each step needs its own driver, because disposing one stops its timer. The shown
            ' list is shared across steps.
            Dim DrvOpen As Func(Of AnswerBy) = Function() New AnswerBy With {
                .Answer = Function(StrMsg) DialogResult.OK,
                .OnForm = Sub(F)
                              ' The price form itself is skipped. Any other form is noted once by
                              ' type name and closed through the message queue, so its opening
                              ' code finishes first.
                              If F Is Frm OrElse LstShown.Contains(F.GetType.Name) Then Exit Sub
                              LstShown.Add(F.GetType.Name)
                              F.BeginInvoke(New Action(Sub() F.Close()))
                          End Sub}

            ' The goods master, then the customer master, from the ledger key of the price form.
            Frm.Cmb_SelectStd.SelectedIndex = 2   '商品
            Application.DoEvents()
            Using Drv = DrvOpen()
                ' The same button opens the goods master or the customer master, depending on the
                ' selected view.
                Frm.Btn_HelpList_Write.PerformClick()
                Application.DoEvents()
            End Using
            Frm.Cmb_SelectStd.SelectedIndex = 1   '取引先
            Application.DoEvents()
            Using Drv = DrvOpen()
                Frm.Btn_HelpList_Write.PerformClick()
                Application.DoEvents()
            End Using
            ' Colours: the colour dialog opens.
            Using Drv = DrvOpen()
                Frm.TSMI_DispColor.PerformClick()
                Application.DoEvents()
            End Using
            Assert.Equal({"SFrm_GoodsMain", "SFrm_CustomerMain", "Dialog_Color"}, LstShown.ToArray)

            ' Text size: saved, and the search box takes it at once.
            Dim Search As SyneLin.NSDTextBox = CType(GetType(TankaIn.SFrm_Tanka).GetField("Cls_SearchTextBox", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Frm), SyneLin.NSDTextBox())(0)
            Frm.TSMI_InputTxtSize_03.PerformClick()
            Application.DoEvents()
            ' Each size menu item carries its size in Tag. Clicking it is expected to store that
            ' value in the client settings.
            Assert.Equal(CInt(Frm.TSMI_InputTxtSize_03.Tag), CInt(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize))
            Assert.Equal(GetTextFontSize(), Search.SetInputFont.Size)

            ' Window size: change it, do not restart now.
            Using Drv As New AnswerBy With {.Answer = Function(StrMsg) If(StrMsg.StartsWith("プログラムを再起動"), DialogResult.No, DialogResult.Yes)}
                Frm.TSMI_Size_Large.PerformClick()
                Application.DoEvents()
                Assert.Equal(2, Drv.Messages.Count)
            End Using
            Assert.Equal(CInt(Frm.TSMI_Size_Large.Tag), CInt(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize))
        End Using
    End Sub

    <Fact>
    Public Sub AGoodsRecordIsSearchedRenumberedAndGivenAMemo()
        NewDataFolder()
        Using Frm = OpenGoods()
            AddGoods(Frm, "100", "りんご", "120")
            AddGoods(Frm, "200", "みかん", "90")

            ' Search by number from a new record.
            Frm.TSMI_New.PerformClick()
            Application.DoEvents()
            Frm.Txt_Search01.Focus()
            Frm.Txt_Search01.Text = "200"
            ' The Enter key goes to the search box's own key handler, which runs the search.
            PressKey(Frm.Txt_Search01, Keys.Enter)
            Application.DoEvents()
            Assert.Equal("みかん", Frm.Txt_RName.Text)

            ' Change its number (Dialog_ChangeNo).
            Using Driver As New AnswerBy With {
                .Answer = Function(StrMsg) DialogResult.Yes,
                .OnForm = Sub(F)
                              Dim Dlg As Nyukin_DeIn.Dialog_ChangeNo = TryCast(F, Nyukin_DeIn.Dialog_ChangeNo)
                              ' The dialog's Tag marks it as handled, in place of a captured flag.
                              If Dlg Is Nothing OrElse Dlg.Tag IsNot Nothing Then Exit Sub
                              Dlg.Tag = "done"
                              Dlg.BeginInvoke(New Action(Sub()
                                                             Dlg.Txt_NewNo.Text = "300"
                                                             Dlg.Btn_OK.PerformClick()
                                                         End Sub))
                          End Sub}
                Frm.TSMI_ChangeNo.PerformClick()
                Application.DoEvents()
            End Using
            ' Numbers are saved zero-padded, so leading zeros are trimmed before comparing.
            Assert.Equal("300", Frm.Txt_No.Text.TrimStart("0"c))

            ' Edit its memo (Dialog_Memo) and save.
            Using Driver As New AnswerBy With {
                .Answer = Function(StrMsg) DialogResult.Yes,
                .OnForm = Sub(F)
                              Dim Dlg As Nyukin_DeIn.Dialog_Memo = TryCast(F, Nyukin_DeIn.Dialog_Memo)
                              If Dlg Is Nothing OrElse Dlg.Tag IsNot Nothing Then Exit Sub
                              Dlg.Tag = "done"
                              Dlg.BeginInvoke(New Action(Sub()
                                                             Dlg.Txt_Memo.Text = "甘い"
                                                             Dlg.OK_Button.PerformClick()
                                                         End Sub))
                          End Sub}
                ' The memo button sits on the "other" tab, which the user opens first.
                Dim Ctl As Control = Frm.Btn_Memo
                ' Climbs the parents until it reaches a TabPage or runs out. With no TabPage
                ' found, the tab is left as it is.
                Do Until Ctl Is Nothing OrElse TypeOf Ctl Is TabPage
                    Ctl = Ctl.Parent
                Loop
                If Ctl IsNot Nothing Then Frm.Tab_Goods.SelectedTab = CType(Ctl, TabPage)
                Application.DoEvents()
                Frm.Btn_Memo.PerformClick()
                Application.DoEvents()
            End Using
            Assert.Equal("甘い", Frm.Txt_Memo.Text)
            ' The memo alone is a change to save.
            Assert.True(Frm.TSMI_Write.Enabled)
            Using Driver As New AnswerBy With {.Answer = Function(StrMsg) DialogResult.Yes}
                Frm.TSMI_Write.PerformClick()
                Application.DoEvents()
                Assert.Contains("登録しました。", Driver.Messages)
            End Using
            Dim ObjGoods As Object = Nothing
            ' Record 2, the second record written in this folder, must carry the new number, its
            ' name and the memo.
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjGoods, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo), 2))
            With CType(ObjGoods, NSDSystemTable.NSDTbl_GoodsCommonInfo)
                Assert.Equal("300", .Str_No.TrimStart("0"c))
                Assert.Equal("みかん", .Str_RName)
                Assert.Equal("甘い", .Str_Memo)
            End With
        End Using
    End Sub

    ''' <summary>Picks every record the help list finds (searching first when it shows fewer than two) and answers OK.</summary>
    Friend Shared Sub PickAll(ByVal F As Form)
        ' Runs on every tick for each visible form, so it acts only on a modal help list not yet
        ' answered OK. Once OK is set, later ticks pass over the list.
        Dim Lst As SFrm_HelpList = TryCast(F, SFrm_HelpList)
        If Lst Is Nothing OrElse Not Lst.Modal OrElse Lst.DialogResult = DialogResult.OK Then Exit Sub
        ' With fewer than two rows, the search is run and nothing else is done. A later tick picks
        ' from the filled list.
        If Lst.LV_Data.Items.Count < 2 Then
            Lst.Btn_SearchData.PerformClick()
            Exit Sub
        End If
        ' Every row is selected before OK, so the caller receives all the listed records.
        For Each Item As ListViewItem In Lst.LV_Data.Items
            Item.Selected = True
        Next
        Lst.OK_Button.PerformClick()
    End Sub

    ' 商品台帳: 一覧で選んだ2件は、先頭・最終ボタンを押し直しても先頭・最終の商品を出す。
    ' 自動採番は9桁の番号にも1を足した番号を付ける。
    <Fact>
    Public Sub APickedListShowsItsFirstAndLastRecordAndALongNumberIsCountedOn()
        NewDataFolder()
        With ClsPub_PgInfo.Cls_SystemInfo
            ' Turns on automatic numbering with 10-digit goods numbers.
            .Bln_SetAutoNo = True
            .Int_MasterTable_MasterCountNo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo) = 10
        End With
        Using Frm = OpenGoods()
            AddGoods(Frm, "100", "りんご", "120")
            AddGoods(Frm, "100000001", "みかん", "90")
            Using Driver As New AnswerBy With {.Answer = Function(StrMsg) DialogResult.OK, .OnForm = AddressOf PickAll}
                Frm.Btn_HelpList.PerformClick()
                Application.DoEvents()
                Assert.Equal("りんご", Frm.Txt_RName.Text)
                Frm.Btn_FirstData.PerformClick()
                Assert.Equal("りんご", Frm.Txt_RName.Text)
                Frm.Btn_LastData.PerformClick()
                Frm.Btn_LastData.PerformClick()
                Application.DoEvents()
                Assert.Equal("みかん", Frm.Txt_RName.Text)
                ' No message box appears while picking and browsing.
                Assert.Empty(Driver.Messages)
            End Using
            Frm.TSMI_New.PerformClick()
            Application.DoEvents()
            ' The next number is the highest plus one, padded to 10 digits: 100000001 + 1 =
            ' 100000002, shown as 0100000002.
            Assert.Equal("0100000002", Frm.Txt_No.Text)
        End Using
    End Sub

    ' 商品台帳: 税区分(外税②)とメモを付けて登録し、呼び出すと税区分・メモ・使用種類・更新日が出る。
    ' 使用種類を「削除」にして登録すると削除され、送りで飛ばされる。
    <Fact>
    Public Sub AGoodsRecordKeepsItsTaxKindAndMemoAndIsDeletedThroughTheUseKindList()
        NewDataFolder()
        Using Frm = OpenGoods()
            AddGoods(Frm, "100", "りんご", "120")
            Frm.TSMI_New.PerformClick()
            Application.DoEvents()
            TypeInto(Frm, Frm.Txt_No, "301")
            TypeInto(Frm, Frm.Txt_RName, "生ハム")
            TypeInto(Frm, Frm.Txt_Tanka1, "500")
            ' Index 1 of the tax list is saved as kind "12", checked below on record 2.
            Frm.Cmb_TaxKbn.SelectedIndex = 1   '外税②
            Frm.Txt_Memo.Text = "冷暗所で保管"
            Using Driver As New AnswerBy With {.Answer = Function(StrMsg) DialogResult.Yes}
                Frm.TSMI_Write.PerformClick()
                Application.DoEvents()
                Assert.Contains("登録しました。", Driver.Messages)
            End Using
            Dim ObjGoods As Object = Nothing
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjGoods, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo), 2))
            Assert.Equal("12", CType(ObjGoods, NSDSystemTable.NSDTbl_GoodsCommonInfo).Str_TaxKind)

            Frm.Btn_FirstData.PerformClick()
            Frm.Btn_NextData.PerformClick()
            Application.DoEvents()
            Assert.Equal("生ハム", Frm.Txt_RName.Text)
            Assert.Equal(1, Frm.Cmb_TaxKbn.SelectedIndex)
            Assert.Equal("冷暗所で保管", Frm.Txt_Memo.Text)
            ' A record saved as in use shows index 0 of the use-kind list.
            Assert.Equal(0, Frm.Cmb_UseKind.SelectedIndex)
            Assert.NotEqual("", Frm.Txt_LastWriteDay.Text)

            ' Deleted through the use-kind list alone.
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            ' The user opens the list's tab and clicks the list.
            Dim Ctl As Control = Frm.Cmb_UseKind
            Do Until Ctl Is Nothing OrElse TypeOf Ctl Is TabPage
                Ctl = Ctl.Parent
            Loop
            If Ctl IsNot Nothing Then Frm.Tab_Goods.SelectedTab = CType(Ctl, TabPage)
            Frm.Cmb_UseKind.Focus()
            Application.DoEvents()
            ' Index 2 marks the shown record, record 1, as deleted when it is saved.
            Frm.Cmb_UseKind.SelectedIndex = 2
            Using Driver As New AnswerBy With {.Answer = Function(StrMsg) DialogResult.Yes}
                Frm.TSMI_Write.PerformClick()
                Application.DoEvents()
                Assert.Contains("登録しました。", Driver.Messages)
            End Using
            ObjGoods = Nothing
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjGoods, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo), 1))
            Assert.Equal(CInt(NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE), CType(ObjGoods, NSDSystemTable.NSDTbl_GoodsCommonInfo).Int_UseKind)
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            ' Browsing skips the deleted record, so the first record shown is the second one
            ' saved.
            Assert.Equal("生ハム", Frm.Txt_RName.Text)
        End Using
    End Sub

    ' 内税③ (23) で保存された商品を呼び出すと、内税③として知らされ外税③になる (内税①とは読まれない)。
    <Fact>
    Public Sub AGoodsRecordOfTheThirdTaxIncludedKindOpensAsTheThirdTaxExcludedKind()
        NewDataFolder()
        Dim IntChange As Integer = 0, LngGoods As Long = 0
        Dim ObjGoods As Object = New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "000100", .Str_RName = "りんご", .Str_Tanka1 = "120", .Str_TaxKind = "23", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
        Assert.True(ClsPub_DataFile.Write_DataFile(ObjGoods, IntChange, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo), LngGoods))
        ' The driver starts before the form, so boxes shown while the form opens and loads the
        ' record are answered and kept.
        Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
            Using Frm = OpenGoods()
                Frm.Btn_FirstData.PerformClick()
                Application.DoEvents()
                Assert.Equal("りんご", Frm.Txt_RName.Text)
                ' Kind "23" is expected at index 2, not index 0.
                Assert.Equal(2, Frm.Cmb_TaxKbn.SelectedIndex)
            End Using
            Assert.Contains(Driver.Messages, Function(StrMsg) StrMsg.Contains("内税③"))
        End Using
    End Sub

    ' 単価: 商品から取引先グループ2の単価を登録するとグループ2の単価になる。税区分は保存どおり税抜で出る。
    <Fact>
    Public Sub AGroupPriceEnteredFromAGoodsIsSavedUnderItsGroup()
        NewDataFolder()
        Dim LngCustomer As Long = 0, LngGoods As Long = 0
        AddCustomerAndGoods(LngCustomer, LngGoods)
        With ClsPub_Table.MyCustomerGroupInfo
            ' Group 2 is set up, named and written to file before the form opens, so the forms
            ' read it.
            .SetInitStyle(2, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo)
            .Cls_Item(2).Str_Name = "小売"
        End With
        Assert.True(Write_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo))
        Using Frm = OpenTanka()
            Frm.Cmb_SelectStd.SelectedIndex = 2   '商品
            Application.DoEvents()
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Dim IntTaxIndex As Integer = -1
            Dim StrGroupName As String = Nothing
            Dim BlnDone As Boolean = False
            Using Driver As New AnswerBy With {
                .Answer = Function(StrMsg) If(StrMsg.StartsWith("他の"), DialogResult.No, DialogResult.Yes),
                .OnForm = Sub(F)
                              Dim Dlg As TankaIn.Dialog_TankaWrite = TryCast(F, TankaIn.Dialog_TankaWrite)
                              If Dlg Is Nothing OrElse BlnDone Then Exit Sub
                              BlnDone = True
                              Dlg.BeginInvoke(New Action(Sub()
                                                             ' Read before anything changes, to capture the tax
                                                             ' kind the dialog starts with.
                                                             IntTaxIndex = Dlg.Cmb_TaxKbn.SelectedIndex
                                                             Dlg.Cmb_SelectStd.SelectedIndex = 0   '取引先グループ
                                                             Application.DoEvents()
                                                             ' Leaving the group number box shows the group's
                                                             ' name in the help label, which is read right after.
                                                             TypeInto(Dlg, Dlg.Txt_GroupNo, "2")
                                                             StrGroupName = Dlg.Lbl_GroupNo_Help.Text
                                                             TypeInto(Dlg, Dlg.Txt_Tanka1, "800")
                                                             PressKey(Dlg, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write)
                                                         End Sub))
                          End Sub}
                Frm.Btn_Edit.PerformClick()
                Application.DoEvents()
                Assert.Contains("登録しました。", Driver.Messages)
            End Using
            Assert.Equal(1, IntTaxIndex)   '税抜単価
            Assert.Equal("小売", StrGroupName)
            Assert.Equal(1, Frm.LV_Data.Items.Count)
            Dim ObjTanka As Object = Nothing
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjTanka, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_Tanka), CLng(Frm.LV_Data.Items(0).Tag)))
            With CType(ObjTanka, NSDSystemTable.NSDTbl_Tanka)
                ' For a group price, the ID field holds the group number (2), not a customer
                ' record number.
                Assert.Equal(CInt(NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup).ToString, .Str_DataKbn)
                Assert.Equal("2", .Str_CustomerID)
                Assert.Equal("800.00", .Str_Tanka1)
            End With
        End Using
    End Sub

    ' 単価: 商品から取引先グループを一覧(Dialog_GroupInfo)で選ぶと、打ったときと同じく単価欄が開き、そのグループの単価が登録できる。
    <Fact>
    Public Sub AGroupPickedFromTheListTakesAPriceAsATypedOne()
        NewDataFolder()
        Dim LngCustomer As Long = 0, LngGoods As Long = 0
        AddCustomerAndGoods(LngCustomer, LngGoods)
        ClsPub_Table.MyCustomerGroupInfo.SetInitStyle(1, NSDSystemTable.NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo)
        ClsPub_Table.MyCustomerGroupInfo.Cls_Item(1).Str_Name = "卸売"
        Assert.True(Write_CustomerGroupInfo(ClsPub_Table.MyCustomerGroupInfo))
        Using Frm = OpenTanka()
            Frm.Cmb_SelectStd.SelectedIndex = 2   '商品
            Application.DoEvents()
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            Dim BlnDone As Boolean = False
            Using Driver As New AnswerBy With {
                .Answer = Function(StrMsg) If(StrMsg.StartsWith("他の"), DialogResult.No, DialogResult.Yes),
                .OnForm = Sub(F)
                              ' The group list is answered on the tick it appears. OK closes it,
                              ' so it needs no flag.
                              Dim G As Dialog_GroupInfo = TryCast(F, Dialog_GroupInfo)
                              If G IsNot Nothing Then
                                  ' FindStringExact returns -1 when nothing matches, which leaves
                                  ' no group selected.
                                  G.Lst_Group.SelectedIndex = G.Lst_Group.FindStringExact("001 卸売")
                                  G.OK_Button.PerformClick()
                              End If
                              Dim Dlg As TankaIn.Dialog_TankaWrite = TryCast(F, TankaIn.Dialog_TankaWrite)
                              If Dlg Is Nothing OrElse BlnDone Then Exit Sub
                              BlnDone = True
                              Dlg.BeginInvoke(New Action(Sub()
                                                             Dlg.Cmb_SelectStd.SelectedIndex = 0   '取引先グループ
                                                             Application.DoEvents()
                                                             Dlg.Btn_GroupNo_Help.PerformClick()
                                                             TypeInto(Dlg, Dlg.Txt_Tanka1, "700")
                                                             PressKey(Dlg, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write)
                                                             If Dlg.Visible Then Dlg.Close()   'not saved: the test fails below instead of waiting
                                                         End Sub))
                          End Sub}
                Frm.Btn_Edit.PerformClick()
                Application.DoEvents()
                Assert.Contains("登録しました。", Driver.Messages)
            End Using
            Dim ObjTanka As Object = Nothing
            Assert.True(ClsPub_DataFile.Read_DataFile(ObjTanka, 0, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_Tanka), CLng(Frm.LV_Data.Items(0).Tag)))
            ' The group picked from the list, number 1, is saved as the price's ID.
            Assert.Equal("1", CType(ObjTanka, NSDSystemTable.NSDTbl_Tanka).Str_CustomerID)
            Assert.Equal("700.00", CType(ObjTanka, NSDSystemTable.NSDTbl_Tanka).Str_Tanka1)
        End Using
    End Sub

    ' 単価: 一覧で選んだ2件は、先頭・最終ボタンを押し直しても先頭・最終の商品・取引先を出す(単価画面と単価登録画面)。
    <Fact>
    Public Sub APickedListShowsItsFirstAndLastRecordInThePriceForms()
        NewDataFolder()
        Dim LngCustomer As Long = 0, LngGoods As Long = 0, IntChange As Integer = 0
        AddCustomerAndGoods(LngCustomer, LngGoods)
        Dim ObjCustomer As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo With {.Str_No = "000002", .Str_RName = "田中商店", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
        ' A literal 0 is passed for the ByRef record number, so the number is not kept.
        Assert.True(ClsPub_DataFile.Write_DataFile(ObjCustomer, IntChange, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo), 0))
        Dim ObjGoods As Object = New NSDSystemTable.NSDTbl_GoodsCommonInfo With {.Str_No = "000200", .Str_RName = "みかん", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
        Assert.True(ClsPub_DataFile.Write_DataFile(ObjGoods, IntChange, ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_GoodsCommonInfo), 0))
        Dim Shown As New List(Of String)
        Dim BlnDone As Boolean = False
        Using Frm = OpenTanka()
            Using Driver As New AnswerBy With {
                .Answer = Function(StrMsg) DialogResult.Yes,
                .OnForm = Sub(F)
                              ' Every form goes through PickAll first, so any help list shown by
                              ' the price form or the dialog selects all its rows.
                              PickAll(F)
                              Dim Dlg As TankaIn.Dialog_TankaWrite = TryCast(F, TankaIn.Dialog_TankaWrite)
                              If Dlg Is Nothing OrElse BlnDone Then Exit Sub
                              BlnDone = True
                              Dlg.BeginInvoke(New Action(Sub()
                                                             Dlg.Cmb_SelectStd.SelectedIndex = 1   '取引先
                                                             Application.DoEvents()
                                                             Dlg.Btn_HelpList.PerformClick()
                                                             ' First, then last twice. The name shown after each
                                                             ' press is recorded.
                                                             For Each Btn As Button In {Dlg.Btn_FirstData, Dlg.Btn_LastData, Dlg.Btn_LastData}
                                                                 Btn.PerformClick()
                                                                 Shown.Add(Dlg.Lbl_SelectNameValue.Text)
                                                             Next
                                                             ' Closed without saving; the test only browses here.
                                                             Dlg.Close()
                                                         End Sub))
                          End Sub}
                Frm.Cmb_SelectStd.SelectedIndex = 2   '商品
                Application.DoEvents()
                Frm.Btn_HelpList.PerformClick()
                Application.DoEvents()
                ' The same three presses on the price form, browsing the two picked goods.
                For Each Btn As Button In {Frm.Btn_FirstData, Frm.Btn_LastData, Frm.Btn_LastData}
                    Btn.PerformClick()
                    Shown.Add(Frm.Lbl_SelectNameValue.Text)
                Next
                Frm.Btn_FirstData.PerformClick()
                Frm.Btn_Edit.PerformClick()
                Application.DoEvents()
                Assert.DoesNotContain("データがありません。", Driver.Messages)
            End Using
        End Using
        ' The goods names from the price form come first, then the customer names from the dialog.
        Assert.Equal({"りんご", "みかん", "みかん", "山田商店", "田中商店", "田中商店"}, Shown.ToArray)
    End Sub

    <Fact>
    Public Sub ColumnWidthsAreKeptPerView()
        NewDataFolder()
        Using Frm = OpenTanka()
            Frm.Cmb_SelectStd.SelectedIndex = 0   '取引先グループ
            Application.DoEvents()
            ' Column 1 gets one width in the group view and a different width in the customer
            ' view.
            Frm.LV_Data.Columns(1).Width = 111
            Frm.Cmb_SelectStd.SelectedIndex = 1   '取引先
            Application.DoEvents()
            Frm.LV_Data.Columns(1).Width = 222
            ' Closing is expected to write each view's widths into the client settings.
            Frm.Close()
            Application.DoEvents()
        End Using
        Dim StrWidths() As String = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Str_CGTanka_ColumnsWidth
        ' One comma-separated string per view: entry 0 for groups, entry 1 for customers, column 1
        ' in each.
        Assert.Equal("111", StrWidths(0).Split(","c)(1))
        Assert.Equal("222", StrWidths(1).Split(","c)(1))
    End Sub

End Class

''' <summary>Answers each message box by its text (DialogDriver answers all alike) and hands other shown forms to OnForm.</summary>
Friend Class AnswerBy
    Implements IDisposable

    ''' <summary>
    ''' Texts of the message boxes answered, in the order they were seen.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    Public Property Answer As Func(Of String, DialogResult)
    Public Property OnForm As Action(Of Form)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread whenever a message loop runs, including a modal
    ''' dialog's loop. So it can answer boxes that appear while a test's click is still blocked.
    ''' </summary>
    Private WithEvents Tick As New Timer With {.Interval = 100}

    Public Sub New()
        Tick.Start()
    End Sub

    Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
        ' The open forms are copied first, because answering or closing a form inside the loop
        ' changes the collection.
        For Each F As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Message boxes are recognised by their runtime type name, and their text is read from
            ' a private field.
            If F.GetType().Name = "MessageBoxForm" Then
                ' Tag marks a box as answered, so a box still visible on the next tick is not
                ' answered twice.
                If F.Visible AndAlso F.Tag Is Nothing Then
                    F.Tag = "answered"
                    Dim Fld = F.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                    Dim StrMsg As String = CStr(Fld.GetValue(F))
                    Messages.Add(StrMsg)
                    ' Setting DialogResult closes the modal box with the answer chosen for its
                    ' text.
                    F.DialogResult = Answer(StrMsg)
                End If
            ElseIf OnForm IsNot Nothing AndAlso F.Visible Then
                ' Called for every visible form on every tick, the forms under test included, so
                ' each handler must skip forms it has already handled.
                OnForm.Invoke(F)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Once stopped, no more boxes are answered and no more forms are passed on.
        Tick.Stop()
        Tick.Dispose()
    End Sub
End Class
