' Fills the form's price list view from a search result and sets up the form's controls.
' Disp_SearchList reads each price record by record number and looks up the goods, customer or
' customer group to show beside it, choosing by the grouping selected in Cmb_SelectStd. It then
' builds a string key for each row, shell-sorts the batch and adds the rows in key order.
' Init_Control works out from the company's used large slip kinds which price column groups to
' keep, and locks the widths of the rest. It then runs Init_StdControl, Init_TankaControl and
' Init_End_StdControl in that order. Those three share the cached combo button image, the help
' label list and the main table control info held in form fields.
Imports NSD_PG_CtrlInfo

Imports NSDDataFile
Imports NSDSystemTable

Imports NSDSort

Partial Public Class SFrm_Tanka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 現在の検索リストを表示する
    ''' </summary>
    ''' <param name="ClsVal_SourceSearchList">検索リスト</param>
    ''' <remarks></remarks>
    Private Sub Disp_SearchList(ByVal ClsVal_SourceSearchList() As NSD_DATA_SearchKeyInfo)
        ' The outer Try swallows every exception, so a failure outside the inner Try leaves the
        ' list view as Init_LV_Colums left it, with no message.
        Try
            '表示エリアの初期化
            Init_LV_Colums()

            ' Nothing leaves an empty list and disables output. An empty array instead passes
            ' through: the loop runs zero times, nothing is added, and output stays enabled.
            If ClsVal_SourceSearchList Is Nothing = True Then
                Btn_OutPut_Enabled(False)
                Return
            End If
            Btn_OutPut_Enabled(True)

            Dim Work_SearchList As ArrayList

            Dim Int_Ptr As Integer         'セル演算用ポインタ
            Dim Cls_SelectInfo As NSD_PG_SELECT_STD_INFO

            Dim Cls_One As Object
            Dim TableNoCode As NSDSystemTable.TableNo

            Dim Cls_SortInfo As Item_StringSort
            Dim Cls_DataInfo As NSD_PG_LV_SORT_DATA_INFO
            Dim strSorted As String
            Dim TankaStyle As NSDTbl_Tanka.NSD_TANKA_DATA_STYLE

            Using ClsLib_DataRead As NSD_TableSearch = New NSD_TableSearch

                ' The selected grouping decides which related record names each row. Its Int_Style
                ' is the combo index set up in Init_TankaControl (0 customer group, 1 customer, 2
                ' goods).
                Cls_SelectInfo = CType(Cmb_SelectStd.SelectedItem, NSD_PG_SELECT_STD_INFO)

                Work_SearchList = Nothing
                Try
                    Work_SearchList = New ArrayList
                    For Int_Ptr = 0 To ClsVal_SourceSearchList.Length - 1
                        Cls_One = Nothing
                        TableNoCode = NSDSystemTable.TableNo.Tbl_Tanka
                        ' ReadOneData fills Cls_One by reference with the price record stored
                        ' under this record number, and the next lines cast it to NSDTbl_Tanka.
                        ClsLib_DataRead.ReadOneData(Cls_One, TableNoCode, ClsVal_SourceSearchList(Int_Ptr).Int64_RecodeNo)
                        Cls_DataInfo = New NSD_PG_LV_SORT_DATA_INFO
                        With Cls_DataInfo
                            .Int_RecodeID = ClsVal_SourceSearchList(Int_Ptr).Int64_RecodeNo
                            .Cls_Tanka = CType(Cls_One, NSDTbl_Tanka)
                            ' "不明" remains the group label only when the selected style matches
                            ' none of the cases below.
                            .Str_GroupKbun = "不明"
                            TankaStyle = Cls_SelectInfo.Int_Style
                            ' In the customer and customer-group views each row names its goods.
                            ' In the goods view the row names a customer or customer group, chosen
                            ' by the price record's own data kind.
                            Select Case TankaStyle
                                Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup _
                                    , NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                    .Str_GroupKbun = "商品"
                                    Dim lngGoodsInfoID As Int64
                                    ' The goods ID text is converted to Int64 and used as the
                                    ' record number in the goods common info table.
                                    lngGoodsInfoID = ConvertInt64(.Cls_Tanka.Str_GoodsID)
                                    Using cdlg As NSD_TableSearch = New NSD_TableSearch()
                                        Dim objTempTanka As Object = Nothing
                                        TableNoCode = NSDSystemTable.TableNo.Tbl_GoodsCommonInfo
                                        ' A separate NSD_TableSearch is opened for each row and
                                        ' disposed by its Using block before the next row is read.
                                        cdlg.ReadOneData(objTempTanka, TableNoCode, lngGoodsInfoID)
                                        Dim objGoodsComm As NSDSystemTable.NSDTbl_GoodsCommonInfo
                                        objGoodsComm = CType(objTempTanka, NSDSystemTable.NSDTbl_GoodsCommonInfo)
                                        Cls_DataInfo.Str_No = CloneStringValue(objGoodsComm.Str_No)
                                        Cls_DataInfo.Str_Name = CloneStringValue(objGoodsComm.Str_RName)
                                    End Using
                                Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                                    ' TankaStyle is overwritten with the record's own data kind,
                                    ' so in the goods view the sort key prefix uses that kind
                                    ' rather than the selected view. In the other two views it
                                    ' keeps the selected style.
                                    TankaStyle = CType(ConvertInt32(.Cls_Tanka.Str_DataKbn), NSDTbl_Tanka.NSD_TANKA_DATA_STYLE)
                                    Dim lngCustomerID As Int64
                                    lngCustomerID = ConvertInt64(.Cls_Tanka.Str_CustomerID)
                                    Select Case TankaStyle
                                        Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                            .Str_GroupKbun = "取引先"
                                            Using cdlg As NSD_TableSearch = New NSD_TableSearch()
                                                Dim objTempTanka As Object = Nothing
                                                TableNoCode = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                                cdlg.ReadOneData(objTempTanka, TableNoCode, lngCustomerID)
                                                Dim objCustomerComm As NSDSystemTable.NSDTbl_CustomerCommonInfo
                                                objCustomerComm = CType(objTempTanka, NSDSystemTable.NSDTbl_CustomerCommonInfo)
                                                Cls_DataInfo.Str_No = CloneStringValue(objCustomerComm.Str_No)
                                                Cls_DataInfo.Str_Name = CloneStringValue(objCustomerComm.Str_RName)
                                            End Using
                                        Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                                            .Str_GroupKbun = "取引先グループ"
                                            ' A group ID outside 0 to Length-1 falls back to 0 so
                                            ' the Cls_Item index stays in range. For example, with
                                            ' 5 groups an ID of 7 or -1 shows group 0's name and
                                            ' the number "0".
                                            Select Case lngCustomerID
                                                Case Is < 0, Is > ClsPub_Table.MyCustomerGroupInfo.Cls_Item.Length - 1
                                                    lngCustomerID = 0
                                            End Select
                                            ' For groups the displayed number is the index itself,
                                            ' not a code read from a table.
                                            Cls_DataInfo.Str_No = lngCustomerID.ToString
                                            Cls_DataInfo.Str_Name = CloneStringValue(ClsPub_Table.MyCustomerGroupInfo.Cls_Item(CInt(lngCustomerID)).Str_Name)
                                    End Select

                            End Select
                        End With
                        ' The sort key is the style's numeric value padded to three digits, then
                        ' the row number padded right to 20 characters. For example, style 2 with
                        ' number "A15" gives "002A15" plus 17 spaces. Rows therefore sort by kind
                        ' first, then by number as text, so "10" comes before "9".
                        strSorted = ConvertInt32(CStr(TankaStyle)).ToString.PadLeft(3, "0"c)
                        strSorted &= Cls_DataInfo.Str_No.PadRight(20, " "c)
                        ' Item_StringSort pairs the key with the row data, so sorting moves each
                        ' row together with its key.
                        Cls_SortInfo = New Item_StringSort(strSorted, Cls_DataInfo)
                        Work_SearchList.Add(Cls_SortInfo)
                    Next Int_Ptr

                    ' Rows go into the list view only after the whole batch is read and sorted.
                    ' Any exception while reading or building keys ends in the Catch below, which
                    ' disables output, and no rows are added at all.
                    Using ClsNSDArrayListDataSort As NSDArrayListDataSort = New NSDArrayListDataSort
                        ClsNSDArrayListDataSort.List = Work_SearchList
                        ' The loop below reads Work_SearchList again after this call, so the sort
                        ' reorders the list set on List rather than returning a new one.
                        ClsNSDArrayListDataSort.ShellSort_ItemStringSort()
                    End Using
                    ' Rows are added in sorted key order, one LV_AddOneLine call per collected
                    ' record.
                    For Int_Ptr = 0 To Work_SearchList.Count - 1
                        Dim ItemSortInfo As Item_StringSort = CType(Work_SearchList.Item(Int_Ptr), Item_StringSort)
                        Dim DataInfo As NSD_PG_LV_SORT_DATA_INFO = CType(ItemSortInfo.Data, NSD_PG_LV_SORT_DATA_INFO)
                        LV_AddOneLine(DataInfo)
                    Next

                Catch ex As Exception
                    ' Any read, cast or key-building failure for any record disables output, so a
                    ' partly built batch never enables it.
                    Btn_OutPut_Enabled(False)
                Finally
                    ' The Finally block clears the temporary list whether or not the batch
                    ' succeeded. The row data objects stay reachable through whatever
                    ' LV_AddOneLine stored.
                    If Work_SearchList Is Nothing = False Then
                        Work_SearchList.Clear()
                        Work_SearchList = Nothing
                    End If
                End Try
            End Using
        Catch ex As Exception
        End Try
    End Sub

#Region "コントロール初期化"

    ''' <summary>
    ''' コントロール初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_Control()
        ' Errors are swallowed here, so a failure at any step silently skips every later
        ' initialisation step.
        Try

            Dim IntLoopCnt As Integer
            ' Both flag arrays are reset for the five price slots 0 to 4 before the company
            ' settings turn slots on.
            For IntLoopCnt = 0 To 4
                BlnCls_Found_GenTanka(IntLoopCnt) = False
                BlnCls_Found_Tanka(IntLoopCnt) = False
            Next
            With ClsPub_Table.MyCompanyInfo
                Dim LngLoopCnt As Integer
                ' The loop index is matched against the large slip kind enum values, so
                ' LargeDenpyouUsed is indexed by kind number. Unused kinds are skipped.
                For LngLoopCnt = 0 To .LargeDenpyouUsed.Length - 1
                    If .LargeDenpyouUsed(LngLoopCnt) = False Then
                        Continue For
                    End If
                    ' Each used kind enables the price slots it needs. D_Kashi is the only kind
                    ' that enables slots 1 and 2, and no case enables slot 3 or 4. D_Gyousai,
                    ' D_Type_E and D_Sports enable the selling slot 0 but not cost slot 0.
                    Select Case LngLoopCnt
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                            BlnCls_Found_GenTanka(0) = True
                            BlnCls_Found_Tanka(0) = True
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                            BlnCls_Found_GenTanka(0) = True
                            BlnCls_Found_Tanka(0) = True
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                            BlnCls_Found_GenTanka(0) = True
                            BlnCls_Found_GenTanka(1) = True
                            BlnCls_Found_GenTanka(2) = True
                            BlnCls_Found_Tanka(0) = True
                            BlnCls_Found_Tanka(1) = True
                            BlnCls_Found_Tanka(2) = True
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                            BlnCls_Found_Tanka(0) = True
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                            BlnCls_Found_GenTanka(0) = True
                            BlnCls_Found_Tanka(0) = True
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                            BlnCls_Found_Tanka(0) = True
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                            BlnCls_Found_Tanka(0) = True
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                            BlnCls_Found_GenTanka(0) = True
                            BlnCls_Found_Tanka(0) = True
                    End Select
                Next
            End With
            ' Each unused slot locks its list view columns. Cost slot 0 covers columns 3 and 4,
            ' and cost slots 1 to 4 cover columns 5 to 8. Selling slot 0 covers 9 and 10, and
            ' selling slot n (1 to 4) covers the three columns from 11+3(n-1); slot 2, for
            ' example, gives 14 to 16. Since slots 3 and 4 are never enabled, columns 7, 8 and 17
            ' to 22 are always locked.
            For IntLoopCnt = 0 To 4
                If BlnCls_Found_GenTanka(IntLoopCnt) = False Then
                    Select Case IntLoopCnt
                        Case 0
                            ' Locks are only ever set to True here, never cleared, so running
                            ' Init_Control again can add locks but not remove them.
                            BlnCls_ColumsWidthLock(3) = True
                            BlnCls_ColumsWidthLock(4) = True
                        Case 1
                            BlnCls_ColumsWidthLock(5) = True
                        Case 2
                            BlnCls_ColumsWidthLock(6) = True
                        Case 3
                            BlnCls_ColumsWidthLock(7) = True
                        Case 4
                            BlnCls_ColumsWidthLock(8) = True
                    End Select
                End If
                If BlnCls_Found_Tanka(IntLoopCnt) = False Then
                    Select Case IntLoopCnt
                        Case 0
                            BlnCls_ColumsWidthLock(9) = True
                            BlnCls_ColumsWidthLock(10) = True
                        Case 1
                            BlnCls_ColumsWidthLock(11) = True
                            BlnCls_ColumsWidthLock(12) = True
                            BlnCls_ColumsWidthLock(13) = True
                        Case 2
                            BlnCls_ColumsWidthLock(14) = True
                            BlnCls_ColumsWidthLock(15) = True
                            BlnCls_ColumsWidthLock(16) = True
                        Case 3
                            BlnCls_ColumsWidthLock(17) = True
                            BlnCls_ColumsWidthLock(18) = True
                            BlnCls_ColumsWidthLock(19) = True
                        Case 4
                            BlnCls_ColumsWidthLock(20) = True
                            BlnCls_ColumsWidthLock(21) = True
                            BlnCls_ColumsWidthLock(22) = True
                    End Select
                End If
            Next

            '標準コントロールエリアの初期化
            Init_StdControl()

            '表示テーブルコントロールクラスの生成
            If Cls_MainCtrlInfo Is Nothing = True Then
                ' The table control info is created once and reused, and Init_TankaControl
                ' installs its text box array on this same object.
                Cls_MainCtrlInfo = New NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            End If

            'テーブル書込クラスの生成
            If Cls_SystemTableWrite Is Nothing = True Then
                ' The writer is created and initialised only on the first call, with no input info
                ' and both indices at -1.
                Cls_SystemTableWrite = New NSDSystemTableWrite
                Cls_SystemTableWrite.Init_InputInfo(Nothing, -1, -1)
            End If

            ' Init_TankaControl needs the help label list and combo button image made by
            ' Init_StdControl above, and Init_End_StdControl then disposes that image. These three
            ' calls must stay in this order.
            'テーブルモードの切り替え
            Init_TankaControl()
            '変動コントロールの設定
            Init_End_StdControl()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 単価コントロール初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_TankaControl()
        ' Any exception ends setup at that point without a message, leaving later controls
        ' unwired.
        Try

            Dim Cls_ControlInfo As NSDClass.NSD_ControlToBuffer_Info = Nothing
            Dim Cls_TableList As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Dim IntLoopCtr As Integer
            Dim YBasePoint As Integer
            Dim InitFocus As Boolean
            Dim BckColor As Boolean
            Dim SearchCode As Integer

            Dim Cls_MainCtrlLabel As NSDLabel
            Dim Cls_SelectNameLabel As NSDLabel
            'コントロールの初期化
            Dim IntCls_ShowDateTableNo As Integer

            Dim IntCls_TextBoxCnt As Integer

            Dim IntCls_STD_Top As Integer
            Dim IntCls_STD_Left As Integer
            Dim IntCls_STD_Width As Integer
            Dim IntCls_STD_Height As Integer

            IntCls_ShowDateTableNo = 0
            InitControl_SetForeColorBlack(GB_Tanka)
            InitControl_SetForeColorBlack(GB_CustomerGp)

            IntCls_STD_Top = 0
            IntCls_STD_Left = 0
            IntCls_STD_Width = 0
            IntCls_STD_Height = 0

            ' GB_CustomerGp is given exactly the bounds and anchor of GB_Search, so the two group
            ' boxes share one area and resize the same way.
            With GB_Search
                IntCls_STD_Top = .Top
                IntCls_STD_Left = .Left
                IntCls_STD_Width = .Width
                IntCls_STD_Height = .Height
            End With

            With GB_CustomerGp
                .Top = IntCls_STD_Top
                .Left = IntCls_STD_Left
                .Width = IntCls_STD_Width
                .Height = IntCls_STD_Height
                .Anchor = GB_Search.Anchor
            End With

            InitControl_SetForeColorBlack(Btn_Edit)
            InitControl_SetForeColorBlack(Btn_Delete)
            InitControl_SetForeColorBlack(Btn_OutPut)

            'グループ区分
            With Cmb_SelectStd
                .Items.Clear()
                Dim ClsSelectInfo As NSD_PG_SELECT_STD_INFO

                Dim IntCls_Chk As Integer
                ' Index 0, 1 and 2 become customer group, customer and goods, and Int_Style is
                ' cast straight from the index. List position therefore equals style value, and
                ' Disp_SearchList reads that value back from SelectedItem. No item is selected
                ' here.
                For IntCls_Chk = 0 To 2
                    '２：商品が登場   2013/08/05 Add Start
                    ClsSelectInfo = New NSD_PG_SELECT_STD_INFO
                    ClsSelectInfo.Int_Style = CType(IntCls_Chk, NSDSystemTable.NSDTbl_Tanka.NSD_TANKA_DATA_STYLE)
                    Select Case IntCls_Chk
                        Case 0
                            ClsSelectInfo.Str_Name = "取引先グループ"
                        Case 1
                            ClsSelectInfo.Str_Name = "取引先"
                        Case 2
                            ClsSelectInfo.Str_Name = "商品"
                    End Select

                    '２：商品が登場   2013/08/05 Add End
                    .Items.Add(ClsSelectInfo)
                Next
            End With

            ' There are two text boxes: index 0 holds Txt_No and index 1 holds the group number.
            IntCls_TextBoxCnt = 2
            Cls_TableList = Me.Cls_MainCtrlInfo
            ' Cls_TableList refers to the same object as Cls_MainCtrlInfo, so this ReDim replaces
            ' the form's text box array and drops any earlier entries.
            ReDim Cls_TableList.Cls_TextBox(IntCls_TextBoxCnt - 1)

            'コントロールの参照情報 共通
            Cls_ControlInfo = New NSDClass.NSD_ControlToBuffer_Info
            ' This shared info starts on the customer group table. It is switched to customer
            ' common info before the per-item initialisation below.
            With Cls_ControlInfo
                .SetTableNo = NSDSystemTable.TableNo.Tbl_CustomerGroup
                .DataStyleNo = IntCls_ShowDateTableNo
                .CtrlInfo = Cls_TableList
                .SystemTableWrite = Cls_SystemTableWrite
                .DataFile = ClsPub_DataFile
                .DropDownComboButtonImage = Cls_DropDownComboButtonImage
                .SpeciallyIndexInfo = Me.Cls_SpeciallyIndexInfo
            End With
            IntLoopCtr = 0
            InitFocus = True
            BckColor = False
            SearchCode = 0

            'No
            'コントロール配列の生成
            Cls_TableList.Cls_TextBox(IntLoopCtr) = New NSDTextBox
            ' Txt_No only gets its text box bound. It receives none of the standard colours,
            ' handlers or help setup given to index 1.
            With Cls_TableList.Cls_TextBox(IntLoopCtr)
                .SetTextBox = Txt_No
            End With

            IntLoopCtr += 1

            ' This base vertical position is passed to InitControl_OneTextBoxItem for the group
            ' number item.
            YBasePoint = 28

            'コントロール配列の生成
            Cls_TableList.Cls_TextBox(IntLoopCtr) = New NSDTextBox
            '標準設定の初期化
            InitControl_OneTextBox(Cls_TableList _
                                   , IntLoopCtr _
                                   , 0, NSDSystemTable.TableNo.Tbl_CustomerGroup)
            With Cls_TableList.Cls_TextBox(IntLoopCtr)
                'グループコード
                IntCls_GroupNoTextIndex = IntLoopCtr
                .SetTextBox = Txt_GroupNo
                .SetLabel = Lbl_GroupNo
                .AddLabelCtrl(GB_CustomerGp, False)

                'データ参照方法の初期化
                Set_HelpList(Cls_TableList, IntLoopCtr, NSDSystemTable.TableNo.Tbl_CustomerGroup _
                             , Btn_GroupNo_Help, Btn_GroupNo_Write _
                             , True, True, NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)

                ' Help for this box goes through the customer group dialog in help list style.
                .SetDialogForm = Cls_CustomerGroupList
                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList

                .RunButtonHelpOnOff = True

                .LostFocusDataChange = True
                Dim FKeyInfo As NSDClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo
                FKeyInfo = New NSDClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo
                With FKeyInfo
                    ' The guard creates the enabled-key list only when the new object has none,
                    ' then lists the help list key and the write program key for this box.
                    If .Cls_Enabled_True_List Is Nothing Then
                        .Cls_Enabled_True_List = New ArrayList
                    End If
                    .Cls_Enabled_True_List.Add(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList)
                    .Cls_Enabled_True_List.Add(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg)
                End With
                .FKeyInfo = FKeyInfo
            End With

            ' The group name label is wrapped for auto sizing and kept in Cls_HelpLabelList, which
            ' Init_StdControl must already have created.
            Cls_MainCtrlLabel = New NSDLabel(Lbl_GroupNo_Help, 1, 2)
            Cls_MainCtrlLabel.AutoSizeWHChange = True
            Cls_MainCtrlLabel.AutoSizeRefresh()
            Cls_HelpLabelList.Add(Cls_MainCtrlLabel)

            ' The dialog is given the group number text box and the name label, and is set to
            ' select style rather than edit.
            Cls_CustomerGroupList.GroupNoCodeTextBox = Cls_TableList.Cls_TextBox(IntLoopCtr)
            Cls_CustomerGroupList.GroupNameLabel = Lbl_GroupNo_Help
            Cls_CustomerGroupList.EditStyle = Dialog_GroupInfo.NSD_DGroupInfo_EditStyle.Style_Select

            '標準設定の初期化
            InitControl_TextBox_SetStdInfo(Cls_TableList.Cls_TextBox(IntLoopCtr))
            ' The table number is switched from customer group to customer common info before the
            ' per-item setup, which reads Cls_ControlInfo.
            Cls_ControlInfo.SetTableNo = NSDSystemTable.TableNo.Tbl_CustomerCommonInfo

            ' Per-item setup uses index 1, base Y 28, initial focus on, alternate back colour off
            ' and search code 0.
            Cls_ControlInfo.InitControl_OneTextBoxItem(IntLoopCtr _
                                                       , YBasePoint _
                                                       , InitFocus _
                                                       , BckColor _
                                                       , SearchCode)
            'ボタンの初期化
            InitControl_Button_SetStdInfo(Cls_TableList.Cls_TextBox(IntLoopCtr))

            ' The selected-name value label gets the same auto-size wrapper and joins the same
            ' help label list.
            Cls_SelectNameLabel = New NSDLabel(Lbl_SelectNameValue, 1, 2)
            Cls_SelectNameLabel.AutoSizeWHChange = True
            Cls_SelectNameLabel.AutoSizeRefresh()
            Cls_HelpLabelList.Add(Cls_SelectNameLabel)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 標準コントロール初期化(FORM初期化時に使用)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_StdControl()
        Try
            'ステータスバーの初期化
            ToolStripStatusLabel1.Text = vbNullString
            ToolStripStatusLabel2.Text = vbNullString

            'コンボボックスボタンデータの読込
            If Cls_DropDownComboButtonImage Is Nothing = True Then
                Dim ClsComboButton As NSDClass.NSD_ControlInfo = New NSDClass.NSD_ControlInfo
                Cls_DropDownComboButtonImage = ClsComboButton.GetDropDownComboButtonImage()
                ClsComboButton = Nothing
            End If
            If Cls_DropDownComboButtonImage Is Nothing = False Then
                Btn_HelpList.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, Image)
            End If

            '--読込ボタンイメージの読込
            If (ClsPub_PgImage Is Nothing = False) AndAlso _
               (ClsPub_PgImage.IMGList Is Nothing = False) AndAlso _
                (ClsPub_PgImage.IMGList.Images.Count > 0) Then
                Btn_HelpList_Write.ImageList = ClsPub_PgImage.IMGList
                Btn_HelpList_Write.ImageIndex = 0
            End If

            'NUDの初期化
            NUD_DispData.ForeColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor
            ' The list is created only when missing, so labels added by earlier calls remain.
            If Cls_HelpLabelList Is Nothing = True Then
                Cls_HelpLabelList = New ArrayList
            End If

            ' Each text size menu item carries its size enum value in Tag, from normal through
            ' SIZE_05.
            TSMI_InputTxtSize_01.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
            TSMI_InputTxtSize_02.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
            TSMI_InputTxtSize_03.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
            TSMI_InputTxtSize_04.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
            TSMI_InputTxtSize_05.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
            TSMI_InputTxtSize_06.Tag = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05

            ' The control size menu items likewise carry their state enum value in Tag.
            TSMI_Size_Normal.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
            TSMI_Size_Middle.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
            TSMI_Size_Large.Tag = NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 共通コントロール終了処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init_End_StdControl()
        Try
            'コンボボックスボタンデータの開放
            If Cls_DropDownComboButtonImage Is Nothing = False Then
                Cls_DropDownComboButtonImage.Dispose()
                Cls_DropDownComboButtonImage = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' コンボボックス初期化（使用区分）
    ''' </summary>
    ''' <param name="ClsRef_Cmb"></param>
    ''' <remarks></remarks>
    Private Sub Init_UseComboBox(ByRef ClsRef_Cmb As ComboBox)
        Try
            'コンボボックスの初期化
            With ClsRef_Cmb
                ' Three fixed use states are listed in order: in use, stopped, deleted. The first
                ' is selected by default.
                .Items.Clear()
                .Items.Add(New NSD_PG_HelpList_UseKindInfo("使用中", NSD_DATA_USE_KIND.USE_OK))
                .Items.Add(New NSD_PG_HelpList_UseKindInfo("停止中", NSD_DATA_USE_KIND.USE_STOP))
                .Items.Add(New NSD_PG_HelpList_UseKindInfo("削除", NSD_DATA_USE_KIND.USE_DELETE))
                .SelectedIndex = 0
            End With
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "単体コントロール初期化"
    '------------------------------
    '単体コントロールの初期化
    '------------------------------

    ''' <summary>
    ''' テキストボックス基本の設定情報を作成する
    ''' </summary>
    ''' <param name="ClsRef_TextBox">テキストボックスクラスへの参照</param>
    ''' <remarks></remarks>
    Private Sub InitControl_TextBox_SetStdInfo(ByRef ClsRef_TextBox As NSDTextBox)
        Try
            With ClsRef_TextBox
                'テキストボックス基本情報
                If .TextInitialize = True Then
                    .SetTextBox.Text = Nothing
                End If
                .GotFocusColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .GotFocus_LabelColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
                .GotFocus_ComboBoxColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
                .TextBoxForColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TextForColor

                ' The main label and every extra label are reset to black before the box is first
                ' focused.
                If .SetLabel Is Nothing = False Then
                    .SetLabel.ForeColor = Color.Black
                End If
                If .LabelCtrlList Is Nothing = False Then
                    Dim IntCls_Chk As Integer
                    For IntCls_Chk = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(IntCls_Chk).ForeColor = Color.Black
                    Next
                End If
                ' Read-only boxes get a light grey back colour made from RGB(241, 241, 241);
                ' editable ones get white.
                If .SetTextBox.ReadOnly = True Then
                    .SetTextBox.BackColor = ColorTranslator.FromOle(RGB(241, 241, 241))
                Else
                    .SetTextBox.BackColor = Color.White
                End If
                .LostFocusColor = Color.White
                .FontSizeRate = SngCls_FontRate

                .LostFocusSizeReturn = True

                'テキストボックス付きコントロールのイベント設定
                AddHandler .Event_TextGotFocus, AddressOf TextBox_GotFocus   'Enterイベント
                AddHandler .SetTextBox.KeyDown, AddressOf TextBox_KeyDown
                ' The preview key-down event has two subscribers, TextPreviewKeyDown and
                ' TextBox_PreviewKeyDown, and both run for each key.
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextPreviewKeyDown
                AddHandler .Event_TextLostFocus, AddressOf TextBox_LostFocus 'Leaveイベント
                AddHandler .Event_TextPreviewKeyDown, AddressOf TextBox_PreviewKeyDown

                Dim CallWriteInfo As NSD_PG_WriteButtonInfo
                ' When the box carries other-form info, its button's Tag gets the form's table
                ' number and this text box, and FromShow_Button_Click is attached, so the click
                ' handler can find both from the sender's Tag.
                If .SetOtherFormObject Is Nothing = False Then
                    Dim FormRunInfo As NSD_PG_OtherFormRunInfo = CType(.SetOtherFormObject, NSD_PG_OtherFormRunInfo)
                    CallWriteInfo = New NSD_PG_WriteButtonInfo
                    CallWriteInfo.Int_TableNo = FormRunInfo.Int_Form_TableNo
                    CallWriteInfo.Cls_TextBox = ClsRef_TextBox
                    If FormRunInfo.Cls_Button Is Nothing = False Then
                        FormRunInfo.Cls_Button.Tag = CallWriteInfo
                        AddHandler FormRunInfo.Cls_Button.Click, AddressOf FromShow_Button_Click
                    End If
                End If
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' チェックボックス基本の設定情報を作成する
    ''' </summary>
    ''' <param name="ClsRef_CheckBox">チェックボックスクラスへの参照</param>
    ''' <remarks></remarks>
    Private Sub InitControl_CheckBox_SetStdInfo(ByRef ClsRef_CheckBox As NSDCheckBox)
        Try
            With ClsRef_CheckBox
                ' The check box starts unchecked with black text. Its labels are also reset to
                ' black.
                If .SetCheckBox Is Nothing = False Then
                    .SetCheckBox.Checked = False
                    .SetCheckBox.ForeColor = Color.Black
                End If

                If .SetLabel Is Nothing = False Then
                    .SetLabel.ForeColor = Color.Black
                End If

                If .LabelCtrlList Is Nothing = False Then
                    Dim IntCls_Chk As Integer
                    For IntCls_Chk = 0 To .LabelCtrlList.Count - 1
                        .LabelCtrl(IntCls_Chk).ForeColor = Color.Black
                    Next
                End If

                ' As with text boxes, these handlers are added again on every call, so each check
                ' box should pass through here once.
                AddHandler .Event_CheckBoxGotFocus, AddressOf CheckBox_GotFocus
                AddHandler .Event_CheckBoxCheckedChanged, AddressOf CheckBox_CheckedChanged
                AddHandler .Event_CheckBoxValidated, AddressOf CheckBox_Validated

            End With
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
