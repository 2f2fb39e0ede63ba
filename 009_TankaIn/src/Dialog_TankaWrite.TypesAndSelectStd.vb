' Declares the data holders and event handlers that drive the form's help lists, its
' selection-standard combo box and the auto-price check box. SetHelpList(True) builds one
' SFrm_HelpList per table and routes them all to HelpListResultEvent, which writes the chosen
' record into Cls_InpuCommon; SetHelpList(False) detaches and disposes them. A combo selection
' switches between customer, customer-group and goods modes, shows the matching search group,
' resets the display count, picks StrCls_MyTableListName from IntCls_SourceStd and clears the
' data. The handlers share form state such as Cls_HelpList, Cls_InpuCommon and
' BlnCls_CheckBoxChange, and each one swallows its own exceptions.
Option Strict Off
Option Explicit On

Imports CYRIBEX_Customer.CYRIBEXSystemTable
Imports CYRIBEX_Customer.CYRIBEX_DenpyoDataInfo
Imports CYRIBEX_Customer.CYRIBEXInput_CheckSub
Imports CYRIBEX_Customer.CYRIBEXControlMove
Imports CYRIBEX_Customer.CYRIBEXDataFile
Imports CYRIBEX_Customer.CYRIBEXSystemTableWrite
Imports CYRIBEXTableCommon.Mdl_SystemTableCommon


Partial Public Class Dialog_TankaWrite
    Inherits System.Windows.Forms.Form

    ''' <summary>総額入力　読み込みデータ時の格納情報</summary>
    ''' <remarks>伝票入力の読み込みバックアップを必要としない為</remarks>
    Friend Class CYRIBEX_PG_DataReadWriteInfo
        Implements System.ICloneable

        ''' <summary>各テーブルCls_DataUnitの内容を取得する</summary>
        Friend Obj_ClsData() As Object
        ''' <summary>Iniファイルに記述されているDataの場所</summary>
        Friend Int_TableFileNoList() As CYRIBEXDataFile.NSD_FILE_NO
        ''' <summary>各ファイルの読み込み時の信息用（現状ファイル番号のみ必要）</summary>
        Friend Int_CtrlTableInfoList() As CYRIBEX_PG_CtrlTableInfo
        ''' <summary>商品台帳のリンク情報</summary>
        Friend Int_LinkDataInfo() As CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID

        ''' <summary>
        ''' All four arrays start as Nothing, so a caller must assign or ReDim them before indexing,
        ''' or the access throws.
        ''' </summary>
        Public Sub New()
            Obj_ClsData = Nothing
            Int_TableFileNoList = Nothing
            Int_CtrlTableInfoList = Nothing
            Int_LinkDataInfo = Nothing
        End Sub

        ''' <summary>
        ''' MemberwiseClone makes a shallow copy, so the clone and the original share the same four
        ''' array instances, and writing an element through one is seen by the other. The Object
        ''' result is narrowed implicitly because Option Strict is Off.
        ''' </summary>
        Public Function Clone() As CYRIBEX_PG_DataReadWriteInfo

            Return MemberwiseClone()

        End Function

        ''' <summary>
        ''' The explicit ICloneable member only forwards to the typed Clone, so both calls return
        ''' the same kind of shallow copy.
        ''' </summary>
        Private Function System_ICloneable_Clone() As Object Implements System.ICloneable.Clone

            Return Clone()

        End Function

    End Class

#Region "フォーム内ヘルプリスト用変数"
#End Region

#Region "フォームロード・クローズ"

    ''' <summary>商品台帳入力コントロール管理用情報</summary>
    ''' <remarks>商品台帳入力用</remarks>
    Friend Enum CYRIBEX_PG_CtrlTableInfo
        ''' <summary>
        ''' -1 stands for no table. Table_CustomerCommonInfo, Table_GoodsCommonInfo and MaxIndex all
        ''' equal 0, so these three names compare equal by value.
        ''' </summary>
        Table_Unknown = -1
        '-------------------
        '商品台帳内全テーブル
        '-------------------
        Table_CustomerCommonInfo = 0
        Table_GoodsCommonInfo = 0
        MaxIndex = 0
    End Enum

    '検索用のテキストボックスをまとめた物

    '------------------------------------------------------------
    '倍率用変数

    'フォーム用ヘルプリストクラス
    '------------------------------------------------------------


    ''' <summary>設定情報ファイル内のファイル読込情報格納</summary>
    ''' <remarks></remarks>
    Public Class CYRIBEX_PG_SettingInfo

        ''' <summary>
        ''' Only Int_SelectNo is reset in the constructor. Int_DataFileStyle keeps its enum's zero
        ''' value.
        ''' </summary>
        Public Int_SelectNo As Integer
        Public Int_DataFileStyle As CYRIBEX_DenpyoDataInfo.NSD_DenpyouSettingFileInfo.NSD_DENPYOU_READ_DATA_FILE_STYLE

        Public Sub New()

            Int_SelectNo = 0

        End Sub

    End Class

    ''' <summary>ボタン設定用情報構造体</summary>
    Public Class CYRIBEX_PG_MaintenanceCtrlSettingInfo

        Public Int_CStyle As CYRIBEXControlMove.NSD_CM_Ctrl_Style
        Public Cls_DKind As CYRIBEX_DenpyoDataInfo.NSD_OneTableCtrlInfo
        Public Ctrl_TabPage As System.Windows.Forms.TabPage
        Public Int_MIndex As Integer
        Public Int_TxtBoxIndex As Integer
        Public Int_CheckBoxIndex As Integer
        Public Int_CmbBoxIndex As Integer
        Public Int_SkipGroupNo As Integer
        Public Int_SIndex As Integer

        ''' <summary>
        ''' Every index starts at 0 except Int_SkipGroupNo, whose -1 keeps an unset skip group apart
        ''' from group 0.
        ''' </summary>
        Public Sub New()

            Int_CStyle = CYRIBEXControlMove.NSD_CM_Ctrl_Style.Style_TextBox
            Cls_DKind = Nothing
            Ctrl_TabPage = Nothing
            Int_MIndex = 0
            Int_TxtBoxIndex = 0
            Int_CheckBoxIndex = 0
            Int_CmbBoxIndex = 0
            Int_SkipGroupNo = -1
            Int_SIndex = 0

        End Sub

    End Class

    '''=========================================================
    ''' <summary>各ヘルプリスト(SFrm_Helplist)の設定をする。</summary>
    ''' <param name="BlnVal_Set">True:SFrm_Helplistの作成と設定 False:SFrm_Helplistの終了処理</param>
    ''' <remarks></remarks>
    '''=========================================================
    Private Sub SetHelpList(ByVal BlnVal_Set As Boolean)
        ' The loop variable is typed as TableNo so that it can index Cls_HelpList directly and be
        ' passed to the table-name lookups.
        Dim IntLoc_TableNo As CYRIBEXSystemTable.TableNo
        Dim IntLoc_Cnt As Integer

        Try
            Select Case BlnVal_Set
                ' Teardown removes the handler before Dispose so that a disposed list can no
                ' longer call HelpListResultEvent. Setting the array to Nothing makes a second
                ' call with False do nothing.
                Case False
                    If Cls_HelpList IsNot Nothing Then
                        For IntLoc_Cnt = 0 To Cls_HelpList.Length - 1
                            ' The null check is required because the server and client management
                            ' slots are never filled in the True branch.
                            If Cls_HelpList(IntLoc_Cnt) IsNot Nothing Then
                                RemoveHandler Cls_HelpList(IntLoc_Cnt).Event_HelpListResult, AddressOf HelpListResultEvent
                                Cls_HelpList(IntLoc_Cnt).Dispose()
                                Cls_HelpList(IntLoc_Cnt) = Nothing
                            End If
                        Next
                        Cls_HelpList = Nothing
                    End If

                Case True
                    ' ReDim takes an upper bound, so the array gets MaxIndex + 1 slots and each
                    ' TableNo value is its own index.
                    ReDim Cls_HelpList(CYRIBEXSystemTable.TableNo.MaxIndex)
                    For IntLoc_TableNo = CYRIBEXSystemTable.TableNo.Tbl_ServerKanri To CYRIBEXSystemTable.TableNo.MaxIndex
                        Select Case IntLoc_TableNo
                            ' These two management tables get no help list, and their slots stay
                            ' Nothing.
                            Case CYRIBEXSystemTable.TableNo.Tbl_ServerKanri,
                                 CYRIBEXSystemTable.TableNo.Tbl_ClientKanri
                            Case Else
                                Cls_HelpList(IntLoc_TableNo) = New SFrm_HelpList
                                With Cls_HelpList(IntLoc_TableNo)
                                    ' The title is the table name with "台帳" removed and "一覧"
                                    ' appended, so a name of the form "X台帳" becomes "X一覧".
                                    .Title = ClsPub_DataFile.UseTableName(IntLoc_TableNo).ToString().Replace("台帳", "") & "一覧"
                                    .FileInfo = ClsPub_DataFile.GetFileInfo(ClsPub_DataFile.UseTableName(IntLoc_TableNo).Name)
                                    ' MultiSelect is False, which matches HelpListResultEvent
                                    ' reading only the first search key.
                                    .SearchInfoNo = 0
                                    .MultiSelect = False
                                    .UseKind = False
                                    .FontSizeRate = SngCls_FontRate
                                    ' Every list raises the same handler, which uses the sender's
                                    ' TableNo to tell the tables apart.
                                    AddHandler .Event_HelpListResult, AddressOf HelpListResultEvent
                                End With
                        End Select
                    Next
            End Select
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "情報格納用"


    Public Class CYRIBEX_PG_TagItemSize
        Public Bln_SetOk As Boolean
        Public SetBound() As Boolean
        Public Bounds() As Rectangle
        Public Int_TabWakuWidth As Integer
        Public Int_AfterSpaceX As Integer
        Public Int_AfterSpaceWidth As Integer
        Public Sng_Height As Single

        Public Sub New()
            Bln_SetOk = False

            Int_TabWakuWidth = -1
            Int_AfterSpaceX = -1
            Int_AfterSpaceWidth = -1
            Sng_Height = -1

        End Sub

    End Class

#End Region

#Region "各テキストボックスイベント"

    ''' <summary>テキストボックスへの入力内容修正情報</summary>
    ''' <remarks>総額での入力時、変更管理ボタンなど</remarks>
    Public Class CYRIBEX_PG_Text_MaintenanceInfo

        ''' <summary>コントロールの種類</summary>
        Public Int_CtrlStyle As CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
        ''' <summary>何項目目なのかの連番</summary>
        Public Int_ItemIndex As Integer
        ''' <summary>テキストボックス上にあるテキスト連番</summary>
        Public Int_TextIndex As Integer
        ''' <summary>対象項目の全変更テキストがあるか</summary>
        Public Cls_TextList As ArrayList
        ''' <summary>対象項目の全変更コントロールがあるか</summary>
        Public Cls_CtrlList As ArrayList
        ''' <summary>対象項目の変更対象アイテム</summary>
        Public Cls_Item As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item

        Public Sub New()

            Int_CtrlStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_Nothing
            Int_ItemIndex = -1
            Int_TextIndex = -1
            Cls_TextList = Nothing
            Cls_CtrlList = Nothing
            Cls_Item = Nothing

        End Sub

    End Class

#Region "SFrm_Helplist関連"
    '------------------------------------------------------------
    '機能：SFrm_Helplistが入力されたときに実行するイベント
    '------------------------------------------------------------
    Private Sub HelpListResultEvent(ByVal sender As Object, ByVal e As SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE)
        Dim Int64Loc_RecodeNo As Long
        Dim IntLoc_Index As Integer
        Dim IntLoc_Style As Integer
        Dim IntLoc_TableNo As CYRIBEXSystemTable.TableNo

        Try
            Select Case e
                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_OK
                    ' Defaults are set before the sender is read, so the call below always gets
                    ' defined values.
                    IntLoc_TableNo = CYRIBEXSystemTable.TableNo.Tbl_ServerKanri
                    IntLoc_Style = 0
                    Int64Loc_RecodeNo = 0
                    IntLoc_Index = 0

                    With DirectCast(sender, SFrm_HelpList)
                        IntLoc_TableNo = .TableNo
                        ' MainTableNo is first set to the list's own table and then replaced by
                        ' LinkSourceTableNo when that value is not -1. IntLoc_TableNo, which is
                        ' passed to SetData_AnyCtrl, always stays the list's own table.
                        Cls_InpuCommon.MainTableNo = IntLoc_TableNo
                        If .LinkSourceTableNo <> -1 Then
                            Cls_InpuCommon.MainTableNo = .LinkSourceTableNo
                        End If
                        ' Only the record number of the first search key is used, because the
                        ' lists are built single-select.
                        Int64Loc_RecodeNo = .SearchKeyList(0).Int64_RecodeNo
                        IntLoc_Index = CType(.Caller, CYRIBEXTextBox).IndexNo
                        IntLoc_Style = CType(.Caller, CYRIBEXTextBox).StyleNo
                        ' A StyleNo of -1 is mapped to style 0 before the value is passed on.
                        If IntLoc_Style = -1 Then
                            IntLoc_Style = 0
                        End If
                        ' OneCtrlInfo is set from the caller's ParentInfo before SetData_AnyCtrl
                        ' runs, so the data is written against the control that opened the list.
                        Cls_InpuCommon.OneCtrlInfo = CType(.Caller, CYRIBEXTextBox).ParentInfo
                    End With

                    Cls_InpuCommon.SetData_AnyCtrl(Int64Loc_RecodeNo, IntLoc_TableNo, IntLoc_Style, IntLoc_Index, -1)

                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_Cancel

            End Select

            ' Caller is cleared for both OK and Cancel. Any exception earlier in the handler skips
            ' this reset, for example a Caller that is not a CYRIBEXTextBox.
            DirectCast(sender, SFrm_HelpList).Caller = Nothing
        Catch ex As Exception

        End Try
    End Sub

    '''=========================================================
    ''' <summary>
    ''' 各テキストボックスのEnterイベントで背景色と文字色の設定をする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '''=========================================================
    Private Sub Cmb_SelectStd_GotFocus(sender As Object, e As System.EventArgs) Handles Cmb_SelectStd.GotFocus
        ' GotFocus applies the configured input colours, and LostFocus sets them back to the
        ' window colour and black. The two handlers work as a pair.
        Try
            With DirectCast(sender, System.Windows.Forms.ComboBox)
                .BackColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
            End With
            Lbl_SelectStd.ForeColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_SelectStd_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Cmb_SelectStd.SelectedIndexChanged
        Try
            ' The logic sits in a separate Sub so that it can run outside the event. This wrapper
            ' only adds the exception guard.
            Cmb_SelectStd_SelectedIndexChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_SelectStd_SelectedIndexChanged_Sub()
        Try
            ' With nothing selected, for example while the combo is cleared, the method exits
            ' before any control is changed.
            If Cmb_SelectStd.SelectedItem Is Nothing Then
                Exit Sub

            End If


            Dim BlnLoc_CtrlEnabled As Boolean = False
            Dim BlnLoc_GroupEnabled As Boolean = False

            ' Every combo item must be an NSD_PG_SELECT_STD_INFO, or the cast throws and the whole
            ' switch is skipped by the Catch.
            Dim StrLoc_Item As SFrm_Tanka.NSD_PG_SELECT_STD_INFO = DirectCast(Cmb_SelectStd.SelectedItem, SFrm_Tanka.NSD_PG_SELECT_STD_INFO)
            With StrLoc_Item
                ' Customer and goods modes set the search keys for their own table and show
                ' GB_Search. Customer-group mode shows GB_CustomerGp instead and sets no search
                ' keys. Any other style leaves both flags False, which hides both groups.
                Select Case .Int_Style
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                        Lbl_SelectName.Text = "取引先名："
                        SetSearchKeyName(CYRIBEXSystemTable.TableNo.Tbl_CustomerCommonInfo)
                        BlnLoc_CtrlEnabled = True
                        BlnLoc_GroupEnabled = False
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                        Lbl_SelectName.Text = "取引先グループ名："
                        BlnLoc_CtrlEnabled = False
                        BlnLoc_GroupEnabled = True
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                        Lbl_SelectName.Text = "商品名："
                        SetSearchKeyName(CYRIBEXSystemTable.TableNo.Tbl_GoodsCommonInfo)
                        BlnLoc_CtrlEnabled = True
                        BlnLoc_GroupEnabled = False

                End Select

                With Lbl_SelectNameValue
                    ' The value label is placed 2 pixels to the right of the name label, using
                    ' that label's width after its text has just changed.
                    .Left = Lbl_SelectName.Left + Lbl_SelectName.Width + 2
                    .Text = Nothing
                End With
                ' Refresh repaints the new label text and position before the group boxes are
                ' shown or hidden.
                Refresh()
                GB_Search.Enabled = BlnLoc_CtrlEnabled
                GB_Search.Visible = BlnLoc_CtrlEnabled
                GB_CustomerGp.Enabled = BlnLoc_GroupEnabled
                GB_CustomerGp.Visible = BlnLoc_GroupEnabled


                Select Case .Int_Style
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer,
                         NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                        ' The display counter goes back to 0, and the maximum label is set from
                        ' the count of USE_OK records in Cls_FileInfo.
                        With NUD_DispData
                            .Value = 0
                            SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Cls_FileInfo, CYRIBEXDataFile.NSD_DATA_USE_KIND.USE_OK))
                        End With

                        ' The list name depends on IntCls_SourceStd, not on the new selection. A
                        ' source of Customer gives the goods table name without "台帳", a source of
                        ' Goods gives the customer table name, and any other source leaves
                        ' StrCls_MyTableListName unchanged.
                        Select Case IntCls_SourceStd
                            Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer
                                StrCls_MyTableListName = ClsPub_Table.TableName.Tbl_GoodsCommonInfo.Replace("台帳", "")
                            Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                                StrCls_MyTableListName = ClsPub_Table.TableName.Tbl_CustomerCommonInfo.Replace("台帳", "")
                        End Select

                        ' Focus goes to the first search box, which GB_Search has just made
                        ' visible and enabled.
                        Cls_SearchTextBox(0).SetTextBox.Focus()
                    Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                        Txt_GroupNo.Focus()

                End Select

            End With

            ' Switching mode clears the loaded data, and GB_Tanka is disabled in every mode.
            ClearData(True)

            GB_Tanka.Enabled = False
        Catch ex As Exception

        End Try


    End Sub
    Private Sub Cmb_SelectStd_LostFocus(sender As Object, e As System.EventArgs) Handles Cmb_SelectStd.LostFocus
        Try
            With DirectCast(sender, System.Windows.Forms.ComboBox)
                .BackColor = SystemColors.Window
            End With
            Lbl_SelectStd.ForeColor = Color.Black

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "チェックボックス変更時の処理"

#Region "総額のオートボタン"
    ''' <summary>
    ''' Only the Up key is handled here, and only in customer-group mode, where it sends focus back
    ''' to the group-number box. In customer and goods modes the key keeps its default behaviour.
    ''' </summary>
    Private Sub Chk_GenTanka_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Chk_GenTanka.PreviewKeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Up
                    '---------------------------------------------
                    '取引先グループなら、グループにフォーカスを移す
                    '---------------------------------------------
                    With DirectCast(Cmb_SelectStd.SelectedItem, SFrm_Tanka.NSD_PG_SELECT_STD_INFO)
                        Select Case .Int_Style
                            Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Customer,
                             NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_Goods
                                Return
                            Case NSDTbl_Tanka.NSD_TANKA_DATA_STYLE.Style_CustomerGroup
                            Case Else
                                Return
                        End Select
                    End With
                    Txt_GroupNo.Focus()
                    ' Setting IsInputKey makes the form treat Up as input for this control, so the
                    ' form's arrow-key navigation does not override the Focus call above.
                    e.IsInputKey = True
            End Select

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Chk_GenTanka_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_GenTanka.CheckedChanged
        Try
            Chk_GenTanka_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Chk_GenTanka_CheckedChanged_Sub()
        Try

            ' The five price boxes always follow the check state, whichever code changed Checked.
            Dim BlnLoc_Enable As Boolean = Chk_GenTanka.Checked
            Txt_GenTanka1.Enabled = BlnLoc_Enable
            Txt_GenTanka2.Enabled = BlnLoc_Enable
            Txt_GenTanka3.Enabled = BlnLoc_Enable
            Txt_GenTanka4.Enabled = BlnLoc_Enable
            Txt_GenTanka5.Enabled = BlnLoc_Enable

            ' The write button is only ever enabled here, and only while BlnCls_CheckBoxChange is
            ' True. When the flag is False, the button's state is left as it was.
            If BlnCls_CheckBoxChange = True Then
                SetEnabled_WriteButton(True)
            End If

        Catch ex As Exception

        End Try
    End Sub
#End Region

#End Region

#End Region

End Class
