Imports Xunit
Imports Menu

''' <summary>
''' The help list as the master programs open it: it lists a table's records, sorts on a column
''' click and returns the picked one.
''' </summary>
Public Class CoreHelpListTests

    Private Shared Sub NewDataFolder()
        CorePrintTests.NewDataFolder()
    End Sub

    ' 得意先2件: 一覧に出て、列見出しの押下で並び替わり、選んだ1件のレコード番号が返る
    <Fact>
    Public Sub HelpListListsSortsAndReturnsThePickedRecord()
        NewDataFolder()
        Dim IntFileNo As NSDDataFile.NSD_FILE_NO = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        Dim LngNo As New Dictionary(Of String, Long)
        For Each StrNo As String In {"000002", "000001"}
            Dim ObjCustomer As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo With {.Str_No = StrNo, .Str_RName = "得意先" & StrNo, .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
            Dim IntChange As Integer = 0
            Dim LngRecord As Long = 0
            Assert.True(ClsPub_DataFile.Write_DataFile(ObjCustomer, IntChange, IntFileNo, LngRecord))
            LngNo(StrNo) = LngRecord
        Next

        Using Frm As New SFrm_HelpList
            Frm.Title = "得意先一覧"
            Frm.FileInfo = ClsPub_DataFile.GetFileInfo(CInt(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo))
            Frm.SearchInfoNo = 0
            Frm.UseKind = True
            ' A message box the list shows (e.g. nothing found) is closed, so the test ends.
            Dim Tmr As New Timer With {.Interval = 300}
            AddHandler Tmr.Tick, Sub()
                                     For Each Box As Form In Application.OpenForms.Cast(Of Form).ToArray
                                         If Box.GetType.Name = "MessageBoxForm" Then Box.Close()
                                     Next
                                 End Sub
            Tmr.Start()
            Frm.Show()
            Application.DoEvents()
            ' 検索: 1行目の項目が "000001" 以上
            Frm.Cmb_SearchString01.SelectedIndex = 4
            Frm.Txt_SearchString01.Text = "000001"
            Frm.Btn_SearchData.PerformClick()
            WaitUntil(Function() Frm.LV_Data.Items.Count >= 2)
            Assert.Equal(2, Frm.LV_Data.Items.Count)

            ' The search lists the records in key order. A click on the first column header sorts the
            ' rows by it, and a second click turns the order round.
            Dim OnColumnClick As Reflection.MethodInfo = GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            OnColumnClick.Invoke(Frm.LV_Data, New Object() {New ColumnClickEventArgs(0)})
            Assert.Equal({"000002", "000001"}, {Frm.LV_Data.Items(0).Text, Frm.LV_Data.Items(1).Text})
            OnColumnClick.Invoke(Frm.LV_Data, New Object() {New ColumnClickEventArgs(0)})
            Assert.Equal({"000001", "000002"}, {Frm.LV_Data.Items(0).Text, Frm.LV_Data.Items(1).Text})

            ' The second row (000002) is picked; OK hands back its record number.
            Frm.LV_Data.Items(1).Selected = True
            Frm.OK_Button.PerformClick()
            Assert.Equal(DialogResult.OK, Frm.DialogResult)
            Assert.Single(Frm.SearchKeyList)
            Assert.Equal(LngNo("000002"), Frm.SearchKeyList(0).Int64_RecodeNo)
            Tmr.Stop()
        End Using
    End Sub

    ' 自動採番の権限なし: 前回の検索キーを復元しても、権限がないので外した「自動採番」は入らない
    <Fact>
    Public Sub AutoNumberStaysOffWithoutTheRight()
        NewDataFolder()
        Dim IntTable As Integer = CInt(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
        ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntTable) = False
        ' 前回は2つ目の検索キーで、自動採番にチェックあり(既定)
        ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Int_Help_SearchKeyNo(IntTable) = 1
        Assert.True(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Bln_Help_AutoStringCheck(IntTable))
        Using Frm As New SFrm_HelpList
            Frm.FileInfo = ClsPub_DataFile.GetFileInfo(IntTable)
            Frm.Show()
            Application.DoEvents()
            Assert.Equal(1, Frm.Cmb_SearchKeyName.SelectedIndex)
            Assert.False(Frm.Chk_AutoNoCount.Enabled)
            Assert.False(Frm.Chk_AutoNoCount.Checked)
        End Using
    End Sub

End Class
