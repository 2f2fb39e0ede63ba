Partial Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SFrm_UriageMain))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GB_Search = New SyneLin.NSDGroupBox()
        Me.Txt_Search05 = New System.Windows.Forms.TextBox()
        Me.Txt_Search04 = New System.Windows.Forms.TextBox()
        Me.Txt_Search03 = New System.Windows.Forms.TextBox()
        Me.Txt_Search02 = New System.Windows.Forms.TextBox()
        Me.P_Search = New System.Windows.Forms.Panel()
        Me.P_NUD = New System.Windows.Forms.Panel()
        Me.NUD_DispData = New System.Windows.Forms.NumericUpDown()
        Me.Btn_FirstData = New System.Windows.Forms.Button()
        Me.Btn_NextData = New System.Windows.Forms.Button()
        Me.Btn_BeforeData = New System.Windows.Forms.Button()
        Me.Lbl_MaxDataCount = New System.Windows.Forms.Label()
        Me.Btn_LastData = New System.Windows.Forms.Button()
        Me.Cmb_SearchKeyName = New System.Windows.Forms.ComboBox()
        Me.Txt_Search01 = New System.Windows.Forms.TextBox()
        Me.Btn_HelpList = New System.Windows.Forms.Button()
        Me.Lbl_EditKind = New System.Windows.Forms.Label()
        Me.Cmb_DenpyouKind = New System.Windows.Forms.ComboBox()
        Me.Btn_End = New System.Windows.Forms.Button()
        Me.Btn_Write = New System.Windows.Forms.Button()
        Me.Btn_New = New System.Windows.Forms.Button()
        Me.Txt_JisyaDenpyouNo = New System.Windows.Forms.TextBox()
        Me.Lbl_DenpyouNo = New System.Windows.Forms.Label()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.File_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Write = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Print = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_End = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Row_ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RowAdd_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RowDelete_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Page_ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageAdd_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageDelete_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RowPage_ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddItem_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddBarcode_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddString_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNo_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddPicture_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetItem_ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteItem_ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Visible = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_InputTxtSize_06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_DispColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_DispSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Size_Normal = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Size_Middle = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_Size_Large = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tool_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_SettingFileList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_ReadDataStructure = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_PrintLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMI_SerPrinter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Option = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Point_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PointList_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.PointListLeftOrRight_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Left_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Right_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HELP_ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSMI_Used_Move = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.HPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GB_Denpyou = New SyneLin.NSDGroupBox()
        Me.GB_Msg = New SyneLin.NSDGroupBox()
        Me.Lbl_SaikenMsg = New System.Windows.Forms.Label()
        Me.GB_Customer = New SyneLin.NSDGroupBox()
        Me.Txt_CustomerName = New System.Windows.Forms.TextBox()
        Me.Btn_Write_Customer = New System.Windows.Forms.Button()
        Me.Btn_Help_Customer = New System.Windows.Forms.Button()
        Me.Lbl_Customer = New System.Windows.Forms.Label()
        Me.Txt_Customer = New System.Windows.Forms.TextBox()
        Me.Cmb_PrintPattern = New System.Windows.Forms.ComboBox()
        Me.Lbl_Pattern = New System.Windows.Forms.Label()
        Me.GB_Meisai_Hyakaten01 = New SyneLin.NSDGroupBox()
        Me.P_Meisai_Hyakaten01 = New System.Windows.Forms.Panel()
        Me.Lbl_Hyakaten01_D = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_BaikaKin = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_TeiseiBaikaKin = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_BaikaTanka = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_Hikiai = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_GenkaKin = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_TeiseiGenkaKin = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_GenkaTanka = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_Unit = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_NouhinSuu = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_TeiseiNouhinSuu = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_HatyuSuu = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_HinName = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_A = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_GoodsNo = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten01_GyouNo = New System.Windows.Forms.Label()
        Me.GB_Footer_Hyakaten01 = New SyneLin.NSDGroupBox()
        Me.P_END_Hyakaten01 = New System.Windows.Forms.Panel()
        Me.NsdD_Footer_Hyakaten011 = New RalmeLia.NSDD_Footer_Hyakaten01()
        Me.GB_Head_Hyakaten01 = New SyneLin.NSDGroupBox()
        Me.NsdD_Head_Hyakaten01 = New RalmeLia.NSDD_Head_Hyakaten01()
        Me.GB_Footer_Hyakaten02 = New SyneLin.NSDGroupBox()
        Me.P_End_Hyakaten02 = New System.Windows.Forms.Panel()
        Me.NsdD_Footer_Hyakaten02 = New RalmeLia.NSDD_Footer_Hyakaten02()
        Me.GB_Meisai_Hyakaten02 = New SyneLin.NSDGroupBox()
        Me.P_Meisai_Hyakaten02 = New System.Windows.Forms.Panel()
        Me.Lbl_Hyakaten02_Bikou = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_BaikaKin = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_TeiseiBaikaKin = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_BaikaTanka = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_GenkaKin = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_TeiseiGenkaKin = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_GenkaTanka = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_Syougou = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_TeiseiSuu = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_Unit = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_HatyuuSuu = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_HinName = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_SyouhinCode = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_GoodsNo = New System.Windows.Forms.Label()
        Me.Lbl_Hyakaten02_GyouNo = New System.Windows.Forms.Label()
        Me.GB_Head_Hyakaten02 = New SyneLin.NSDGroupBox()
        Me.NsdD_Head_Hyakaten02 = New RalmeLia.NSDD_Head_Hyakaten02()
        Me.GB_Footer_Kagu = New SyneLin.NSDGroupBox()
        Me.P_End_Kagu = New System.Windows.Forms.Panel()
        Me.NsdD_Footer_Kagu1 = New RalmeLia.NSDD_Footer_Kagu()
        Me.GB_Meisai_Kagu = New SyneLin.NSDGroupBox()
        Me.P_Meisai_Kagu = New System.Windows.Forms.Panel()
        Me.Lbl_Kagu_Bikou = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_BaikaKin = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_TeiseiBaikaKin = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_BaikaTanka = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_GenkaKin = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_TeiseiGenkaKin = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_GenkaTanka = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_Hikiai = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_Suu = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_TeiseiSuu = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_Kikaku = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_HinName = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_GoodsNo = New System.Windows.Forms.Label()
        Me.Lbl_Kagu_GyouNo = New System.Windows.Forms.Label()
        Me.GB_Head_Kagu = New SyneLin.NSDGroupBox()
        Me.NsdD_Head_Kagu1 = New RalmeLia.NSDD_Head_Kagu()
        Me.GB_Footer_Kashi = New SyneLin.NSDGroupBox()
        Me.P_End_Kashi = New System.Windows.Forms.Panel()
        Me.NsdD_Footer_Kashi1 = New RalmeLia.NSDD_Footer_Kashi()
        Me.GB_Meisai_Kashi = New SyneLin.NSDGroupBox()
        Me.Lbl_Kashi_OrosiNewDay = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_BaikaTanka = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_BaikaKin = New System.Windows.Forms.Label()
        Me.P_Meisai_Kashi = New System.Windows.Forms.Panel()
        Me.Lbl_Kashi_Bikou = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_Kin = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_SyoumiDay = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_Tanka = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_Hikiai = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_BaraSuu = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_Contents2 = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_BallSuu = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_NiawaseBallSuu = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_CaseSuu = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_NiawaseCaseSuu = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_Contents1 = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_CommonCode = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_HinName = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_GoodsNo = New System.Windows.Forms.Label()
        Me.Lbl_Kashi_GyouNo = New System.Windows.Forms.Label()
        Me.GB_Head_Kashi = New SyneLin.NSDGroupBox()
        Me.NsdD_Head_Kashi1 = New RalmeLia.NSDD_Head_Kashi()
        Me.GB_Footer_Gyousai = New SyneLin.NSDGroupBox()
        Me.P_End_Gyousai = New System.Windows.Forms.Panel()
        Me.NsdD_Footer_Gyousai1 = New RalmeLia.NSDD_Footer_Gyousai()
        Me.GB_Meisai_Gyousai = New SyneLin.NSDGroupBox()
        Me.P_Meisai_Gyousai = New System.Windows.Forms.Panel()
        Me.Lbl_Gyousai_Bikou = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_Kin = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_Tanka = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_Hikiai = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_NouhinSuu = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_Suu = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_CaseSuu = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_IriSuu = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_HinName = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_GoodsNo = New System.Windows.Forms.Label()
        Me.Lbl_Gyousai_GyouNo = New System.Windows.Forms.Label()
        Me.GB_Head_Gyousai = New SyneLin.NSDGroupBox()
        Me.NsdD_Head_Gyousai1 = New RalmeLia.NSDD_Head_Gyousai()
        Me.GB_Footer_TypeC = New SyneLin.NSDGroupBox()
        Me.P_End_TypeC = New System.Windows.Forms.Panel()
        Me.NsdD_Footer_TypeC1 = New RalmeLia.NSDD_Footer_TypeC()
        Me.GB_Meisai_TypeC = New SyneLin.NSDGroupBox()
        Me.P_Meisai_TypeC = New System.Windows.Forms.Panel()
        Me.Lbl_TypeC_Bikou = New System.Windows.Forms.Label()
        Me.Lbl_TypeC_BaikaKin = New System.Windows.Forms.Label()
        Me.Lbl_TypeC_BaikaTanka = New System.Windows.Forms.Label()
        Me.Lbl_TypeC_GenkaKin = New System.Windows.Forms.Label()
        Me.Lbl_TypeC_GenkaTanka = New System.Windows.Forms.Label()
        Me.Lbl_TypeC_Hikiai = New System.Windows.Forms.Label()
        Me.Lbl_TypeC_Suu = New System.Windows.Forms.Label()
        Me.Lbl_TypeC_HinName = New System.Windows.Forms.Label()
        Me.Lbl_TypeC_GoodsNo = New System.Windows.Forms.Label()
        Me.Lbl_TypeC_GyouNo = New System.Windows.Forms.Label()
        Me.GB_Head_TypeC = New SyneLin.NSDGroupBox()
        Me.NsdD_Head_TypeC1 = New RalmeLia.NSDD_Head_TypeC()
        Me.GB_Footer_TypeE = New SyneLin.NSDGroupBox()
        Me.P_End_TypeE = New System.Windows.Forms.Panel()
        Me.NsdD_Footer_TypeE1 = New RalmeLia.NSDD_Footer_TypeE()
        Me.GB_Meisai_TypeE = New SyneLin.NSDGroupBox()
        Me.P_Meisai_TypeE = New System.Windows.Forms.Panel()
        Me.Lbl_TypeE_Tekiyou = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_Check = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_Kin = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_Tanka = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_Suu = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_KataBan = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_SyouhinName = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_SyouhinCode = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_OderNo = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_GoodsNo = New System.Windows.Forms.Label()
        Me.Lbl_TypeE_GyouNo = New System.Windows.Forms.Label()
        Me.GB_Head_TypeE = New SyneLin.NSDGroupBox()
        Me.NsdD_Head_TypeE1 = New RalmeLia.NSDD_Head_TypeE()
        Me.GB_Footer_Sport = New SyneLin.NSDGroupBox()
        Me.P_End_Sports = New System.Windows.Forms.Panel()
        Me.NsdD_Footer_Sport1 = New RalmeLia.NSDD_Footer_Sport()
        Me.GB_Meisai_Sport = New SyneLin.NSDGroupBox()
        Me.Lbl_Sport2_Kikaku = New System.Windows.Forms.Label()
        Me.P_Meisai_Sport = New System.Windows.Forms.Panel()
        Me.Lbl_Sport2_Bikou = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Kin = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Tanka = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Unit = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_TotalSuu = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Suu4 = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Size4 = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Suu3 = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Size3 = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Suu2 = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Size2 = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Suu1 = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_Size1 = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_HinBan = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_HinName = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_GoodsNo = New System.Windows.Forms.Label()
        Me.Lbl_Sport2_GyouNo = New System.Windows.Forms.Label()
        Me.GB_Head_Sport = New SyneLin.NSDGroupBox()
        Me.NsdD_Head_Sport1 = New RalmeLia.NSDD_Head_Sport()
        Me.GB_Footer_Turnaround = New SyneLin.NSDGroupBox()
        Me.P_End_Turnaround = New System.Windows.Forms.Panel()
        Me.NsdD_Footer_Turnaround1 = New RalmeLia.NSDD_Footer_Turnaround()
        Me.GB_Meisai_Turnaround = New SyneLin.NSDGroupBox()
        Me.Lbl_Turnaround_Bikou = New System.Windows.Forms.Label()
        Me.P_Meisai_Turnaround = New System.Windows.Forms.Panel()
        Me.Lbl_Turnaround_BaikaKin = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_TeiseiBaikaKin = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_BaikaTanka = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_GenkaKin = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_TeiseiGenkaKin = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_GenkaTanka = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_Kbun = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_Hikiai = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_Suu = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_TeiseiSuu = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_Unit = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_Case = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_Size = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_Irisuu = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_Color = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_SyouhinCode = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_Kikaku = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_HinName = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_GoodsNo = New System.Windows.Forms.Label()
        Me.Lbl_Turnaround_GyouNo = New System.Windows.Forms.Label()
        Me.GB_Head_Turnaround = New SyneLin.NSDGroupBox()
        Me.NsdD_Head_Turnaround1 = New RalmeLia.NSDD_Head_Turnaround()
        Me.GB_Hyakaten01 = New SyneLin.NSDGroupBox()
        Me.GB_Hyakaten02 = New SyneLin.NSDGroupBox()
        Me.GB_Kagu = New SyneLin.NSDGroupBox()
        Me.GB_Kashi = New SyneLin.NSDGroupBox()
        Me.GB_Gyousai = New SyneLin.NSDGroupBox()
        Me.GB_TypeC = New SyneLin.NSDGroupBox()
        Me.GB_TypeE = New SyneLin.NSDGroupBox()
        Me.GB_Sports = New SyneLin.NSDGroupBox()
        Me.GB_Turnaround = New SyneLin.NSDGroupBox()
        Me.Btn_Print = New System.Windows.Forms.Button()
        Me.P_KeyInfo = New System.Windows.Forms.Panel()
        Me.Time_MoveFirstCtrol = New System.Windows.Forms.Timer(Me.components)
        Me.Time_MoveLastCtrol = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.GB_Search.SuspendLayout()
        Me.P_Search.SuspendLayout()
        Me.P_NUD.SuspendLayout()
        CType(Me.NUD_DispData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip.SuspendLayout()
        Me.GB_Denpyou.SuspendLayout()
        Me.GB_Msg.SuspendLayout()
        Me.GB_Customer.SuspendLayout()
        Me.GB_Meisai_Hyakaten01.SuspendLayout()
        Me.GB_Footer_Hyakaten01.SuspendLayout()
        Me.GB_Head_Hyakaten01.SuspendLayout()
        Me.GB_Footer_Hyakaten02.SuspendLayout()
        Me.GB_Meisai_Hyakaten02.SuspendLayout()
        Me.GB_Head_Hyakaten02.SuspendLayout()
        Me.GB_Footer_Kagu.SuspendLayout()
        Me.GB_Meisai_Kagu.SuspendLayout()
        Me.GB_Head_Kagu.SuspendLayout()
        Me.GB_Footer_Kashi.SuspendLayout()
        Me.GB_Meisai_Kashi.SuspendLayout()
        Me.GB_Head_Kashi.SuspendLayout()
        Me.GB_Footer_Gyousai.SuspendLayout()
        Me.GB_Meisai_Gyousai.SuspendLayout()
        Me.GB_Head_Gyousai.SuspendLayout()
        Me.GB_Footer_TypeC.SuspendLayout()
        Me.GB_Meisai_TypeC.SuspendLayout()
        Me.GB_Head_TypeC.SuspendLayout()
        Me.GB_Footer_TypeE.SuspendLayout()
        Me.GB_Meisai_TypeE.SuspendLayout()
        Me.GB_Head_TypeE.SuspendLayout()
        Me.GB_Footer_Sport.SuspendLayout()
        Me.GB_Meisai_Sport.SuspendLayout()
        Me.GB_Head_Sport.SuspendLayout()
        Me.GB_Footer_Turnaround.SuspendLayout()
        Me.GB_Meisai_Turnaround.SuspendLayout()
        Me.GB_Head_Turnaround.SuspendLayout()
        Me.GB_Hyakaten01.SuspendLayout()
        Me.GB_Hyakaten02.SuspendLayout()
        Me.GB_Kagu.SuspendLayout()
        Me.GB_Kashi.SuspendLayout()
        Me.GB_Gyousai.SuspendLayout()
        Me.GB_TypeC.SuspendLayout()
        Me.GB_TypeE.SuspendLayout()
        Me.GB_Sports.SuspendLayout()
        Me.GB_Turnaround.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 759)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(967, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 32
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.Blue
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(119, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'GB_Search
        '
        Me.GB_Search.Border3D = False
        Me.GB_Search.Border3DStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.GB_Search.BorderColor = System.Drawing.Color.White
        Me.GB_Search.BorderStyle = System.Windows.Forms.ButtonBorderStyle.Solid
        Me.GB_Search.BorderWidth = 1
        Me.GB_Search.Controls.Add(Me.Txt_Search05)
        Me.GB_Search.Controls.Add(Me.Txt_Search04)
        Me.GB_Search.Controls.Add(Me.Txt_Search03)
        Me.GB_Search.Controls.Add(Me.Txt_Search02)
        Me.GB_Search.Controls.Add(Me.P_Search)
        Me.GB_Search.Controls.Add(Me.Cmb_SearchKeyName)
        Me.GB_Search.Controls.Add(Me.Txt_Search01)
        Me.GB_Search.Controls.Add(Me.Btn_HelpList)
        Me.GB_Search.GBBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GB_Search.Location = New System.Drawing.Point(12, 29)
        Me.GB_Search.Name = "GB_Search"
        Me.GB_Search.Size = New System.Drawing.Size(943, 50)
        Me.GB_Search.TabIndex = 33
        Me.GB_Search.TabStop = False
        Me.GB_Search.TextBackStyle = SyneLin.NSDGroupBox.NSDGroupBox_TextBackStyle.Solid
        '
        'Txt_Search05
        '
        Me.Txt_Search05.Enabled = False
        Me.Txt_Search05.HideSelection = False
        Me.Txt_Search05.Location = New System.Drawing.Point(1000, 88)
        Me.Txt_Search05.Name = "Txt_Search05"
        Me.Txt_Search05.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search05.TabIndex = 38
        Me.Txt_Search05.Visible = False
        '
        'Txt_Search04
        '
        Me.Txt_Search04.Enabled = False
        Me.Txt_Search04.HideSelection = False
        Me.Txt_Search04.Location = New System.Drawing.Point(1000, 63)
        Me.Txt_Search04.Name = "Txt_Search04"
        Me.Txt_Search04.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search04.TabIndex = 37
        Me.Txt_Search04.Visible = False
        '
        'Txt_Search03
        '
        Me.Txt_Search03.Enabled = False
        Me.Txt_Search03.HideSelection = False
        Me.Txt_Search03.Location = New System.Drawing.Point(1000, 38)
        Me.Txt_Search03.Name = "Txt_Search03"
        Me.Txt_Search03.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search03.TabIndex = 36
        Me.Txt_Search03.Visible = False
        '
        'Txt_Search02
        '
        Me.Txt_Search02.Enabled = False
        Me.Txt_Search02.HideSelection = False
        Me.Txt_Search02.Location = New System.Drawing.Point(1000, 17)
        Me.Txt_Search02.Name = "Txt_Search02"
        Me.Txt_Search02.Size = New System.Drawing.Size(260, 19)
        Me.Txt_Search02.TabIndex = 35
        Me.Txt_Search02.Visible = False
        '
        'P_Search
        '
        Me.P_Search.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.P_Search.Controls.Add(Me.P_NUD)
        Me.P_Search.Controls.Add(Me.Btn_FirstData)
        Me.P_Search.Controls.Add(Me.Btn_NextData)
        Me.P_Search.Controls.Add(Me.Btn_BeforeData)
        Me.P_Search.Controls.Add(Me.Lbl_MaxDataCount)
        Me.P_Search.Controls.Add(Me.Btn_LastData)
        Me.P_Search.Location = New System.Drawing.Point(158, 26)
        Me.P_Search.Name = "P_Search"
        Me.P_Search.Size = New System.Drawing.Size(756, 20)
        Me.P_Search.TabIndex = 6
        '
        'P_NUD
        '
        Me.P_NUD.Controls.Add(Me.NUD_DispData)
        Me.P_NUD.Location = New System.Drawing.Point(111, 1)
        Me.P_NUD.Name = "P_NUD"
        Me.P_NUD.Size = New System.Drawing.Size(78, 20)
        Me.P_NUD.TabIndex = 6
        '
        'NUD_DispData
        '
        Me.NUD_DispData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NUD_DispData.ForeColor = System.Drawing.Color.Black
        Me.NUD_DispData.Location = New System.Drawing.Point(0, 0)
        Me.NUD_DispData.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.NUD_DispData.Name = "NUD_DispData"
        Me.NUD_DispData.Size = New System.Drawing.Size(78, 19)
        Me.NUD_DispData.TabIndex = 4
        Me.NUD_DispData.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Btn_FirstData
        '
        Me.Btn_FirstData.ForeColor = System.Drawing.Color.Black
        Me.Btn_FirstData.Location = New System.Drawing.Point(1, 0)
        Me.Btn_FirstData.Name = "Btn_FirstData"
        Me.Btn_FirstData.Size = New System.Drawing.Size(56, 19)
        Me.Btn_FirstData.TabIndex = 2
        Me.Btn_FirstData.Text = "|<先頭"
        Me.Btn_FirstData.UseVisualStyleBackColor = True
        '
        'Btn_NextData
        '
        Me.Btn_NextData.ForeColor = System.Drawing.Color.Black
        Me.Btn_NextData.Location = New System.Drawing.Point(271, 0)
        Me.Btn_NextData.Name = "Btn_NextData"
        Me.Btn_NextData.Size = New System.Drawing.Size(47, 19)
        Me.Btn_NextData.TabIndex = 6
        Me.Btn_NextData.Text = "次へ>"
        Me.Btn_NextData.UseVisualStyleBackColor = True
        '
        'Btn_BeforeData
        '
        Me.Btn_BeforeData.ForeColor = System.Drawing.Color.Black
        Me.Btn_BeforeData.Location = New System.Drawing.Point(59, 0)
        Me.Btn_BeforeData.Name = "Btn_BeforeData"
        Me.Btn_BeforeData.Size = New System.Drawing.Size(48, 19)
        Me.Btn_BeforeData.TabIndex = 3
        Me.Btn_BeforeData.Text = "<前へ"
        Me.Btn_BeforeData.UseVisualStyleBackColor = True
        '
        'Lbl_MaxDataCount
        '
        Me.Lbl_MaxDataCount.ForeColor = System.Drawing.Color.Black
        Me.Lbl_MaxDataCount.Location = New System.Drawing.Point(192, 3)
        Me.Lbl_MaxDataCount.Name = "Lbl_MaxDataCount"
        Me.Lbl_MaxDataCount.Size = New System.Drawing.Size(78, 14)
        Me.Lbl_MaxDataCount.TabIndex = 5
        Me.Lbl_MaxDataCount.Text = "/999999"
        '
        'Btn_LastData
        '
        Me.Btn_LastData.ForeColor = System.Drawing.Color.Black
        Me.Btn_LastData.Location = New System.Drawing.Point(321, 0)
        Me.Btn_LastData.Name = "Btn_LastData"
        Me.Btn_LastData.Size = New System.Drawing.Size(53, 19)
        Me.Btn_LastData.TabIndex = 7
        Me.Btn_LastData.Text = "最終>|"
        Me.Btn_LastData.UseVisualStyleBackColor = True
        '
        'Cmb_SearchKeyName
        '
        Me.Cmb_SearchKeyName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_SearchKeyName.FormattingEnabled = True
        Me.Cmb_SearchKeyName.Location = New System.Drawing.Point(14, 7)
        Me.Cmb_SearchKeyName.Name = "Cmb_SearchKeyName"
        Me.Cmb_SearchKeyName.Size = New System.Drawing.Size(138, 20)
        Me.Cmb_SearchKeyName.TabIndex = 8
        '
        'Txt_Search01
        '
        Me.Txt_Search01.Location = New System.Drawing.Point(158, 7)
        Me.Txt_Search01.Name = "Txt_Search01"
        Me.Txt_Search01.Size = New System.Drawing.Size(756, 19)
        Me.Txt_Search01.TabIndex = 0
        '
        'Btn_HelpList
        '
        Me.Btn_HelpList.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_HelpList.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Btn_HelpList.Location = New System.Drawing.Point(918, 7)
        Me.Btn_HelpList.Name = "Btn_HelpList"
        Me.Btn_HelpList.Size = New System.Drawing.Size(17, 18)
        Me.Btn_HelpList.TabIndex = 1
        Me.Btn_HelpList.TabStop = False
        Me.Btn_HelpList.UseVisualStyleBackColor = False
        '
        'Lbl_EditKind
        '
        Me.Lbl_EditKind.AutoSize = True
        Me.Lbl_EditKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_EditKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_EditKind.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_EditKind.ForeColor = System.Drawing.Color.Blue
        Me.Lbl_EditKind.Location = New System.Drawing.Point(14, 7)
        Me.Lbl_EditKind.Name = "Lbl_EditKind"
        Me.Lbl_EditKind.Size = New System.Drawing.Size(56, 17)
        Me.Lbl_EditKind.TabIndex = 43
        Me.Lbl_EditKind.Text = "Label1"
        Me.Lbl_EditKind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Cmb_DenpyouKind
        '
        Me.Cmb_DenpyouKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cmb_DenpyouKind.FormattingEnabled = True
        Me.Cmb_DenpyouKind.Location = New System.Drawing.Point(250, 10)
        Me.Cmb_DenpyouKind.Name = "Cmb_DenpyouKind"
        Me.Cmb_DenpyouKind.Size = New System.Drawing.Size(261, 20)
        Me.Cmb_DenpyouKind.TabIndex = 42
        '
        'Btn_End
        '
        Me.Btn_End.Enabled = False
        Me.Btn_End.Location = New System.Drawing.Point(971, 31)
        Me.Btn_End.Name = "Btn_End"
        Me.Btn_End.Size = New System.Drawing.Size(58, 23)
        Me.Btn_End.TabIndex = 40
        Me.Btn_End.Text = "閉じる"
        Me.Btn_End.UseVisualStyleBackColor = True
        Me.Btn_End.Visible = False
        '
        'Btn_Write
        '
        Me.Btn_Write.Enabled = False
        Me.Btn_Write.Location = New System.Drawing.Point(971, 56)
        Me.Btn_Write.Name = "Btn_Write"
        Me.Btn_Write.Size = New System.Drawing.Size(56, 23)
        Me.Btn_Write.TabIndex = 41
        Me.Btn_Write.Text = "登録"
        Me.Btn_Write.UseVisualStyleBackColor = True
        Me.Btn_Write.Visible = False
        '
        'Btn_New
        '
        Me.Btn_New.Enabled = False
        Me.Btn_New.Location = New System.Drawing.Point(1033, 54)
        Me.Btn_New.Name = "Btn_New"
        Me.Btn_New.Size = New System.Drawing.Size(59, 23)
        Me.Btn_New.TabIndex = 39
        Me.Btn_New.Text = "新規"
        Me.Btn_New.UseVisualStyleBackColor = True
        Me.Btn_New.Visible = False
        '
        'Txt_JisyaDenpyouNo
        '
        Me.Txt_JisyaDenpyouNo.Location = New System.Drawing.Point(162, 11)
        Me.Txt_JisyaDenpyouNo.Name = "Txt_JisyaDenpyouNo"
        Me.Txt_JisyaDenpyouNo.Size = New System.Drawing.Size(69, 19)
        Me.Txt_JisyaDenpyouNo.TabIndex = 38
        Me.Txt_JisyaDenpyouNo.Text = "999999999"
        '
        'Lbl_DenpyouNo
        '
        Me.Lbl_DenpyouNo.AutoSize = True
        Me.Lbl_DenpyouNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Lbl_DenpyouNo.Location = New System.Drawing.Point(84, 13)
        Me.Lbl_DenpyouNo.Name = "Lbl_DenpyouNo"
        Me.Lbl_DenpyouNo.Size = New System.Drawing.Size(71, 12)
        Me.Lbl_DenpyouNo.TabIndex = 37
        Me.Lbl_DenpyouNo.Text = "自社伝票№："
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.Control
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.File_ToolStripMenuItem, Me.EditMenu, Me.TSMI_Visible, Me.Tool_ToolStripMenuItem1, Me.ViewMenu, Me.ToolStripMenuItem1})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(967, 24)
        Me.MenuStrip.TabIndex = 45
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'File_ToolStripMenuItem
        '
        Me.File_ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_Write, Me.TSMI_New, Me.TSMI_Print, Me.TSMI_Delete, Me.ToolStripSeparator2, Me.TSMI_End})
        Me.File_ToolStripMenuItem.Name = "File_ToolStripMenuItem"
        Me.File_ToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.File_ToolStripMenuItem.Text = "ファイル(&F)"
        '
        'TSMI_Write
        '
        Me.TSMI_Write.Name = "TSMI_Write"
        Me.TSMI_Write.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_Write.Text = "登録(&W)"
        '
        'TSMI_New
        '
        Me.TSMI_New.Name = "TSMI_New"
        Me.TSMI_New.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_New.Text = "新規(&N)"
        '
        'TSMI_Print
        '
        Me.TSMI_Print.Name = "TSMI_Print"
        Me.TSMI_Print.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_Print.Text = "印刷(&P)"
        '
        'TSMI_Delete
        '
        Me.TSMI_Delete.Name = "TSMI_Delete"
        Me.TSMI_Delete.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_Delete.Text = "削除(&D)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(114, 6)
        '
        'TSMI_End
        '
        Me.TSMI_End.Name = "TSMI_End"
        Me.TSMI_End.Size = New System.Drawing.Size(117, 22)
        Me.TSMI_End.Text = "終了(&X)"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Row_ToolStripMenuItem3, Me.Page_ToolStripMenuItem3, Me.RowPage_ToolStripSeparator1, Me.AddItem_ToolStripMenuItem, Me.SetItem_ToolStripMenuItem3, Me.DeleteItem_ToolStripMenuItem4, Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator6, Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator7, Me.SelectAllToolStripMenuItem})
        Me.EditMenu.Enabled = False
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(57, 20)
        Me.EditMenu.Text = "編集(&E)"
        Me.EditMenu.Visible = False
        '
        'Row_ToolStripMenuItem3
        '
        Me.Row_ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RowAdd_ToolStripMenuItem, Me.RowDelete_ToolStripMenuItem})
        Me.Row_ToolStripMenuItem3.Name = "Row_ToolStripMenuItem3"
        Me.Row_ToolStripMenuItem3.Size = New System.Drawing.Size(189, 22)
        Me.Row_ToolStripMenuItem3.Text = "データ"
        '
        'RowAdd_ToolStripMenuItem
        '
        Me.RowAdd_ToolStripMenuItem.Name = "RowAdd_ToolStripMenuItem"
        Me.RowAdd_ToolStripMenuItem.Size = New System.Drawing.Size(98, 22)
        Me.RowAdd_ToolStripMenuItem.Text = "挿入"
        '
        'RowDelete_ToolStripMenuItem
        '
        Me.RowDelete_ToolStripMenuItem.Name = "RowDelete_ToolStripMenuItem"
        Me.RowDelete_ToolStripMenuItem.Size = New System.Drawing.Size(98, 22)
        Me.RowDelete_ToolStripMenuItem.Text = "削除"
        '
        'Page_ToolStripMenuItem3
        '
        Me.Page_ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PageAdd_ToolStripMenuItem1, Me.PageDelete_ToolStripMenuItem1})
        Me.Page_ToolStripMenuItem3.Name = "Page_ToolStripMenuItem3"
        Me.Page_ToolStripMenuItem3.Size = New System.Drawing.Size(189, 22)
        Me.Page_ToolStripMenuItem3.Text = "ページ"
        '
        'PageAdd_ToolStripMenuItem1
        '
        Me.PageAdd_ToolStripMenuItem1.Name = "PageAdd_ToolStripMenuItem1"
        Me.PageAdd_ToolStripMenuItem1.Size = New System.Drawing.Size(98, 22)
        Me.PageAdd_ToolStripMenuItem1.Text = "追加"
        '
        'PageDelete_ToolStripMenuItem1
        '
        Me.PageDelete_ToolStripMenuItem1.Name = "PageDelete_ToolStripMenuItem1"
        Me.PageDelete_ToolStripMenuItem1.Size = New System.Drawing.Size(98, 22)
        Me.PageDelete_ToolStripMenuItem1.Text = "削除"
        '
        'RowPage_ToolStripSeparator1
        '
        Me.RowPage_ToolStripSeparator1.Name = "RowPage_ToolStripSeparator1"
        Me.RowPage_ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'AddItem_ToolStripMenuItem
        '
        Me.AddItem_ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddBarcode_ToolStripMenuItem, Me.AddString_ToolStripMenuItem, Me.AddNo_ToolStripMenuItem, Me.AddPicture_ToolStripMenuItem})
        Me.AddItem_ToolStripMenuItem.Name = "AddItem_ToolStripMenuItem"
        Me.AddItem_ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AddItem_ToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.AddItem_ToolStripMenuItem.Text = "項目の追加(&A)"
        '
        'AddBarcode_ToolStripMenuItem
        '
        Me.AddBarcode_ToolStripMenuItem.Name = "AddBarcode_ToolStripMenuItem"
        Me.AddBarcode_ToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AddBarcode_ToolStripMenuItem.Text = "バーコードの追加(&B)"
        '
        'AddString_ToolStripMenuItem
        '
        Me.AddString_ToolStripMenuItem.Name = "AddString_ToolStripMenuItem"
        Me.AddString_ToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AddString_ToolStripMenuItem.Text = "文字の追加(&S)"
        '
        'AddNo_ToolStripMenuItem
        '
        Me.AddNo_ToolStripMenuItem.Name = "AddNo_ToolStripMenuItem"
        Me.AddNo_ToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AddNo_ToolStripMenuItem.Text = "番号の追加(&N)"
        '
        'AddPicture_ToolStripMenuItem
        '
        Me.AddPicture_ToolStripMenuItem.Name = "AddPicture_ToolStripMenuItem"
        Me.AddPicture_ToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AddPicture_ToolStripMenuItem.Text = "画像の追加(&P)"
        '
        'SetItem_ToolStripMenuItem3
        '
        Me.SetItem_ToolStripMenuItem3.Enabled = False
        Me.SetItem_ToolStripMenuItem3.Name = "SetItem_ToolStripMenuItem3"
        Me.SetItem_ToolStripMenuItem3.Size = New System.Drawing.Size(189, 22)
        Me.SetItem_ToolStripMenuItem3.Text = "項目の設定(&S)"
        '
        'DeleteItem_ToolStripMenuItem4
        '
        Me.DeleteItem_ToolStripMenuItem4.Enabled = False
        Me.DeleteItem_ToolStripMenuItem4.Name = "DeleteItem_ToolStripMenuItem4"
        Me.DeleteItem_ToolStripMenuItem4.Size = New System.Drawing.Size(189, 22)
        Me.DeleteItem_ToolStripMenuItem4.Text = "項目の削除(&D)"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.UndoToolStripMenuItem.Text = "元に戻す(&U)"
        Me.UndoToolStripMenuItem.Visible = False
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Image = CType(resources.GetObject("RedoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RedoToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.RedoToolStripMenuItem.Text = "やり直し(&R)"
        Me.RedoToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(186, 6)
        Me.ToolStripSeparator6.Visible = False
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.CutToolStripMenuItem.Text = "切り取り(&T)"
        Me.CutToolStripMenuItem.Visible = False
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.CopyToolStripMenuItem.Text = "コピー(&C)"
        Me.CopyToolStripMenuItem.Visible = False
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.PasteToolStripMenuItem.Text = "貼り付け(&P)"
        Me.PasteToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(186, 6)
        Me.ToolStripSeparator7.Visible = False
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Enabled = False
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.SelectAllToolStripMenuItem.Text = "すべて選択(&A)"
        Me.SelectAllToolStripMenuItem.Visible = False
        '
        'TSMI_Visible
        '
        Me.TSMI_Visible.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_InputTxtSize, Me.TSMI_DispColor, Me.ToolStripSeparator1, Me.TSMI_DispSize})
        Me.TSMI_Visible.Name = "TSMI_Visible"
        Me.TSMI_Visible.Size = New System.Drawing.Size(58, 20)
        Me.TSMI_Visible.Text = "表示(&V)"
        '
        'TSMI_InputTxtSize
        '
        Me.TSMI_InputTxtSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMI_InputTxtSize_01, Me.TSMI_InputTxtSize_02, Me.TSMI_InputTxtSize_03, Me.TSMI_InputTxtSize_04, Me.TSMI_InputTxtSize_05, Me.TSMI_InputTxtSize_06})
        Me.TSMI_InputTxtSize.Name = "TSMI_InputTxtSize"
        Me.TSMI_InputTxtSize.Size = New System.Drawing.Size(182, 22)
        Me.TSMI_InputTxtSize.Text = "入力テキストのサイズ(&I)"
        '
        'TSMI_InputTxtSize_01
        '
        Me.TSMI_InputTxtSize_01.Name = "TSMI_InputTxtSize_01"
        Me.TSMI_InputTxtSize_01.Size = New System.Drawing.Size(114, 22)
        Me.TSMI_InputTxtSize_01.Text = "標準"
        '
        'TSMI_InputTxtSize_02
        '
        Me.TSMI_InputTxtSize_02.Name = "TSMI_InputTxtSize_02"
        Me.TSMI_InputTxtSize_02.Size = New System.Drawing.Size(114, 22)
        Me.TSMI_InputTxtSize_02.Text = "01Point"
        '
        'TSMI_InputTxtSize_03
        '
        Me.TSMI_InputTxtSize_03.Name = "TSMI_InputTxtSize_03"
        Me.TSMI_InputTxtSize_03.Size = New System.Drawing.Size(114, 22)
        Me.TSMI_InputTxtSize_03.Text = "02Point"
        InitializeComponentMenuCustomerHyakaten()
        InitializeComponentKaguToTypeC()
        InitializeComponentTypeEToTurnaround()
        InitializeComponentFormAndResumeLayout()
    End Sub

End Class
