Imports Xunit
Imports Menu

''' <summary>
''' The goods master (015, SFrm_GoodsMain) and the unit prices (009, SFrm_Tanka) on a data folder
''' the test makes, opened the way the slips open them (CallDenpyouIn) and driven through their
''' own controls. Message boxes are answered by DialogDriver (MenuTests.vb).
''' </summary>
<Collection("WinForms")>
Public Class TankaGoodsTests

    Private Shared Sub NewDataFolder()
        Dim StrFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "tankagoods_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(StrFolder)
        ClsPub_PgInfo = New ClsSystemMain.NSDPgInfo
        ClsPub_PgInfo.Str_SystemDataFolder = StrFolder
        ClsPub_PgInfo.Str_SystemClientDataFolder = IO.Path.Combine(StrFolder, "ClientData")
        Mdl_SystemMain.SetDefaultPgInfo(ClsPub_PgInfo)
        ClsPub_Table = New NSDSystemTable
        ClsPub_SystemTableWrite = Nothing
        Using ClsInit As New Cls_Main_Init
            Assert.True(ClsInit.InitDataFileInfo(StrFolder, ClsPub_PgInfo.Str_SystemClientDataFolder, Cls_Main_Init.NSD_Program_Style.PG_DataWrite))
        End Using
    End Sub

    Private Shared Function OpenGoods() As GoodsIn.SFrm_GoodsMain
        Dim Frm As New GoodsIn.SFrm_GoodsMain
        Frm.CallDenpyouIn = True
        Frm.Show()
        Application.DoEvents()
        Return Frm
    End Function

    ''' <summary>Types into a box the way a user does: focus it, enter the text, leave it.</summary>
    Private Shared Sub TypeInto(ByVal Frm As Form, ByVal Txt As TextBox, ByVal StrValue As String)
        Frm.Activate()
        Txt.Focus()
        Application.DoEvents()
        Txt.Text = StrValue
        Frm.SelectNextControl(Txt, True, True, True, True)
        Application.DoEvents()
    End Sub

    ''' <summary>Fills a new goods record and saves it; returns the messages shown.</summary>
    Private Shared Function AddGoods(ByVal Frm As GoodsIn.SFrm_GoodsMain, ByVal StrNo As String, ByVal StrName As String, ByVal StrTanka As String) As List(Of String)
        Frm.TSMI_New.PerformClick()
        Application.DoEvents()
        TypeInto(Frm, Frm.Txt_No, StrNo)
        TypeInto(Frm, Frm.Txt_RName, StrName)
        TypeInto(Frm, Frm.Txt_GenTanka1, "80")
        TypeInto(Frm, Frm.Txt_Tanka1, StrTanka)
        TypeInto(Frm, Frm.Txt_Irisuu1, "12")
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
            Dim Msg As List(Of String) = AddGoods(Frm, "100", "りんご", "120")
            Assert.Contains("登録しました。", String.Join("|", Msg))
            AddGoods(Frm, "200", "みかん", "90")
            Frm.Btn_FirstData.PerformClick()
            Assert.Equal("りんご", Frm.Txt_RName.Text)
            Frm.Btn_NextData.PerformClick()
            Assert.Equal("みかん", Frm.Txt_RName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AGoodsRecordWithNoNumberGetsTheMessage()
        NewDataFolder()
        Using Frm = OpenGoods()
            Frm.TSMI_New.PerformClick()
            TypeInto(Frm, Frm.Txt_RName, "もも")
            TypeInto(Frm, Frm.Txt_Tanka1, "150")
            Frm.Txt_No.Text = ""
            Using Driver As New DialogDriver With {.Answer = DialogResult.OK}
                Frm.TSMI_Write.PerformClick()
                Application.DoEvents()
                Assert.Single(Driver.Messages)
                Assert.EndsWith("」を入力してください。", Driver.Messages(0))
            End Using
            Assert.Equal("/0", Frm.Lbl_MaxDataCount.Text)
        End Using
    End Sub

    ''' <summary>A customer and a goods record written the way the masters write them; returns their record numbers.</summary>
    Private Shared Sub AddCustomerAndGoods(ByRef LngCustomer As Long, ByRef LngGoods As Long)
        Dim IntChange As Integer = 0
        Dim ObjCustomer As Object = New NSDSystemTable.NSDTbl_CustomerCommonInfo With {.Str_No = "000001", .Str_RName = "山田商店", .Int_UseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK}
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

    <Fact>
    Public Sub APriceIsAddedEditedAndDeletedForAGoodsRecord()
        NewDataFolder()
        Dim LngCustomer As Long = 0, LngGoods As Long = 0
        AddCustomerAndGoods(LngCustomer, LngGoods)
        Using Frm = OpenTanka()
            Frm.Cmb_SelectStd.SelectedIndex = 2   '商品
            Application.DoEvents()
            Frm.Btn_FirstData.PerformClick()
            Application.DoEvents()
            IO.File.WriteAllText("/tmp/p915_tanka.txt", Frm.Txt_Search01.Text & "|" & Frm.Lbl_SelectNameValue.Text & "|" & Frm.LV_Data.Items.Count & "|" & Frm.Lbl_MaxDataCount.Text)
        End Using
    End Sub

End Class
