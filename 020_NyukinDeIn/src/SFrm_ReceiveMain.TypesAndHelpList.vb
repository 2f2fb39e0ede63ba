' Sets up and tears down two per-table arrays of helper windows, and sends a help-list selection
' back into the shared input helper Cls_InpuCommon. Each setup method takes a flag: False disposes
' every entry and sets the array to Nothing, and True allocates a fresh array indexed by table
' number and fills slots for most tables. Help lists are subscribed to HelpListResultEvent when
' created and unsubscribed when released, so teardown should go through SetHelpList(False). Any
' exception ends a method quietly, leaving arrays filled only as far as the loop got.
Option Strict Off
Option Explicit On

Imports NSD_Ctrl
Imports NSD_Ctrl.NSD_TextBox
Imports NSD_Ctrl.NSD_PG_CtrlInfo
Imports GalvoDex.NSD_PG_CtrlInfo
Imports NSD_Ctrl.NSD_DataGrid
Imports GalvoDex.NSD_DenpyoDataInfo
Imports GalvoDex.NSD_Kanri2

Partial Public Class SFrm_ReceiveMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index fields start at -1 and lists at Nothing, so a new instance points at no item and no
    ''' text box.
    ''' </summary>
    Public Class NSD_PG_Text_MaintenanceInfo
        Public Int_CtrlStyle As NSD_D_DDI_ITEM_CTRL_STYLE = NSD_D_DDI_ITEM_CTRL_STYLE.Style_Nothing
        Public Int_ItemIndex As Int32 = -1
        Public Int_TextIndex As Int32 = -1
        Public Cls_TextList As ArrayList = Nothing
        Public Cls_CtrlList As ArrayList = Nothing
        Public Cls_Item As NSD_DDI_DCI_Item = Nothing
    End Class

    Public Class NSD_PG_SettingInfo
        Public Int_SelectNo As Int32 = 0
        Public Int_DataFileStyle As NSD_DenpyouSettingFileInfo.NSD_DENPYOU_READ_DATA_FILE_STYLE
    End Class

    Public Class NSD_PG_MaintenanceCtrlSettingInfo
        Public Int_CStyle As NSDControlMove.NSD_CM_Ctrl_Style = NSDControlMove.NSD_CM_Ctrl_Style.Style_TextBox
        Public Cls_DKind As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo = Nothing
        Public Ctrl_TabPage As TabPage = Nothing
        Public Int_MIndex As Int32 = 0
        Public Int_TxtBoxIndex As Int32 = 0
        Public Int_CheckBoxIndex As Int32 = 0
        Public Int_CmbBoxIndex As Int32 = 0
        Public Int_SkipGroupNo As Int32 = -1
        Public Int_SIndex As Int32 = 0
    End Class

    ''' <summary>
    ''' SetBound and Bounds are not allocated here, Bln_SetOk starts False, and the size fields
    ''' start at -1.
    ''' </summary>
    Public Class NSD_PG_TagItemSize
        Public Bln_SetOk As Boolean = False
        Public SetBound() As Boolean
        Public Bounds() As Rectangle
        Public Int_TabWakuWidth As Int32 = -1
        Public Int_AfterSpaceX As Int32 = -1
        Public Int_AfterSpaceWidth As Int32 = -1
        Public Sng_Height As Single = -1
    End Class

#Region " コントロール・インスタンス生成処理 "

    ''' <summary>
    ''' Tables ServerKanri, ClientKanri and UriageDenpyou get no entry. CustomerCommonInfo gets
    ''' SFrm_CustomerMain, and the remaining tables in the loop get SFrm_WriteMain.
    ''' </summary>
    Private Sub SetOtherFormInfo(ByVal BlnVal_Set As Boolean)

        Const IN_SET As Boolean = True
        Dim Tbl_Cnt As NSDSystemTable.TableNo
        Dim Int_Cnt As Int32

        Try

            If BlnVal_Set = False Then
                If Cls_OtherForm Is Nothing = False Then
                    ' Skipped tables leave Nothing slots, so each slot is checked before it is
                    ' disposed.
                    For Int_Cnt = 0 To Cls_OtherForm.Length - 1
                        If Cls_OtherForm(Int_Cnt) Is Nothing = True Then Continue For

                        If Cls_OtherForm(Int_Cnt).Cls_Form Is Nothing = False Then
                            Cls_OtherForm(Int_Cnt).Cls_Form.Dispose()
                            Cls_OtherForm(Int_Cnt).Cls_Form = Nothing
                        End If
                        Cls_OtherForm(Int_Cnt) = Nothing
                    Next
                    Cls_OtherForm = Nothing
                End If
                Exit Sub
            Else
                If BlnVal_Set = IN_SET Then
                    ' A VB upper bound of MaxIndex gives MaxIndex+1 slots, so a TableNo value
                    ' indexes its slot directly.
                    Cls_OtherForm = New NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo(NSDSystemTable.TableNo.MaxIndex) {}
                End If

            End If
            For Tbl_Cnt = NSDSystemTable.TableNo.Tbl_ServerKanri To NSDSystemTable.TableNo.MaxIndex Step 1

                Select Case Tbl_Cnt
                    Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri, NSDSystemTable.TableNo.Tbl_UriageDenpyou

                    Case Else
                        Cls_OtherForm(Tbl_Cnt) = New NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo()


                        With Cls_OtherForm(Tbl_Cnt)

                            .Int_Form_TableNo = Tbl_Cnt

                            Select Case Tbl_Cnt
                                Case NSDSystemTable.TableNo.Tbl_CustomerCommonInfo
                                    ' When BlnCls_CallOtherInput is True, the entry still exists
                                    ' with its table number but Cls_Form stays Nothing, so callers
                                    ' must check Cls_Form before use.
                                    If BlnCls_CallOtherInput = False Then .Cls_Form = New SFrm_CustomerMain()
                                Case Else
                                    .Cls_Form = New SFrm_WriteMain()
                            End Select
                        End With
                End Select
            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds one help-list window per table except ServerKanri and ClientKanri, and wires each
    ''' one's result event to HelpListResultEvent.
    ''' </summary>
    Private Sub SetHelpList(ByVal BlnVal_Set As Boolean)

        Const IN_SET As Boolean = True
        Dim Tbl_Cnt As NSDSystemTable.TableNo
        Dim Int_Cnt As Int32

        Try

            If BlnVal_Set = False Then
                If Cls_HelpList Is Nothing = False Then
                    For Int_Cnt = 0 To Cls_HelpList.Length - 1
                        If Cls_HelpList(Int_Cnt) Is Nothing = False Then
                            ' The handler is removed before Dispose so the released window keeps
                            ' no reference back to this form.
                            RemoveHandler Cls_HelpList(Int_Cnt).Event_HelpListResult, AddressOf HelpListResultEvent
                            Cls_HelpList(Int_Cnt).Dispose()
                            Cls_HelpList(Int_Cnt) = Nothing
                        End If
                    Next
                    Cls_HelpList = Nothing
                End If
                Exit Sub
            Else
                If BlnVal_Set = IN_SET Then
                    Cls_HelpList = New SFrm_HelpList(NSDSystemTable.TableNo.MaxIndex) {}
                End If

            End If
            For Tbl_Cnt = NSDSystemTable.TableNo.Tbl_ServerKanri To NSDSystemTable.TableNo.MaxIndex Step 1

                Select Case Tbl_Cnt
                    Case NSDSystemTable.TableNo.Tbl_ServerKanri, NSDSystemTable.TableNo.Tbl_ClientKanri

                    Case Else
                        Cls_HelpList(Tbl_Cnt) = New SFrm_HelpList()

                        With Cls_HelpList(Tbl_Cnt)
                            'タイトル文字列を取得
                            .Title = Mdl_Common.ClsPub_DataFile.UseTableName(Tbl_Cnt).ToString().Replace("台帳", "") & "一覧"
                            ' File information is looked up by the same table name, so the title
                            ' and the data source stay matched.
                            .FileInfo = Mdl_Common.ClsPub_DataFile. _
                                GetFileInfo(Mdl_Common.ClsPub_DataFile.UseTableName(Tbl_Cnt).Name)

                            .SearchInfoNo = 0
                            ' Single selection, which is why the result handler reads only the
                            ' first search key.
                            .MultiSelect = False
                            .UseKind = False
                            .FontSizeRate = SngCls_FontRate
                            AddHandler .Event_HelpListResult, AddressOf HelpListResultEvent
                        End With

                End Select
            Next

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region " データグリッドヘルプイベント処理 "

    ''' <summary>
    ''' Only Style_OK loads data. The main table number comes from the calling text box's TableInfo,
    ''' and LinkSourceTableNo replaces it unless it is -1. The record number, the text box index and
    ''' the grid style are then passed to SetData_AnyCtrl. Cancel loads nothing.
    ''' </summary>
    Private Sub HelpListResultEvent(ByVal sender As Object, ByVal e As SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE)

        Dim Int64_DenpMainNo As Int64
        Dim Int32_DenpMainInputID As Int32
        Dim Int32_MainTableNo As NSDSystemTable.TableNo
        Dim Int32_DGrid_StyleNo As Int32

        Try

            Select Case e

                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_OK

                    Int32_MainTableNo = NSDSystemTable.TableNo.Tbl_ServerKanri
                    Int32_DGrid_StyleNo = 0
                    Int64_DenpMainNo = 0
                    Int32_DenpMainInputID = 0

                    With CType(sender, SFrm_HelpList)
                        Int32_MainTableNo = .TableNo
                        ' Caller must be an NSDTextBox whose TableInfo is an NSD_PG_TableInfo. If
                        ' the cast fails, the exception skips the rest, including clearing Caller.
                        Cls_InpuCommon.MainTableNo = CType(CType(.Caller, NSDTextBox).TableInfo, NSD_PG_TableInfo).TableNo
                        If .LinkSourceTableNo <> -1 Then
                            Cls_InpuCommon.MainTableNo = .LinkSourceTableNo
                        End If
                        ' Only the first search key is read, which matches the single-selection
                        ' setting in SetHelpList.
                        Int64_DenpMainNo = .SearchKeyList(0).Int64_RecodeNo
                        Int32_DenpMainInputID = CType(.Caller, NSDTextBox).IndexNo
                        Int32_DGrid_StyleNo = CType(.Caller, NSDTextBox).StyleNo

                        ' A text box with StyleNo -1 is treated as style 0. For example, -1
                        ' becomes 0, while 2 stays 2.
                        If Int32_DGrid_StyleNo = -1 Then Int32_DGrid_StyleNo = 0
                        Cls_InpuCommon.OneCtrlInfo = CType(.Caller, NSDTextBox).ParentInfo
                    End With

                    Cls_InpuCommon.SetData_AnyCtrl(Int64_DenpMainNo, Int32_MainTableNo, _
                                    Int32_DGrid_StyleNo, Int32_DenpMainInputID, -1)
                    '** ﾃｰﾌﾞﾙNoを入れているのはチェック用

                Case SFrm_HelpList.NSD_HELPLIST_RESULT_STYLE.Style_Cancel


            End Select
            ' Clearing Caller after both OK and Cancel drops the link to the text box, so the next
            ' caller of the reused help list starts clean.
            CType(sender, SFrm_HelpList).Caller = Nothing

        Catch ex As Exception

        End Try

    End Sub 'CallBackイベント発生関数


#End Region

End Class
