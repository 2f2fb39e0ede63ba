' Holds the nested data types of a customer form together with its search-list wiring, the
' delivery-list handlers and the owner drawing of the Tab_Customer tabs. SetHelpList builds one
' SFrm_HelpList per system table, and each OK result goes through HelpListResultEvent into
' Cls_InpuCommon, carrying the chosen record number, table and caller position. The add and delete
' buttons edit the delivery list view directly. They keep each record number in the item's Tag,
' then set the list view's Tag and enable the write button so the change can be written. Tab
' drawing depends on an NSD_PG_TagItemSize stored in the tab control's Tag: SetTabInitInfo must
' size its arrays before DrawItem runs, and DrawItem fills them tab by tab until it can measure
' the empty strip beside the tabs.
Imports SyneLin

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

#Region "内部定義・列挙"

#Region "汎用使用クラス"

    ''' <summary>
    ''' メンテナンス用配布クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_PG_Text_MaintenanceInfo

        ''' <summary>コントロールスタイル</summary>
        Public Int_CtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_Nothing

        ''' <summary>項目インデックス</summary>
        Public Int_ItemIndex As Integer = -1

        ''' <summary>複数構成時のインデックスNo</summary>
        Public Int_TextIndex As Integer = -1

        ''' <summary>格納されているコントロールのNO</summary>
        Public Cls_TextList As ArrayList = Nothing            'String型でNO

        ''' <summary>項目IDごとのコントロールリストの配列</summary>
        Public Cls_CtrlList As ArrayList = Nothing

        ''' <summary>この設定に使用した項目情報</summary>
        Public Cls_Item As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing

    End Class

    ''' <summary>
    ''' グループボックス立ち上げ時の設定情報を一緒に持つためのクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_PG_SettingInfo

        ''' <summary>配布No</summary>
        Public Int_SelectNo As Integer = 0

        ''' <summary>電票情報ファイルへの参照方法</summary>
        Public Int_DataFileStyle As NSD_DenpyoDataInfo.NSD_DenpyouSettingFileInfo.NSD_DENPYOU_READ_DATA_FILE_STYLE

    End Class

    ''' <summary>
    ''' メンテナンス用立ち上げクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_PG_MaintenanceCtrlSettingInfo

        ''' <summary>コントロールスタイル</summary>
        Public Int_CStyle As NSDControlMove.NSD_CM_Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox

        ''' <summary>旧伝票管理区分</summary>
        Public Cls_DKind As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo = Nothing

        ''' <summary>このコントロールを所持しているタブコントロール</summary>
        Public Ctrl_TabPage As TabPage = Nothing

        ''' <summary>メンテナンスインデックス</summary>
        Public Int_MIndex As Integer = 0

        ''' <summary>テキストボックスインデックス</summary>
        Public Int_TxtBoxIndex As Integer = 0

        ''' <summary>チェックボックスインデックス</summary>
        Public Int_CheckBoxIndex As Integer = 0

        ''' <summary>コンボボックスインデックス</summary>
        Public Int_CmbBoxIndex As Integer = 0

        ''' <summary>Skip設定がある場合の設定基準グループNo</summary>
        Public Int_SkipGroupNo As Integer = -1

        ''' <summary>Skip設定がある場合のスキップする回数</summary>
        Public Int_SIndex As Integer = 0

    End Class

#End Region

#Region "PG独自指定外定義"
    ''' <summary>
    ''' イベント定義
    ''' </summary>
    Public Enum NSD_PG_CtrlEventInfo As Integer
        ''' <summary>とどけさきID検索</summary>
        Event_Button_OtodokeList_Add = 0

        ''' <summary>とどけさき削除</summary>
        Event_Button_OtodokeList_Delete = 1

        ''' <summary>とどけさき選択検知</summary>
        Event_ListView_OtodokeList = 2

        ''' <summary>イベント番号の最大Index</summary>
        MAXINDEX = 2
    End Enum

    ''' <summary>
    ''' テーブルインデックス
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum NSD_PG_CtrlTableInfo
        ''' <summary>対象外</summary>
        Table_Unknown = -1
        ''' <summary>共通情報</summary>
        Table_CustomerCommonInfo = 0
        ''' <summary>
        ''' Members from here on take consecutive values from 1, so Table_CustomerOtodokeListInfo is
        ''' 10 and MaxIndex equals 10; inserting a member shifts every later value and MaxIndex with
        ''' it.
        ''' </summary>
        Table_CustomerHyakaten1Info
        Table_CustomerHyakaten02Info
        Table_CustomerKaguInfo
        Table_CustomerKashiInfo
        Table_CustomerGyousaiInfo
        Table_CustomerTypeCInfo
        Table_CustomerTypeEInfo
        Table_CustomerSportInfo
        Table_CustomerTurnaroundInfo

        'とどけさき
        Table_CustomerOtodokeListInfo

        ''' <summary>テーブルインデックスの最大Index</summary>
        MaxIndex = Table_CustomerOtodokeListInfo
    End Enum

#End Region

    ''' <summary>プログラム標準読み書き用クラス</summary>
    Friend Class NSD_PG_DataReadWriteInfo
        Implements System.ICloneable

        ''' <summary>実データ</summary>
        Friend Obj_ClsData() As Object = Nothing

        ''' <summary>ファイル区分情報</summary>
        Friend Int_TableFileNoList() As NSDDataFile.NSD_FILE_NO = Nothing

        ''' <summary>コントロールとテーブル区分</summary>
        Friend Int_CtrlTableInfoList() As NSD_PG_CtrlTableInfo = Nothing

        ''' <summary>複数ブロック制の場合のリンク</summary>
        Friend Int_LinkDataInfo() As NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID = Nothing

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy: the four arrays are shared by reference with the
        ''' original, so changing an element through the copy changes it in both, while assigning a
        ''' new array to a field of the copy does not.
        ''' </summary>
        Public Function Clone() As NSD_PG_DataReadWriteInfo
            Return CType(MemberwiseClone(), NSD_PG_DataReadWriteInfo)
        End Function
        ''' <summary>
        ''' Explicit ICloneable implementation that returns the same typed shallow copy, so code
        ''' holding only an ICloneable reference gets an identical result.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements System.ICloneable.Clone
            Return Clone()
        End Function
    End Class

    ''' <summary>
    ''' タブコントロール 配布情報 (幅やグループボックスの背景色の取得用)
    ''' </summary>
    Public Class NSD_PG_TagItemSize

        ''' <summary>
        ''' Set to True by TabControl_DrawItem once every tab's bounds are recorded and the values
        ''' below are computed; while it is False, each draw keeps recording.
        ''' </summary>
        Public Bln_SetOk As Boolean = False                         '値が求められたかどうか

        ''' <summary>
        ''' One flag per tab page, sized by SetTabInitInfo; DrawItem marks an index True the first
        ''' time it records that tab's bounds.
        ''' </summary>
        Public SetBound() As Boolean                                'BoundsがセットされたかどうかのBool
        ''' <summary>
        ''' Each tab's rectangle as passed to DrawItem on its first draw; the smallest Height and
        ''' the last entry's right edge feed the values below.
        ''' </summary>
        Public Bounds() As System.Drawing.Rectangle                 '最期のタブの形

        ''' <summary>
        ''' ItemSize.Height of the tab control minus the smallest recorded tab height; -1 means not
        ''' yet measured, and DrawItem then uses a spacing of 2.
        ''' </summary>
        Public Int_TabWakuWidth As Integer = -1                     '吐き出しのためのライン
        ''' <summary>
        ''' X where the empty strip right of the last tab starts: the last tab's X plus its Width
        ''' plus the spacing in use when measured.
        ''' </summary>
        Public Int_AfterSpaceX As Integer = -1
        ''' <summary>
        ''' Width of that strip, the tab control's Width minus Int_AfterSpaceX; it can come out zero
        ''' or negative when the tabs fill the control.
        ''' </summary>
        Public Int_AfterSpaceWidth As Integer = -1

        Public Sng_Height As Single = -1

    End Class

#End Region

    '-------------------------------------------------------------------------------
    '   クラス変数定義
    '-------------------------------------------------------------------------------
    '入力共通情報操作


    '検索画面更新用クラス


    '-------------------------------------------------------------------------------
    '   コントロールイベント
    '-------------------------------------------------------------------------------


    '-------------------------------------------------------------------------------
    '   サブルーチン
    '-------------------------------------------------------------------------------

    '検索
    ''' <summary>
    ''' 検索画面クラス設定
    ''' </summary>
    ''' <param name="BlnVal_Set">True:設定 False:解除</param>
    ''' <remarks></remarks>
    Private Sub SetHelpList(ByVal BlnVal_Set As Boolean)

        ' Every exception is swallowed, so a failure part way through leaves Cls_HelpList partly
        ' built or partly released.
        Try
            Dim Int_Ctrl As NSDSystemTable.TableNo
            Dim Int_LpCnt As Integer
            ' False releases the lists. For each filled slot the result handler is detached before
            ' Dispose, so a disposed list can no longer call HelpListResultEvent, and then the
            ' array is set to Nothing.
            If BlnVal_Set = False Then
                If Cls_HelpList Is Nothing = False Then
                    For Int_LpCnt = 0 To Cls_HelpList.Length - 1
                        If Cls_HelpList(Int_LpCnt) Is Nothing = False Then
                            RemoveHandler Cls_HelpList(Int_LpCnt).Event_HelpListResult, AddressOf HelpListResultEvent
                            Cls_HelpList(Int_LpCnt).Dispose()
                            Cls_HelpList(Int_LpCnt) = Nothing
                        End If
                    Next
                    Cls_HelpList = Nothing
                End If

                Exit Sub
            End If

            If BlnVal_Set = True Then
                ' The array gets MaxIndex + 1 slots so a TableNo value can index it directly.
                ReDim Cls_HelpList(NSDSystemTable.TableNo.MaxIndex)

                ' Slots for Tbl_ServerKanri and Tbl_ClientKanri stay Nothing; every other table
                ' from Tbl_ServerKanri up to MaxIndex gets its own list.
                For Int_Ctrl = NSDSystemTable.TableNo.Tbl_ServerKanri To NSDSystemTable.TableNo.MaxIndex
                    Select Case Int_Ctrl
                        Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri
                            'DB制御の場合設定しない
                        Case Else
                            Cls_HelpList(Int_Ctrl) = New SFrm_HelpList
                            With Cls_HelpList(Int_Ctrl)
                                ' The title is the table's name with the 台帳 text removed and 一覧
                                ' appended.
                                .Title = ClsPub_DataFile.UseTableName(Int_Ctrl).ToString.Replace("台帳", "") & "一覧"
                                ' FileInfo is looked up by the same table name, so each list
                                ' searches the file behind its table; SearchInfoNo 0, single
                                ' selection and UseKind False are the same for every table.
                                .FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(Int_Ctrl).Name)
                                .SearchInfoNo = 0
                                .MultiSelect = False
                                .UseKind = False
                                .FontSizeRate = SngCls_FontRate

                                ' All lists share one handler; HelpListResultEvent tells them
                                ' apart through sender.
                                AddHandler .Event_HelpListResult, AddressOf HelpListResultEvent

                            End With
                    End Select
                Next


            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 検索戻り値設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub HelpListResultEvent(ByVal sender As Object, ByVal e As SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE)
        Try

            ' Only Style_OK passes data on; Style_Cancel does nothing, but both reach the Caller
            ' reset after the Select.
            Select Case e
                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_OK
                    Dim Int_Kind As NSDSystemTable.TableNo
                    Dim Int_Index As Integer
                    Dim Int_Line As Integer
                    Dim Int64_RecodeNo As Long
                    Int_Kind = NSDSystemTable.TableNo.Tbl_ServerKanri
                    Int_Index = 0
                    Int64_RecodeNo = 0
                    Int_Line = 0

                    With CType(sender, SFrm_HelpList)
                        ' The selected table comes from the list, but MainTableNo comes from the
                        ' TableInfo of the NSDTextBox that opened it, so Caller must be such a
                        ' text box before the list is shown.
                        Int_Kind = CType(.TableNo, NSDSystemTable.TableNo)
                        Cls_InpuCommon.MainTableNo = CType(CType(CType(.Caller, NSDTextBox).TableInfo, NSD_PG_CtrlInfo.NSD_PG_TableInfo).TableNo, NSDSystemTable.TableNo)

                        ' A LinkSourceTableNo other than -1 replaces the caller's table as the
                        ' main table.
                        If .LinkSourceTableNo <> -1 Then Cls_InpuCommon.MainTableNo = CType(.LinkSourceTableNo, NSDSystemTable.TableNo)

                        ' Only the first search key is read, which matches the single-selection
                        ' setting made in SetHelpList.
                        Int64_RecodeNo = .SearchKeyList(0).Int64_RecodeNo
                        Int_Line = CType(.Caller, NSDTextBox).IndexNo
                        ' StyleNo -1 is mapped to 0; for example StyleNo -1 with IndexNo 3 gives
                        ' Int_Index 0 and Int_Line 3.
                        Int_Index = CType(.Caller, NSDTextBox).StyleNo
                        If Int_Index = -1 Then Int_Index = 0

                        ' The caller's ParentInfo is handed over as the control-table info that
                        ' SetData_AnyCtrl works on.
                        Cls_InpuCommon.OneCtrlInfo = CType(CType(.Caller, NSDTextBox).ParentInfo, NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo)

                    End With

                    ' Record number, selected table, style index and line go to the shared input
                    ' helper, with -1 as the final argument.
                    Cls_InpuCommon.SetData_AnyCtrl(Int64_RecodeNo, Int_Kind, Int_Index, Int_Line, -1)


                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_Cancel


            End Select

            ' Caller is cleared after either result, so the list holds no reference to the text
            ' box until the next opening sets it again.
            CType(sender, SFrm_HelpList).Caller = Nothing

        Catch ex As Exception

        End Try

    End Sub

    'とどけさき
    ''' <summary>
    ''' 追加ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_OtodokeListAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            Dim Int_Kind As NSDSystemTable.TableNo
            Dim Tbl_Flg As NSDDataFile.NSD_DataFileInfo
            Dim Int64_RecodeNo As Long
            Dim Int_Line As Integer


            ' The picker searches the form's main table as it stands when the list is first built.
            Int_Kind = Me.IntCls_MainTableNo

            ' The list is built once and reused; its Title and FileInfo keep the main table from
            ' that first click even if IntCls_MainTableNo changes later.
            If Cls_HelpCustomer Is Nothing = True Then
                Cls_HelpCustomer = New SFrm_HelpList
                With Cls_HelpCustomer
                    .Title = ClsPub_DataFile.UseTableName(Int_Kind).ToString.Replace("台帳", "") & "一覧"
                    .FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(Int_Kind).Name)
                    .SearchInfoNo = 0

                    .MultiSelect = False
                    .UseKind = False

                    .FontSizeRate = SngCls_FontRate

                End With
            End If

            With Cls_HelpCustomer

                ' Modal over this form; any result other than OK leaves the list view untouched.
                If .ShowDialog(CType(Me, IWin32Window)) = Windows.Forms.DialogResult.OK Then

                    Dim row_cnt As Integer

                    'データ取得
                    Dim Ary_RetValue As Object = Nothing
                    ' The file number for the read is looked up from the same table name that gave
                    ' the picker its FileInfo.
                    Tbl_Flg = CType(ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(Int_Kind).Name), NSDDataFile.NSD_DataFileInfo)

                    Int64_RecodeNo = .SearchKeyList(0).Int64_RecodeNo
                    Int_Line = 0

                    If ClsPub_DataFile.Read_DataFile(Ary_RetValue, Int_Line, Tbl_Flg.FileNo, Int64_RecodeNo) = True Then
                        Dim lvCtrl As ListView
                        lvCtrl = Me.NsdC_Otodoke1.Ctrl_ListView(VelveNex.NSDC_Otodoke.SyneLinIndex.ListView_OtodokeList)

                        ' Each item's Tag holds the record number it was added with, so a record
                        ' already in the list is rejected with a message and the method exits
                        ' without adding.
                        If lvCtrl.Items.Count > 0 Then
                            For row_cnt = 0 To lvCtrl.Items.Count - 1
                                Dim item As ListViewItem = lvCtrl.Items(row_cnt)
                                If item.Tag = Int64_RecodeNo Then
                                    'すでに登録されている人物
                                    NSDMsgBox("既に同一の取引先を設定しています。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, CType(Me, IWin32Window))
                                    Exit Sub

                                End If
                            Next
                        End If

                        ' The read result is treated as a customer common-info row; its number and
                        ' name become the first and second columns, which the delete button reads
                        ' back as SubItems 0 and 1.
                        Dim Cust_Info As NSDSystemTable.NSDTbl_CustomerCommonInfo = CType(Ary_RetValue, NSDSystemTable.NSDTbl_CustomerCommonInfo)
                        Dim List_Item As ListViewItem = lvCtrl.Items.Add(Cust_Info.Str_No)
                        List_Item.SubItems.Add(Cust_Info.Str_RName)
                        ' The record number in Tag is what the duplicate check above compares
                        ' against.
                        List_Item.Tag = Int64_RecodeNo
                        '追記に更新
                        Me.NsdC_Otodoke1.Ctrl_ListView(VelveNex.NSDC_Otodoke.SyneLinIndex.ListView_OtodokeList).Tag = True
                        ' The list view's Tag set to True flags the list as changed, and the write
                        ' button is enabled so the change can be written.
                        Me.SetEnabled_WriteButton(True)
                        lvCtrl = Nothing

                    End If
                End If

            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 削除ボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_OtodokeListDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim lvCtrl As ListView
            lvCtrl = Me.NsdC_Otodoke1.Ctrl_ListView(VelveNex.NSDC_Otodoke.SyneLinIndex.ListView_OtodokeList)

            With lvCtrl
                '選択されている場合
                If (.SelectedItems Is Nothing = False) Then
                    ' Only the first selected item is removed; without a selection nothing
                    ' happens.
                    If .SelectedItems.Count <> 0 Then

                        Dim SelItem As ListViewItem = lvCtrl.SelectedItems(0)
                        Dim strMsg As String
                        strMsg = Nothing
                        ' The message shows the number and name columns exactly as the add button
                        ' filled them.
                        strMsg = "取引先№：" & SelItem.SubItems(0).Text & vbNewLine
                        strMsg = strMsg & "取引先名：" & SelItem.SubItems(1).Text & vbNewLine
                        strMsg = strMsg & vbNewLine
                        strMsg = strMsg & "をお届け先リストから削除します。" & vbNewLine
                        strMsg = strMsg & "よろしいですか？"
                        ' Button2, No, is the default, so pressing Enter keeps the item.
                        If NSDMsgBox(strMsg, MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, CType(Me, IWin32Window)) = Windows.Forms.DialogResult.Yes Then
                            SelItem.Remove()
                            ' Same change flag and write-button enabling as after an add.
                            Me.NsdC_Otodoke1.Ctrl_ListView(VelveNex.NSDC_Otodoke.SyneLinIndex.ListView_OtodokeList).Tag = True

                            Me.SetEnabled_WriteButton(True)
                            '追記に更新
                        End If
                    End If
                End If
                lvCtrl = Nothing
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' リストをクリックした場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Lv_OtodokeList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)


        Try
            Dim Bln_Select As Boolean
            Bln_Select = False

            ' The delete button is enabled only while at least one item is selected.
            With CType(sender, ListView)
                If .SelectedItems Is Nothing = True Then
                    Bln_Select = False
                Else
                    If .SelectedItems.Count = 0 Then
                        Bln_Select = False
                    Else
                        Bln_Select = True
                    End If
                End If
            End With

            ' The button is fetched by its kind together with the list view's index inside
            ' NsdC_Otodoke1.
            Me.NsdC_Otodoke1.Ctrl_Button(VelveNex.NSDC_Otodoke.NSDButtonKind.Button_OtodokeList_Delete, VelveNex.NSDC_Otodoke.SyneLinIndex.ListView_OtodokeList).Enabled = Bln_Select
        Catch ex As Exception

        End Try


    End Sub


    '-------------------------------------------------------------------------------
    '   ファンクション
    '-------------------------------------------------------------------------------
    ''' <summary>
    ''' タブコントロールの縮尺等の設定を行う
    ''' </summary>
    ''' <param name="CtrlRef_Tab">設定するタブコントロール</param>
    ''' <remarks></remarks>
    Private Sub SetTabInitInfo(ByRef CtrlRef_Tab As System.Windows.Forms.TabControl)

        Dim Cls_TagInfo As NSD_PG_TagItemSize

        Try

            ' This must run before the control's first DrawItem, because DrawItem indexes Bounds
            ' and SetBound by tab index without sizing them.
            If CtrlRef_Tab.Tag Is Nothing = True Then
                CtrlRef_Tab.Tag = New NSD_PG_TagItemSize
            End If
            Cls_TagInfo = CType(CtrlRef_Tab.Tag, NSD_PG_TagItemSize)

            With Cls_TagInfo
                ' ReDim Preserve keeps entries already recorded and appends empty ones for new
                ' pages, and zero pages leave empty arrays. Bln_SetOk is not reset here, so strip
                ' values already measured stay as they were.
                ReDim Preserve .Bounds(CtrlRef_Tab.TabPages.Count - 1)
                ReDim Preserve .SetBound(CtrlRef_Tab.TabPages.Count - 1)
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Paints the gaps around the tabs in the parent's background colour, fills each tab with its
    ''' page's BackColor, marks the selected tab and centres the text.
    ''' </summary>
    Private Sub TabControl_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Tab_Customer.DrawItem
        ' Brush from GetTabParentBackColor, created on each draw and disposed in Finally.
        Dim TmpBrush As System.Drawing.SolidBrush = Nothing

        Try
            Dim Cls_Gyoumu As System.Windows.Forms.TabControl
            Dim Int_MinusHeightAll As Integer
            Dim Fmt_Sze As System.Drawing.Size
            Dim Txt_Tab As String
            Dim Cls_TagInfo As NSD_PG_TagItemSize

            Cls_Gyoumu = CType(sender, System.Windows.Forms.TabControl)
            Txt_Tab = Cls_Gyoumu.TabPages(e.Index).Text

            '親玉の背景色を取得
            TmpBrush = GetTabParentBackColor(Cls_Gyoumu.Parent)

            '間隔分減らす
            Int_MinusHeightAll = 2

            ' Without a Tag object, measuring and the strip fill are skipped, and only the tab and
            ' its gaps are drawn with spacing 2.
            If Cls_Gyoumu.Tag Is Nothing = False Then
                Cls_TagInfo = CType(Cls_Gyoumu.Tag, NSD_PG_TagItemSize)
                With Cls_TagInfo

                    ' Spacing used by the gap fills below: 2 until a measured Int_TabWakuWidth
                    ' exists.
                    If .Int_TabWakuWidth <> -1 Then Int_MinusHeightAll = .Int_TabWakuWidth

                    '幅を全部取得する
                    If .Bln_SetOk = False Then
                        ' Each tab's bounds are recorded only on its first draw.
                        If .SetBound(e.Index) = False Then
                            '座標やサイズを記録
                            .Bounds(e.Index) = e.Bounds
                            .SetBound(e.Index) = True
                        End If

                        '最期かどうか
                        Dim Bln_Last As Boolean
                        Dim Int_TabBottom As Integer
                        Dim Int_LpCnt As Integer

                        Bln_Last = True
                        ' 99999 is a start value above any tab height, so the first recorded
                        ' height replaces it.
                        Int_TabBottom = 99999
                        ' The loop stops at the first unrecorded tab; only when every tab is
                        ' recorded is the smallest height known and measurement finished.
                        For Int_LpCnt = 0 To .SetBound.Length - 1
                            If .SetBound(Int_LpCnt) = False Then
                                Bln_Last = False
                                Exit For
                            Else
                                If Int_TabBottom > .Bounds(Int_LpCnt).Height Then
                                    Int_TabBottom = .Bounds(Int_LpCnt).Height
                                End If
                            End If
                        Next

                        If Bln_Last = True Then
                            'すでにタブが表示されている部分だけの横幅を取得する
                            Dim Int_LpEnd As Integer
                            Int_LpEnd = .Bounds.Length - 1

                            ' Example: ItemSize.Height 22 with smallest tab height 20 gives
                            ' Int_TabWakuWidth 2. A last tab at X 150 with Width 60 and spacing 2
                            ' gives Int_AfterSpaceX 212, and a control Width of 400 gives
                            ' Int_AfterSpaceWidth 188. The spacing is the one read at the start of
                            ' this draw, so it is 2 while Int_TabWakuWidth is still -1.
                            .Int_TabWakuWidth = Cls_Gyoumu.ItemSize.Height - Int_TabBottom
                            .Int_AfterSpaceX = .Bounds(Int_LpEnd).X + .Bounds(Int_LpEnd).Width + Int_MinusHeightAll
                            .Int_AfterSpaceWidth = Cls_Gyoumu.Width - .Int_AfterSpaceX
                            .Bln_SetOk = True

                        End If

                    End If

                    If .Bln_SetOk = True Then

                        ' Once measured, every draw paints the strip right of the last tab in the
                        ' parent colour, from the top to one pixel past the tab row height.
                        Dim Ret_AfterSpace As New System.Drawing.Rectangle( _
                                                                            .Int_AfterSpaceX, _
                                                                            0, _
                                                                            .Int_AfterSpaceWidth, _
                                                                            Cls_Gyoumu.ItemSize.Height + 1 _
                                                                            )

                        'タブ表示部分以外を塗りつぶす
                        e.Graphics.FillRectangle(TmpBrush, Ret_AfterSpace)


                    End If

                End With
            End If

            Fmt_Sze = Cls_Gyoumu.ItemSize

            'タブのテキストを描画
            Using FR_Brush As New SolidBrush(System.Drawing.Color.Black)
                ' Each tab is filled with its own page's BackColor so the tab matches the page
                ' under it.
                Using Tab_Back As New SolidBrush(Cls_Gyoumu.TabPages(e.Index).BackColor)
                    Using FR_Format As New System.Drawing.StringFormat

                        '背景色設定用ブラシ生成
                        '描画位置指定クラス生成
                        With FR_Format
                            ' Text is centred both ways within the tab bounds.
                            .Alignment = StringAlignment.Center
                            .LineAlignment = StringAlignment.Center
                        End With

                        'TAB部分を塗りつぶす
                        e.Graphics.FillRectangle(Tab_Back, e.Bounds)

                        ' The marker is drawn only for the selected tab while focus is on the tab
                        ' control or a control inside it; the Enter, Leave and GotFocus handlers
                        ' repaint so it follows focus changes.
                        If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) AndAlso IsActiveOk(Me.ActiveControl, CType(sender, System.Windows.Forms.Control)) = True Then
                            '選択されている場合
                            Dim Int_MinusHeight As Integer
                            Dim Ret_HaniKeisan As System.Drawing.Rectangle

                            Int_MinusHeight = 3

                            Ret_HaniKeisan = New System.Drawing.Rectangle( _
                                e.Bounds.X, _
                                e.Bounds.Y + Int_MinusHeight, _
                                e.Bounds.Size.Width, _
                                e.Bounds.Size.Height - Int_MinusHeight _
                                )

                            'ボーダー部分を描画
                            Dim Ret_Keisan As System.Drawing.Rectangle
                            Dim BrushWk_TitleForColor As System.Drawing.SolidBrush = Nothing

                            Try
                                ' A strip Int_MinusHeight (3) pixels high across the top of the
                                ' tab is filled with the system title colour.
                                Ret_Keisan = New System.Drawing.Rectangle( _
                                    e.Bounds.Location.X, _
                                    e.Bounds.Location.Y, _
                                    e.Bounds.Size.Width, _
                                    Int_MinusHeight _
                                    )
                                BrushWk_TitleForColor = New SolidBrush( _
                                    Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor)
                                e.Graphics.FillRectangle(BrushWk_TitleForColor, Ret_Keisan)
                                Ret_Keisan = Nothing
                            Catch ex As Exception

                            Finally
                                ' The brush is disposed here even when the colour lookup throws.
                                If BrushWk_TitleForColor Is Nothing = False Then
                                    BrushWk_TitleForColor.Dispose()
                                    BrushWk_TitleForColor = Nothing
                                End If
                            End Try
                        End If
                        ' Text is drawn after the fills so it stays on top of them.
                        e.Graphics.DrawString(Txt_Tab, e.Font, FR_Brush, e.Bounds, FR_Format)
                    End Using
                End Using
            End Using

            '前にラインを描画する
            If e.Bounds.Y <> 0 Then
                Dim Int_LineX As Integer
                Dim Int_LineWidth As Integer

                ' The gap above a tab that does not start at y 0 is filled in the parent colour,
                ' widened by the spacing on both sides and clamped at the left edge. For example,
                ' X 1, Width 80 and spacing 2 give X -1 and width 84, which become X 0 and width
                ' 83.
                Int_LineX = e.Bounds.X - Int_MinusHeightAll
                Int_LineWidth = e.Bounds.Width + Int_MinusHeightAll * 2

                If Int_LineX < 0 Then
                    Int_LineWidth = Int_LineWidth + Int_LineX
                    Int_LineX = 0
                End If

                ' Height runs from 0 to Bounds.Y plus the spacing, covering the row above this
                ' tab.
                Dim Ret_DrawRectangle As New System.Drawing.Rectangle(Int_LineX, 0, Int_LineWidth, e.Bounds.Y + Int_MinusHeightAll)
                e.Graphics.FillRectangle(TmpBrush, Ret_DrawRectangle)
            End If

            '単品の時は上も描画する
            If e.Index = 0 Then
                ' When the first tab does not start at x 0, the area left of it is filled from the
                ' top to its height plus the spacing plus one.
                If e.Bounds.X <> 0 Then
                    Dim Ret_DrawRectangle As New System.Drawing.Rectangle(0, 0, e.Bounds.X, e.Bounds.Height + Int_MinusHeightAll + 1)
                    e.Graphics.FillRectangle(TmpBrush, Ret_DrawRectangle)
                End If

            End If

        Catch ex As Exception

        Finally
            ' The parent-colour brush is disposed after every draw.
            TmpBrush.Dispose()
            TmpBrush = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' タブコントロールがアクティブかどうか
    ''' </summary>
    ''' <param name="ObjVal_Ctrl">選択されているコントロール</param>
    ''' <param name="CtrlVal_Tab">判断するタブコントロール</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsActiveOk(ByVal ObjVal_Ctrl As System.Windows.Forms.Control, ByVal CtrlVal_Tab As System.Windows.Forms.Control) As Boolean

        Try
            ' Walks up from the active control through Parent and returns True as soon as it
            ' reaches the tab control, or False at the top of the chain. A Nothing active control
            ' raises on .Parent, which is caught and also gives False.
            If ObjVal_Ctrl Is CtrlVal_Tab Then Return True
            If ObjVal_Ctrl.Parent Is Nothing = False Then Return IsActiveOk(ObjVal_Ctrl.Parent, CtrlVal_Tab)

        Catch ex As Exception

        End Try

        Return False

    End Function

    ''' <summary>
    ''' タブコントロールの親コントロールの背景色を取得する
    ''' </summary>
    ''' <param name="ObjVal_Object"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetTabParentBackColor(ByVal ObjVal_Object As Object) As System.Drawing.SolidBrush

        ' Every path returns a new brush that the caller must dispose; an exception yields
        ' Nothing, the function's default value.
        Try

            ' An NSDGroupBox supplies its GBBackColor; any other object gives its parent's
            ' BackColor, or its own BackColor when it has no parent.
            If ObjVal_Object Is Nothing = False AndAlso TypeOf (ObjVal_Object) Is SyneLin.NSDGroupBox Then
                Return New System.Drawing.SolidBrush(CType(ObjVal_Object, SyneLin.NSDGroupBox).GBBackColor)

            Else
                If ObjVal_Object.Parent Is Nothing = True Then
                    Return New System.Drawing.SolidBrush(ObjVal_Object.BackColor)

                Else
                    Return New System.Drawing.SolidBrush(ObjVal_Object.Parent.BackColor)
                End If

            End If

        Catch ex As Exception

        End Try

    End Function

    Private Sub Tab_Customer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tab_Customer.GotFocus

        Try

            ' Repaints so DrawItem checks IsActiveOk again and shows or hides the selected-tab
            ' marker.
            Me.Tab_Customer.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Tab_Customer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tab_Customer.Leave

        Try

            ' When focus leaves, the next repaint draws the selected tab without the marker.
            Me.Tab_Customer.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Tab_Customer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tab_Customer.Enter

        Try

            ' Entering the control or one of its children repaints with the marker shown.
            Me.Tab_Customer.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Pairs a customer kind with its data value; the kind is KIND_UNKNOWN until set.
    ''' </summary>
    Public Class NSD_PG_CustomerWriteDataInfo
        ''' <summary>種類</summary>
        Public Int_DataKind As NSDSystemTable.NSD_CUSTOMER_KIND = NSDSystemTable.NSD_CUSTOMER_KIND.KIND_UNKNOWN
        ''' <summary>データ値</summary>
        Public Obj_Data As Object = Nothing

    End Class


End Class
