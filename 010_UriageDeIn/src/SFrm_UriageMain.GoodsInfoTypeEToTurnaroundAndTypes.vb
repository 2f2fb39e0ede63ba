' Fills the text boxes of one detail row on the sales slip from three kinds of goods record
' (TypeE, Sports, Turnaround), and refreshes the form on a timer while update suppression is
' active. Each fill method reads a layout index from the system table and counts the slip and
' detail text boxes. It then walks a fixed field sequence, turning each field into an absolute
' control number and running the lost-focus handler after each write. The timer tick and
' SetFormRefresh share the shared begin-update counter, and the refresh is marshalled onto the UI
' thread. The nested classes and enums hold settings, movement, sizing and kind selectors used
' elsewhere in the form.
Imports Uriage_DeIn.NSD_DenpyoDataInfo
Imports Uriage_DeIn.NSDControlMove
Imports Uriage_DeIn.NSDStructure
Imports Uriage_DeIn.NSDSystemTable
Imports Uriage_DeIn.NSDSystemTableWrite
Imports NSDClass

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shared by every instance of the form; while it is above zero, the timer tick and
    ''' SetFormRefresh briefly end and restart form update suppression, and this file only reads it.
    ''' </summary>
    Private Shared IntCls_BeginUpDateCount As Integer

    ''' <summary>
    ''' Writes six TypeE fields into row IntVal_GyouNo: code, name, KataBan, MeisaiCheck and Tekiyo
    ''' from the goods record, and Tanka from the common record. A Nothing common record throws at
    ''' the last field, and the empty Catch ends the method with the first five fields already
    ''' written.
    ''' </summary>
    Private Sub SetControl_GoodsInfo_Type_E(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                           ByVal IntVal_GyouNo As Integer, _
                                           ByVal ClsVal_GoodsInfo As NSDTbl_GoodsTypeEInfo, _
                                           ByVal ClsVal_GoodsCommonInfo As NSDTbl_GoodsCommonInfo)
        Try
            ' Layout index 7 is shared by both table lookups and equals D_TypeE in
            ' NSD_PG_DenpyouKind_Cmb_Style below, so the slip kind and the layout stay aligned.
            Const Const_SystemTableIndex As Integer = 7
            Const Const_DenpyoTable_K As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

            '１行あたり(同参照種内)の展開する計数値を設定
            Const Const_DenpyoTable As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai


            ' Maps each NSD_Uriage_Meisai_TypeE_Info_TextIndex value to the control number it has
            ' in the first detail row of this layout.
            Dim ClsPub_SystemTableIndex_M As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(Const_DenpyoTable, Const_SystemTableIndex)
            Dim IntLocal_T_HeadFootItemMaxCount As Integer
            Dim IntLocal_D_HeadFootItemMaxCount As Integer
            ' Text boxes of the slip header and footer, which come before all detail rows in
            ' Cls_TextBox, so their count is a fixed offset.
            IntLocal_D_HeadFootItemMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Const_DenpyoTable_K, _
                                                                                   Const_SystemTableIndex, _
                                                                                   NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                   NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Text boxes per detail row; multiplied by the row number it becomes the stride from
            ' row 0 to the requested row.
            IntLocal_T_HeadFootItemMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Const_DenpyoTable, _
                                                                                   Const_SystemTableIndex, _
                                                                                   NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                   NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntLocal_M_StartNo As Integer = 0
            Dim CtrlNo As Integer = 0

            ' Placeholder only: every case that reaches the lookup below assigns CIndex_M first.
            Dim CIndex_M As NSD_Uriage_Meisai_TypeE_Info_TextIndex = NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_DAtamagaki_LinkNo

            Dim ClsLocal_GoodsCode As NSDSystemTable.NSDTbl_GoodsTypeEInfo = ClsVal_GoodsInfo
            ' An empty record lets the loop read fields without a null reference when no goods
            ' record was passed.
            If ClsLocal_GoodsCode Is Nothing Then
                ClsLocal_GoodsCode = New NSDTbl_GoodsTypeEInfo
            End If
            ' IntLocal_M_StartNo picks the field on each pass, and Case Else ends the loop after
            ' the last one. The case order is the order the boxes are written and their lost-focus
            ' handlers run.
            While True
                Dim Str_SetValue As String = Nothing
                Select Case IntLocal_M_StartNo
                    Case 0
                        CIndex_M = NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GoodsCode
                        Str_SetValue = ClsLocal_GoodsCode.Str_Code
                    Case 1
                        CIndex_M = NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_GoodsName
                        Str_SetValue = ClsLocal_GoodsCode.Str_HinName
                    Case 2
                        CIndex_M = NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_KataBan
                        Str_SetValue = ClsLocal_GoodsCode.Str_KataBan
                    Case 3
                        CIndex_M = NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_MeisaiCheck
                        Str_SetValue = ClsLocal_GoodsCode.Str_MeisaiCheck
                    Case 4
                        CIndex_M = NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Tekiyo
                        Str_SetValue = ClsLocal_GoodsCode.Str_MeisaiTekiyou
                    Case 5
                        CIndex_M = NSD_Uriage_Meisai_TypeE_Info_TextIndex.Txt_Tanka
                        Str_SetValue = ClsVal_GoodsCommonInfo.Str_Tanka1
                    Case Else
                        Exit While
                End Select

                ' For example, a base number of 3 with 40 header/footer boxes, 12 boxes per row
                ' and row 2 gives 3 + 40 + 12 * 2 = 67.
                CtrlNo = ClsPub_SystemTableIndex_M.Items(CIndex_M)
                CtrlNo += (IntLocal_D_HeadFootItemMaxCount + IntLocal_T_HeadFootItemMaxCount * IntVal_GyouNo)
                ' Null or empty values leave the box untouched, so text already in it stays.
                If Not String.IsNullOrEmpty(Str_SetValue) Then
                    ClsRef_DKind.Cls_TextBox(CtrlNo).SetTextBox.Text = Str_SetValue
                    ' Runs the same lost-focus processing a user's edit would trigger, so whatever
                    ' that handler derives from the box also happens for the filled value.
                    TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(CtrlNo))
                End If

                ' Advancing past the last case reaches Case Else, which is the only way out of the
                ' loop.
                IntLocal_M_StartNo += 1
            End While
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps as the TypeE fill, with layout index 8 and eleven fields: name, HinBan, Kikaku,
    ''' four sizes, unit, Kuran into Txt_Space, MeisaiBikou, then Tanka1 from the common record. A
    ''' Nothing common record throws only at the final step.
    ''' </summary>
    Private Sub SetControl_GoodsInfo_Sports(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                           ByVal IntVal_GyouNo As Integer, _
                                           ByVal ClsVal_GoodsInfo As NSDTbl_GoodsSportsInfo, _
                                           ByVal ClsVal_GoodsCommonInfo As NSDTbl_GoodsCommonInfo)
        Try
            ' Equals D_Sports in NSD_PG_DenpyouKind_Cmb_Style, and is used for both the slip and
            ' the detail table lookups.
            Const Const_SystemTableIndex As Integer = 8
            Const Const_DenpyoTable_K As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

            '１行あたり(同参照種内)の展開する計数値を設定
            Const Const_DenpyoTable As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai


            ' Uses the Sports control-index map, whose base numbers differ from the TypeE layout,
            ' so the enum type and layout index must change together.
            Dim ClsPub_SystemTableIndex_M As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(Const_DenpyoTable, Const_SystemTableIndex)
            Dim IntLocal_T_HeadFootItemMaxCount As Integer
            Dim IntLocal_D_HeadFootItemMaxCount As Integer
            IntLocal_D_HeadFootItemMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Const_DenpyoTable_K, _
                                                                                   Const_SystemTableIndex, _
                                                                                   NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                   NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLocal_T_HeadFootItemMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Const_DenpyoTable, _
                                                                                   Const_SystemTableIndex, _
                                                                                   NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                   NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntLocal_M_StartNo As Integer = 0
            Dim CtrlNo As Integer = 0

            Dim CIndex_M As NSD_Uriage_Meisai_Sports_Info_TextIndex = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_DAtamagaki_LinkNo

            Dim ClsLocal_GoodsCode As NSDSystemTable.NSDTbl_GoodsSportsInfo = ClsVal_GoodsInfo
            ' An empty record keeps the field reads from failing when no Sports goods record is
            ' supplied.
            If ClsLocal_GoodsCode Is Nothing Then
                ClsLocal_GoodsCode = New NSDTbl_GoodsSportsInfo
            End If
            ' Cases 0 to 10 write in sequence, and Case 11 falls to Case Else and exits.
            While True
                Dim Str_SetValue As String = Nothing
                Select Case IntLocal_M_StartNo
                    Case 0
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinName
                        Str_SetValue = ClsLocal_GoodsCode.Str_HinName
                    Case 1
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_HinBan
                        Str_SetValue = ClsLocal_GoodsCode.Str_Hinban
                    Case 2
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Kikaku
                        Str_SetValue = ClsLocal_GoodsCode.Str_Kikaku
                    Case 3
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size1
                        Str_SetValue = ClsLocal_GoodsCode.Str_Size1
                    Case 4
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size2
                        Str_SetValue = ClsLocal_GoodsCode.Str_Size2
                    Case 5
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size3
                        Str_SetValue = ClsLocal_GoodsCode.Str_Size3
                    Case 6
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Size4
                        Str_SetValue = ClsLocal_GoodsCode.Str_Size4
                    Case 7
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Unit
                        Str_SetValue = ClsLocal_GoodsCode.Str_Tani
                    Case 8
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Space
                        Str_SetValue = ClsLocal_GoodsCode.Str_Kuran
                    Case 9
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Bikou
                        Str_SetValue = ClsLocal_GoodsCode.Str_MeisaiBikou
                    Case 10
                        CIndex_M = NSD_Uriage_Meisai_Sports_Info_TextIndex.Txt_Tanka
                        Str_SetValue = ClsVal_GoodsCommonInfo.Str_Tanka1
                    Case Else
                        Exit While
                End Select

                CtrlNo = ClsPub_SystemTableIndex_M.Items(CIndex_M)
                ' Uses the same offset rule as the TypeE fill: header/footer count plus per-row
                ' count times row number, both taken from layout 8.
                CtrlNo += (IntLocal_D_HeadFootItemMaxCount + IntLocal_T_HeadFootItemMaxCount * IntVal_GyouNo)
                If Not String.IsNullOrEmpty(Str_SetValue) Then
                    ClsRef_DKind.Cls_TextBox(CtrlNo).SetTextBox.Text = Str_SetValue
                    TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(CtrlNo))
                End If

                IntLocal_M_StartNo += 1
            End While
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same steps with layout index 9 and ten fields. Seven come from the goods record (name,
    ''' Kikaku, SCode, color, size, unit, MeisaiBikou) and three from the common record (IriSuu,
    ''' GenkaTanka, and Tanka1 into BaikaTanka).
    ''' </summary>
    Private Sub SetControl_GoodsInfo_Turnaround(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                       ByVal IntVal_GyouNo As Integer, _
                                       ByVal ClsVal_GoodsInfo As NSDTbl_GoodsTurnaroundInfo, _
                                       ByVal ClsVal_GoodsCommonInfo As NSDTbl_GoodsCommonInfo)
        Try
            ' Equals D_Turnaround in NSD_PG_DenpyouKind_Cmb_Style.
            Const Const_SystemTableIndex As Integer = 9
            Const Const_DenpyoTable_K As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou

            '１行あたり(同参照種内)の展開する計数値を設定
            Const Const_DenpyoTable As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai


            Dim ClsPub_SystemTableIndex_M As NSDSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(Const_DenpyoTable, Const_SystemTableIndex)
            Dim IntLocal_T_HeadFootItemMaxCount As Integer
            Dim IntLocal_D_HeadFootItemMaxCount As Integer
            IntLocal_D_HeadFootItemMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Const_DenpyoTable_K, _
                                                                                   Const_SystemTableIndex, _
                                                                                   NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                   NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntLocal_T_HeadFootItemMaxCount = Mdl_Common.ClsPub_SystemTableWrite.GetTableFieldMaxCount(Const_DenpyoTable, _
                                                                                   Const_SystemTableIndex, _
                                                                                   NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                                   NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            Dim IntLocal_M_StartNo As Integer = 0
            Dim CtrlNo As Integer = 0
            Dim CIndex_M As NSD_Uriage_Meisai_Turnaround_Info_TextIndex = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_DAtamagaki_LinkNo

            Dim ClsLocal_GoodsCode As NSDSystemTable.NSDTbl_GoodsTurnaroundInfo = ClsVal_GoodsInfo
            ' An empty record avoids a null reference on the goods fields, but the common record
            ' is not checked the same way.
            If ClsLocal_GoodsCode Is Nothing Then
                ClsLocal_GoodsCode = New NSDTbl_GoodsTurnaroundInfo
            End If
            While True
                Dim Str_SetValue As String = Nothing
                Select Case IntLocal_M_StartNo
                    Case 0
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_HinName
                        Str_SetValue = ClsLocal_GoodsCode.Str_HinName
                    Case 1
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Kikaku
                        Str_SetValue = ClsLocal_GoodsCode.Str_Kikaku
                    Case 2
                        ' Txt_GoodsCode is filled from Str_SCode here, where the TypeE fill uses
                        ' Str_Code.
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GoodsCode
                        Str_SetValue = ClsLocal_GoodsCode.Str_SCode
                    Case 3
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Color
                        Str_SetValue = ClsLocal_GoodsCode.Str_Color
                    Case 4
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Size
                        Str_SetValue = ClsLocal_GoodsCode.Str_Size
                    Case 5
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Unit
                        Str_SetValue = ClsLocal_GoodsCode.Str_Tani
                    Case 6
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_Bikou
                        Str_SetValue = ClsLocal_GoodsCode.Str_MeisaiBikou
                    Case 7
                        ' From here on the values come from ClsVal_GoodsCommonInfo, so a Nothing
                        ' common record stops the fill after the seven goods fields.
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_IriSuu
                        Str_SetValue = ClsVal_GoodsCommonInfo.Str_Irisuu1
                    Case 8
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_GenkaTanka
                        Str_SetValue = ClsVal_GoodsCommonInfo.Str_GenkaTanka1
                    Case 9
                        CIndex_M = NSD_Uriage_Meisai_Turnaround_Info_TextIndex.Txt_BaikaTanka
                        Str_SetValue = ClsVal_GoodsCommonInfo.Str_Tanka1
                    Case Else
                        Exit While
                End Select

                CtrlNo = ClsPub_SystemTableIndex_M.Items(CIndex_M)
                ' Per-row stride and header/footer offset come from layout 9, so rows of this
                ' layout are spaced by its own box count.
                CtrlNo += (IntLocal_D_HeadFootItemMaxCount + IntLocal_T_HeadFootItemMaxCount * IntVal_GyouNo)
                If Not String.IsNullOrEmpty(Str_SetValue) Then
                    ClsRef_DKind.Cls_TextBox(CtrlNo).SetTextBox.Text = Str_SetValue
                    TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(CtrlNo))
                End If

                IntLocal_M_StartNo += 1
            End While
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the drop-down combo button image once, on the first call that finds it Nothing. A
    ''' failure is swallowed and leaves it Nothing, so a later call tries again.
    ''' </summary>
    Private Sub Init_SetDropDownComboButtonImage()
        Try
            If Cls_DropDownComboButtonImage Is Nothing Then
                Dim ImageClass As NSD_ControlInfo = Nothing
                Try
                    ImageClass = New NSD_ControlInfo()
                    Cls_DropDownComboButtonImage = ImageClass.GetDropDownComboButtonImage()
                Catch ex As Exception

                Finally
                    ' Drops the helper reference in Finally whether or not loading succeeded; only
                    ' the returned image is kept.
                    ImageClass = Nothing
                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>タイマー制御イベント</summary>
    ''' <remarks>フォーム上でボスやリストの再描画などをタイマーで実行</remarks>
    Private Sub CtrlTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Disables the sending timer during the refresh so that another tick processed by DoEvents
        ' inside SetFormRefresh cannot run the refresh again before this one finishes. The timer
        ' is re-enabled afterwards; sender is used late-bound.
        Try
            If IntCls_BeginUpDateCount > 0 Then
                sender.Enabled = False
                SetFormRefresh()
                sender.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>更新イベントデリゲート</summary>
    Public Delegate Sub Form_RefreshEventHandler()
    ''' <summary>更新処理関数</summary>
    ''' <remarks>Delegate Sub Form_RefreshEventHandler()によるデリゲートで、自インスタンスを利用して、マルチスレッドによる処理で描画処理を行う</remarks>
    Private Sub SetFormRefresh()
        ' Called off the UI thread, it re-enters itself through the delegate with Invoke, which
        ' waits until the UI thread has run it. On the UI thread it does the refresh directly.
        Try
            If Me.InvokeRequired Then
                Dim d As New Form_RefreshEventHandler(AddressOf SetFormRefresh)
                Me.Invoke(d)
            Else
                ' Ending the update, pumping messages and beginning again lets pending painting
                ' through while keeping suppression active. The counter is not changed here.
                If IntCls_BeginUpDateCount > 0 Then
                    Cls_ControlInfo.EndFormUpdate(Me)
                    Application.DoEvents()
                    Cls_ControlInfo.BeginFormUpdate(Me)
                End If
                ' Pumps messages even when no update suppression is active.
                Application.DoEvents()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Whenever this control receives focus, focus is sent on to the last recorded text box; if
    ''' none is recorded, focus stays here.
    ''' </summary>
    Private Sub Txt_FocusMove_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not Cls_LastTextBox Is Nothing Then
            Cls_LastTextBox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Pairs a selection number with the slip data file read style.
    ''' </summary>
    Public Class NSD_PG_SettingInfo
        Public Int_SelectNo As Integer = 0
        Public Int_DataFileStyle As NSD_DenpyoDataInfo.NSD_DenpyouSettingFileInfo.NSD_DENPYOU_READ_DATA_FILE_STYLE
    End Class
    ''' <summary>
    ''' Holds the state for one focus move across a slip: starting control, per-kind control
    ''' indices, the step widths to the previous row, next row and next page, and the skip settings.
    ''' </summary>
    Public Class NSD_PG_DenpyouCtrlSettingInfo

        Public Int_CStyle As NSDControlMove.NSD_CM_Ctrl_Style = NSD_CM_Ctrl_Style.Style_TextBox '// 設定してるコントロールスタイル 
        Public Cls_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing
        Public Ctrl_TabPage As TabPage = Nothing
        Public Int_MIndex As Integer = 0 '//開始コントロール
        Public Int_TxtBoxIndex As Integer = 0
        Public Int_CheckBoxIndex As Integer = 0
        Public Int_CmbBoxIndex As Integer = 0

        Public Int_BeforeMoveCount As Integer = 1 '//前の明細移動回数(移動幅)
        Public Int_BeforeMoveSkipCount As Integer = 0 '//移動数のスキップ数
        '//実処理での下処理スキップ数なんかが入っている可能性あり

        Public Int_AfterMoveCount1 As Integer = 1 '//次の明細移動回数(移動幅)
        Public Int_AfterMoveCount2 As Integer = 1 '//次のページの明細移動回数(移動幅)

        ''' <summary>
        ''' Starts at -1 until the move logic sets a group.
        ''' </summary>
        Public Int_SkipGroupNo As Integer = -1 '//どこまでスキップされるか？(スキップしてるコントロール)

        Public Int_SIndex As Integer = 0

        Public Cls_CM_MInfo As NSD_CM_MoveInfo = Nothing


    End Class
    ''' <summary>
    ''' Sizing data for a tag area: a flag, per-item bound flags and rectangles (Nothing until
    ''' assigned), and -1 defaults for widths, the start X and the height.
    ''' </summary>
    Public Class NSD_PG_TagItemSize
        Public Bln_SetOk As Boolean = False
        Public SetBound As Boolean()
        Public Bounds As Rectangle()
        Public Int_TabWakuWidth As Integer = -1 'タグ枠長さ
        Public Int_AfterSpaceX As Integer = -1 'タグ後スペース開始X
        ''' <summary>
        ''' The calling code fills this in as the end X minus the start X.
        ''' </summary>
        Public Int_AfterSpaceWidth As Integer = -1 'タグ後スペース調整:呼び出し元で設定(End-StartX)
        Public Sng_Height As Single = -1

    End Class

    ''' <summary>
    ''' Billing closing-day settings: closing day as text, the billing month and a single billing
    ''' day.
    ''' </summary>
    Public Class NSD_PG_SeikyuSimeDayInfo
        Public Str_SimeDay As String = Nothing
        Public Int_SeikyuMonth As Integer = 0
        Public Int_SeikyuOneDay As Integer = 0

    End Class
    ''' <summary>
    ''' Identifies a record by table number and record number; Tbl_Unknown and 0 are the unset
    ''' values.
    ''' </summary>
    Public Class NSD_PG_TextBoxGeneralStyleNo
        Public Int_TableNo As NSDSystemTable.TableNo = TableNo.Tbl_Unknown
        Public Int64_DataRecodeNo As Int64 = 0
    End Class
    ''' <summary>
    ''' Friend fields, so only this assembly can read or set them.
    ''' </summary>
    Public Class TextChangedArgInfo
        Friend Bln_EqualFocus As Boolean = False
        Friend Cls_DInfo As NSD_PG_Text_DenpyoInfo
    End Class
    ''' <summary>
    ''' Links a text box to its slip item: control style, item and text indices, the text and
    ''' control lists, the item and field info, and the row number. The -1 indices and Style_Nothing
    ''' are the unset values.
    ''' </summary>
    Public Class NSD_PG_Text_DenpyoInfo
        Public Int_CtrlStyle As NSD_D_DDI_ITEM_CTRL_STYLE = NSD_D_DDI_ITEM_CTRL_STYLE.Style_Nothing
        Public Int_ItemIndex As Integer = -1
        Public Int_TextIndex As Integer = -1
        Public Cls_TextList As ArrayList = Nothing
        Public Cls_CtrlList As ArrayList = Nothing
        Public Cls_Item As NSD_DDI_DCI_Item = Nothing
        Public Cls_FieldInfo As NSD_PG_TableFieldInfo = Nothing
        Public Int_GyouNo As Integer = 0
    End Class



    ''' <summary>
    ''' Window placement values (top, left, height, width plus b) wrapped in an Info holder.
    ''' </summary>
    Public Class myInfoData
        Public Class WindowState
            Public b As Integer
            Public Top As Integer
            Public Left As Integer
            Public Height As Integer
            Public Width As Integer
        End Class

        Public Class Info
            Public State As WindowState
        End Class
    End Class


    ''' <summary>
    ''' Values 7 to 9 match the layout indices used by the three fill methods above. D_Std_Uriage
    ''' shares 0 with D_Nyukin, so a Select Case on the value cannot tell them apart, and no member
    ''' has the value 10.
    ''' </summary>
    Private Enum NSD_PG_DenpyouKind_Cmb_Style
        D_Nyukin = 0
        D_Hyakaten01 = 1
        D_Hyakaten02 = 2
        D_Kagu = 3
        D_Kashi = 4
        D_Gyousai = 5

        D_TypeC = 6
        D_TypeE = 7
        D_Sports = 8
        D_Turnaround = 9

        D_Std_Uriage = 0 '通常売上票

        D_Galdenex = 11
        D_Sagawa = 12
        D_Seinou = 13
        D_Yubin = 14

    End Enum

    ''' <summary>
    ''' Sports sub-kinds, numbered from 0.
    ''' </summary>
    Private Enum NSD_PG_D_Sports_DKind
        D_Sports1
        D_Sports2
    End Enum
    ''' <summary>
    ''' Turnaround sub-kinds, numbered 0 to 7 in declaration order.
    ''' </summary>
    Private Enum NSD_PG_D_Turnaround_DKind
        D_Turnaround_1
        D_Turnaround_2
        D_Turnaround_Type
        D_Turnaround_Type_1
        D_Turnaround_Tegaki
        D_Turnaround_Tegaki_1
        D_Turnaround_3
        D_Turnaround_4
    End Enum

    ''' <summary>
    ''' Hyakaten01 sub-kinds, numbered 0 to 8 in declaration order.
    ''' </summary>
    Private Enum NSD_PG_D_Hyakaten01_DKind
        D_Hyakaten_Kaitori_5Line
        D_Hyakaten_Itaku_5Line
        D_Hyakaten_Itaku_6Line
        D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
        D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
        D_Hyakaten_Kaitori_5Line_GaiMoji
        D_Hyakaten_Kaitori_6Line
        D_Hyakaten_6Line
        D_Hyakaten_Tegaki6Line
    End Enum


    ''' <summary>
    ''' Slip position in hexadecimal: X = 12 and Y = 180.
    ''' </summary>
    Private Enum NSD_PG_Denpyou_Location
        X = &HC
        Y = &HB4
    End Enum

    ''' <summary>
    ''' Selects how much TextChanged processing is skipped: none, only during detail setting, or
    ''' all.
    ''' </summary>
    Private Enum NSD_PG_TextChanged_Skip_No
        Type_Nothing = 0
        Type_MeisaiSetting = 1
        Type_All = 2
    End Enum

    ''' <summary>
    ''' Print scope selector: none, one unit, or all units.
    ''' </summary>
    Private Enum NSD_PG_PrinterPrintType
        Type_Nothing = 0
        Type_OneUnit = 1
        Type_AllUnit = 2
    End Enum


End Class
