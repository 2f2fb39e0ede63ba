Imports Xunit
Imports RalmeLia

''' <summary>
''' The format panels as their forms use them: the Type C slip, customer and goods panels, the
''' delivery list and the payment row.
''' </summary>
Public Class PanelTests

    ' 入力欄に打ち込んだ値が、フォームの指定する番号で取り出せること
    Private Shared Sub TypeAndReadBack(frm As Form, box As TextBox, value As String)
        ' Checks that the box exists and can take input before typing: Focus does nothing on a
        ' hidden or disabled box, so without this check a wrong index could still let the
        ' read-back assertions run against some other box.
        Assert.NotNull(box)
        Assert.True(box.Visible AndAlso box.Enabled)
        box.Focus()
        ' SelectedText inserts at the caret and replaces any selection, as typing would. The boxes
        ' here start empty, so Text becomes exactly the given value.
        box.SelectedText = value
        ' FindForm walks up the parent chain, so this proves the box is hosted on the test form
        ' and not on some other container.
        Assert.Same(frm, box.FindForm())
    End Sub

    <Fact>
    Public Sub SlipTypeCPanelsShowTheFormsFields()
        Using frm As New Form, head As New NSDD_Head_TypeC, foot As New NSDD_Footer_TypeC, row As New NSDD_Meisai_TypeC
            frm.Controls.AddRange(New Control() {head, foot, row})
            ' Show must come before typing: a control reports Visible as False until its parent
            ' form is displayed, so the check in TypeAndReadBack would fail.
            frm.Show()
            TypeAndReadBack(frm, head.Ctrl_Txt(NSDD_Head_TypeC.SyneLinIndex.HS_TxtJuchuuDay), "2024/05/01")
            ' The test expects HS_TxtJuchuuDay and Txt_Day01 to reach the same box, because the
            ' date typed through one is read back through the other.
            Assert.Equal("2024/05/01", head.Ctrl_Txt(NSDD_Head_TypeC.SyneLinIndex.Txt_Day01).Text)
            Assert.Equal("年月日", head.Ctrl_Label(NSDD_Head_TypeC.SyneLinIndex.HS_TxtJuchuuDay).Text)
            Assert.NotNull(head.Ctrl_Button(RalmeLia.RalmeLia.CYRIBEXButtonKind.BTN_DATE, NSDD_Head_TypeC.SyneLinIndex.HS_TxtJuchuuDay))
            TypeAndReadBack(frm, foot.Ctrl_Txt(NSDD_Footer_TypeC.SyneLinIndex.HS_TxtHinCnt), "12")
            ' Here HS_TxtHinCnt and Txt_TotalSuu must name one box. Typing "12" into the first
            ' must show "12" in the second.
            Assert.Equal("12", foot.Ctrl_Txt(NSDD_Footer_TypeC.SyneLinIndex.Txt_TotalSuu).Text)
            TypeAndReadBack(frm, row.Ctrl_Txt(NSDD_Meisai_TypeC.SyneLinIndex.MS_TxtHinName), "ボールペン")
            Assert.Equal("ボールペン", row.Ctrl_Txt(NSDD_Meisai_TypeC.SyneLinIndex.Txt_HinName).Text)
            ' Both lookups pass the same index with different button kinds. The row must own a
            ' separate button of each kind for Ctrl_HinmokuMei.
            Assert.NotNull(row.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDropDownAdd, NSDD_Meisai_TypeC.SyneLinIndex.Ctrl_HinmokuMei))
            Assert.NotNull(row.Ctrl_Button(RalmeLia.RalmeLia.NSDButtonKind.ButtonDeviceLookup, NSDD_Meisai_TypeC.SyneLinIndex.Ctrl_HinmokuMei))
        End Using
    End Sub

    <Fact>
    Public Sub SlipHeadGivesFirstAndLastEnabledField()
        Using frm As New Form, head As New NSDD_Head_TypeC
            frm.Controls.Add(head)
            frm.Show()
            ' With every field enabled, First_Last must give HS_TxtJyuKouKbn and Last_First must
            ' give HS_TxtJyutyuBik.
            Assert.Equal(NSDD_Head_TypeC.SyneLinIndex.HS_TxtJyuKouKbn, head.GetUsedTextIndex(RalmeLia.RalmeLia.CYRIBEXDirectionIndex.First_Last))
            Assert.Equal(NSDD_Head_TypeC.SyneLinIndex.HS_TxtJyutyuBik, head.GetUsedTextIndex(RalmeLia.RalmeLia.CYRIBEXDirectionIndex.Last_First))
            head.Ctrl_Txt(NSDD_Head_TypeC.SyneLinIndex.HS_TxtJyuKouKbn).Enabled = False
            ' Once HS_TxtJyuKouKbn is disabled, the search must skip it and return
            ' HS_TxtJuchuuKubun. Disabled boxes therefore never count as used.
            Assert.Equal(NSDD_Head_TypeC.SyneLinIndex.HS_TxtJuchuuKubun, head.GetUsedTextIndex(RalmeLia.RalmeLia.CYRIBEXDirectionIndex.First_Last))
        End Using
    End Sub

    <Fact>
    Public Sub CustomerAndGoodsTypeCPanelsTakeValues()
        Using frm As New Form, cust As New VelveNex.NSDC_TypeC, goods As New GalteDor.NSDG_TypeC
            frm.Controls.AddRange(New Control() {cust, goods})
            frm.Show()
            ' 得意先マスタは番号 0 から 8 で欄を引く
            TypeAndReadBack(frm, cust.Ctrl_Txt(CType(1, VelveNex.NSDC_TypeC.SyneLinIndex)), "山田商店")
            ' Number 1 and Index_Name must reach the same box.
            Assert.Equal("山田商店", cust.Ctrl_Txt(VelveNex.NSDC_TypeC.SyneLinIndex.Index_Name).Text)
            Assert.Equal("名前", cust.Ctrl_Label(VelveNex.NSDC_TypeC.SyneLinIndex.Index_Name).Text)
            Assert.Equal(VelveNex.NSDC_TypeC.SyneLinIndex.Index_DataInputLastDay, cust.GetUsedTextIndex(VelveNex.NSDC_TypeC.NSDDirectionIndex.Last))
            TypeAndReadBack(frm, goods.Ctrl_Txt(CType(1, GalteDor.NSDG_TypeC.SyneLinIndex)), "封筒")
            Assert.Equal("封筒", goods.Ctrl_Txt(GalteDor.NSDG_TypeC.SyneLinIndex.Index_HinName).Text)
            goods.Ctrl_Txt(GalteDor.NSDG_TypeC.SyneLinIndex.Index_No).Enabled = False
            ' After Index_No is disabled, the NSDcHacchuusya search must skip it and land on
            ' Index_HinName.
            Assert.Equal(GalteDor.NSDG_TypeC.SyneLinIndex.Index_HinName, goods.GetUsedTextIndex(GalteDor.NSDG_TypeC.CYRIBEXDirectionIndex.NSDcHacchuusya))
        End Using
    End Sub

    <Fact>
    Public Sub DeliveryPanelShowsListAndButtons()
        Using frm As New Form, otodoke As New VelveNex.NSDC_Otodoke
            frm.Controls.Add(otodoke)
            frm.Show()
            Dim lv As ListView = otodoke.Ctrl_ListView(VelveNex.NSDC_Otodoke.SyneLinIndex.ListView_OtodokeList)
            Assert.True(lv.Visible)
            lv.Items.Add("0001").SubItems.Add("山田商店")
            ' The item is added through ListView_OtodokeList but counted through LV_OtodokeList. A
            ' count of 1 means both names return the same list.
            Assert.Equal(1, otodoke.Ctrl_ListView(VelveNex.NSDC_Otodoke.SyneLinIndex.LV_OtodokeList).Items.Count)
            Assert.Equal("追加", otodoke.Ctrl_Button(VelveNex.NSDC_Otodoke.NSDButtonKind.BTN1_OTODOKE_ADD, VelveNex.NSDC_Otodoke.SyneLinIndex.SAKI1).Text)
            Assert.Equal("削除", otodoke.Ctrl_Button(VelveNex.NSDC_Otodoke.NSDButtonKind.Button_OtodokeList_Delete, VelveNex.NSDC_Otodoke.SyneLinIndex.ListView_OtodokeList).Text)
        End Using
    End Sub

    <Fact>
    Public Sub PaymentRowShowsItsFieldsAndBordersOnFocus()
        Using frm As New Form, row As New GalvoDex.CYRIBEXInputLine, other As New TextBox
            frm.Controls.AddRange(New Control() {row, other})
            ' These properties are set before Show, so the row is already configured when it first
            ' appears.
            row.FocusChangeBorderLine = True
            row.GyoNo = 3
            frm.Show()
            ' Controls(key) returns Nothing when no child has that name, so a renamed label fails
            ' here with a NullReferenceException rather than a failed assertion.
            Assert.Equal("3", row.Controls("Lbl_GyouNo").Text)
            For Each idx In {GalvoDex.NSDInputLine.NSDTextIndex.KBn, GalvoDex.NSDInputLine.NSDTextIndex.Kin, GalvoDex.NSDInputLine.NSDTextIndex.TegataDay, GalvoDex.NSDInputLine.NSDTextIndex.MeisaiMemo}
                Assert.True(row.Ctrl_Txt(idx).Visible)
            Next
            TypeAndReadBack(frm, row.Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.Kin), "5000")
            Assert.Equal("5000", row.Ctrl_Txt(GalvoDex.NSDInputLine.NSDTextIndex.Index_Money).Text)
            ' BorderLine must be True while a box inside the row has focus, and must turn False
            ' once focus moves to a control outside the row.
            Assert.True(row.BorderLine)
            other.Focus()
            Assert.False(row.BorderLine)
        End Using
    End Sub
End Class
