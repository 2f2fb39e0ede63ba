' Partial-form helpers for the goods-entry screen that prepare its controls and data plumbing:
' they style check boxes and text colour, read field counts from the system table, and build the
' read/write table list from the common goods table plus a detail table for each large slip kind
' the company has enabled. Text boxes are wired so that a change in one updates others, and they
' are given help-list dialogs, link lookups and other-form launch info. A single routine then
' moves data between the controls and a buffer. Shared state is Cls_MainCtrlInfo,
' ClsPub_SystemTableWrite, Cls_HelpList and IntCls_DataStyleNo, and every method discards any
' exception it raises.
Imports SyneLin
Imports SyneLin_PgBase
Imports NSD_DenpyoDataInfo
Imports NSDSystemTable

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns on cursor-key handling, background and label colour change, and a painted border for
    ''' one check box, and hands it the form's two status-strip labels for its messages.
    ''' </summary>
    Private Sub InitControl_OneCheckBox(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_Index As Integer)
        Try
            ' IntVal_SetIndex indexes Cls_CheckBox directly; an out-of-range index throws, and the
            ' Catch leaves that check box unconfigured.
            With ClsRef_CtrlInfo.Cls_CheckBox(IntVal_SetIndex)
                .GetCursorKeyEvents = True
                .BackColorChange = True
                .LabelColorChange = True
                .PaintBorder = True

                .SetToolStripStatusLabel = ToolStripStatusLabel1
                .SetToolStripStatusLabel2 = ToolStripStatusLabel2
            End With

        Catch ex As Exception

        End Try
    End Sub

    '/文字色　初期色設定
    Private Sub InitControl_SetForeColorBlack(ByRef CtrlRef_Control As Control)
        Try
            CtrlRef_Control.ForeColor = Color.Black

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills three ByRef counts for one table and data style: all fields, text-box fields and
    ''' check-box fields, all with the normal header/footer style.
    ''' </summary>
    Private Sub InitControl_GetMaxCount(ByVal IntVal_TableNo As Integer, ByVal IntVal_DataStyle As Integer, ByRef IntRef_MaxIndex As Integer, ByRef IntRef_TextBoxMaxIndex As Integer, ByRef IntRef_CheckBoxMaxIndex As Integer)
        Try
            ' If a call throws, counts already assigned keep their new values and the rest keep
            ' whatever the caller passed in.
            IntRef_MaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo, IntVal_DataStyle, _
                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntRef_TextBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo, IntVal_DataStyle, _
                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            IntRef_CheckBoxMaxIndex = ClsPub_SystemTableWrite.GetTableFieldMaxCount(IntVal_TableNo, IntVal_DataStyle, _
                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_CheckBoxCount, NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
        Catch ex As Exception

        End Try
    End Sub

    '/データの読み込み書き込み情報初期設定
    Private Sub Init_DataReadWriteInfo(ByRef ClsRef_DataReadWriteInfo As NSD_PG_DataReadWriteInfo, ByVal BlnVal_InputOk() As Boolean)
        Dim CtlTablType As NSD_PG_CtrlTableInfo
        Dim IntTypeNo As Integer
        Dim ListType() As NSD_PG_CtrlTableInfo
        Dim ListLinkDataID() As NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim BlnInputOk As Boolean

        Try

            IntTypeNo = -1
            CtlTablType = NSD_PG_CtrlTableInfo.Table_GoodsCommonInfo

            ' Replaces the caller's object with a new one, so any earlier table list is dropped
            ' rather than extended.
            ClsRef_DataReadWriteInfo = New NSD_PG_DataReadWriteInfo

            With ClsRef_DataReadWriteInfo
                CtlTablType = NSD_PG_CtrlTableInfo.Table_GoodsCommonInfo
                ' The common goods table is registered first, so it heads Obj_ClsData and the
                ' parallel lists before any detail table.
                IntTypeNo = SetNewWriteDataInfo(.Obj_ClsData, .Int_TableFileNoList, _
                                CtlTablType, .Int_CtrlTableInfoList, .Int_LinkDataInfo)

                ' Two slots are enough: the Hyakaten kind needs two detail tables, and every other
                ' kind uses only slot 0.
                ReDim ListLinkDataID(1)
                ReDim ListType(1)

                With ClsPub_Table.MyCompanyInfo
                    For I = 0 To .LargeDenpyouUsed.Length - 1
                        If .LargeDenpyouUsed(I) Then

                            ' Both slots are reset for each enabled kind; otherwise a value left
                            ' by an earlier kind (for example Hyakaten's second table in slot 1)
                            ' would be registered again under the next kind.
                            For J = 0 To ListType.Length - 1
                                ListType(J) = NSD_PG_CtrlTableInfo.Table_Unknown
                                ListLinkDataID(J) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_UNKNOWN
                            Next J

                            '/明細チェック
                            Select Case I

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsHyakaten1Info
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsHyakaten1Info
                                    ListType(1) = NSD_PG_CtrlTableInfo.Table_GoodsHyakaten02Info
                                    ListLinkDataID(1) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsHyakaten02Info

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsKaguInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsKaguInfo

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsKashiInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsKashiInfo

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsGyousaiInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsGyousaiInfo

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsTypeCInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTypeCInfo

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsTypeEInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTypeEInfo

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsSportsInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsSportsInfo

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsTurnaroundInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTurnaroundInfo

                                ' The Manifest kind sets nothing, so both slots stay Unknown and
                                ' no detail table is added for it.
                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsGaldenexInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsGaldenexInfo

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsSagawaInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsSagawaInfo

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsSeinouInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsSeinouInfo

                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
                                    ListType(0) = NSD_PG_CtrlTableInfo.Table_GoodsYubinInfo
                                    ListLinkDataID(0) = NSDSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsYubinInfo
                            End Select

                            ' Unknown slots are skipped. Hyakaten thus adds two tables, and the
                            ' other mapped kinds add one each, in LargeDenpyouUsed order after the
                            ' common table.
                            For K = 0 To ListType.Length - 1
                                If ListType(K) <> NSD_PG_CtrlTableInfo.Table_Unknown Then

                                    CtlTablType = ListType(K)
                                    BlnInputOk = True
                                    ' A Nothing array allows every table; otherwise the array is
                                    ' indexed by the table enum value, so it must be sized to
                                    ' cover the largest value used.
                                    If BlnVal_InputOk IsNot Nothing Then BlnInputOk = BlnVal_InputOk(CtlTablType)

                                    If BlnInputOk Then
                                        IntTypeNo = SetNewWriteDataInfo(ClsRef_DataReadWriteInfo.Obj_ClsData, ClsRef_DataReadWriteInfo.Int_TableFileNoList, _
                                                   CtlTablType, ClsRef_DataReadWriteInfo.Int_CtrlTableInfoList, ClsRef_DataReadWriteInfo.Int_LinkDataInfo)
                                    End If
                                End If
                            Next K
                        End If
                    Next I
                End With
            End With

        Catch ex As Exception

        End Try
    End Sub


#Region "Join"

    Private Sub Set_AddChangeGetTextBox(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, ByRef ClsRef_AddChangeGetTextBoxList() As ArrayList, ByVal ClsVal_TableCtrlIndexInfo As NSDSystemTableWrite.NSDTableItemIndexInfo)
        Dim I As Integer
        Dim J As Integer
        Dim k As Integer


        Try

            For I = 0 To ClsRef_AddChangeGetTextBoxList.Length - 1
                If ClsRef_AddChangeGetTextBoxList(I) IsNot Nothing Then
                    If ClsRef_AddChangeGetTextBoxList(I).Count <> 0 Then
                        For J = 0 To ClsRef_AddChangeGetTextBoxList(I).Count - 1
                            ' k depends only on I, so it is the same text box for every J; the
                            ' list values are boxed and converted with CInt.
                            k = ClsVal_TableCtrlIndexInfo.Items(I)

                            With ClsRef_CtrlInfo.Cls_TextBox(k)
                                ' Example: if entry 2 holds {5, 7} and Items maps 2→10, 5→14 and
                                ' 7→16, text box 10 gets boxes 14 and 16 added.
                                .AddChangeGetTextBox(ClsRef_CtrlInfo.Cls_TextBox(ClsVal_TableCtrlIndexInfo.Items(CInt(ClsRef_AddChangeGetTextBoxList(I)(J)))))
                            End With
                        Next J
                    End If
                    ' Each list is cleared and released even when it was empty, so the caller's
                    ' array is spent after one call and a second call adds nothing.
                    ClsRef_AddChangeGetTextBoxList(I).Clear()
                    ClsRef_AddChangeGetTextBoxList(I) = Nothing
                End If
            Next I

        Catch ex As Exception

        End Try
    End Sub


#End Region


#Region "ヘルプランチャー呼び出し処理"

    'GetHelpListData を行った場合に結果取得時の処理
    Private Sub SetObjCtrol(ByRef ObjRef_Object As Object, ByRef ObjRef_Ctrl As Object)
        Try

            ' The ByRef target ends up pointing at the same object as ObjRef_Ctrl.
            ObjRef_Object = Nothing
            ObjRef_Object = ObjRef_Ctrl

        Catch ex As Exception

        End Try
    End Sub

    '/ヘルプリストのセット
    Private Sub Set_HelpList(ByRef ClsRef_CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo, ByVal IntVal_SetIndex As Integer, ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                              ByVal ClsVal_ListButton As Button, ByVal ClsVal_WritePgButton As Button, ByVal BlnVal_LostFocusDataChange As Boolean, ByVal BlnVal_AutoSearch As Boolean, Optional ByVal IntVal_LinkSourceTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown)
        ' Makes a text box a help-list field: it gets its table's help dialog and list button, a
        ' link-info object for lookups, and other-form launch info holding the write-program
        ' button.
        Dim IntNo As Integer

        Try

            With ClsRef_CtrlInfo.Cls_TextBox(IntVal_SetIndex)

                .LostFocusDataChange = BlnVal_LostFocusDataChange

                ' The dialog is taken from Cls_HelpList by table number, so the entry for
                ' IntVal_TableNo must exist before this runs.
                .SetDialogForm = Cls_HelpList(IntVal_TableNo)
                If IntVal_LinkSourceTableNo <> NSDSystemTable.TableNo.Tbl_Unknown Then
                    ' The cast needs the dialog to be an SFrm_HelpList; if it is not, the
                    ' exception skips every remaining setting for this text box.
                    CType(.SetDialogForm, SFrm_HelpList).LinkSourceTableNo = IntVal_LinkSourceTableNo
                End If
                .SetButton = ClsVal_ListButton

                ' The table's index in the system table, found with -1 as the second argument, is
                ' stored in the link info below.
                IntNo = ClsPub_SystemTableWrite.GetTableNoIndex(IntVal_TableNo, -1)
                If ClsVal_WritePgButton IsNot Nothing Then
                    ' A write-program button that already has an image keeps it; otherwise it gets
                    ' the first image of the shared list, and only when that list exists and is
                    ' not empty.
                    If ClsVal_WritePgButton.Image Is Nothing Then
                        If ClsPub_PgImage IsNot Nothing Then
                            If ClsPub_PgImage.IMGList IsNot Nothing Then
                                If ClsPub_PgImage.IMGList.Images.Count > 0 Then
                                    ClsVal_WritePgButton.ImageList = ClsPub_PgImage.IMGList
                                    ClsVal_WritePgButton.ImageIndex = 0
                                End If
                            End If
                        End If
                    End If
                End If

                .SetLinkInfoObject = New NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo(IntVal_TableNo, IntNo)
                ' The link info is read back through the property and cast, so the auto-search
                ' flag is set on the same object just assigned.
                CType(.SetLinkInfoObject, NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo).BlnCls_AutoSearch = BlnVal_AutoSearch
                .HelpStyle = NSDTextBox.NSD_TEXT_HELP_STYLE.Style_HelpList
                ' The write-program button may be Nothing; it is stored as passed.
                .SetOtherFormObject = New NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo(IntVal_TableNo, ClsVal_WritePgButton)
            End With

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds one linked-label entry (table, field name, label) to a link-info object of the kind
    ''' Set_HelpList attaches, creating its list on first use.
    ''' </summary>
    Private Sub Add_HelpList_LinkLabelInfo(ByRef ClsRef_LinkInfo As NSD_PG_CtrlInfo.NSD_PG_Text_LinkInfo, ByVal IntVal_LinkTableNo As NSDSystemTable.TableNo, ByVal StrVal_LinkFiledName As String, ByVal ClsVal_Label As Label)
        Dim ClsList As NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO

        Try

            With ClsRef_LinkInfo
                ' The list is created lazily, so a link info with no labels keeps
                ' Cls_LinkLabelList as Nothing.
                If .Cls_LinkLabelList Is Nothing Then
                    .Cls_LinkLabelList = New ArrayList
                End If

                ClsList = New NSD_PG_CtrlInfo.NSD_PG_LINK_LABEL_INFO
                With ClsList
                    .LinkTableNo = IntVal_LinkTableNo
                    .LinkFieldName = StrVal_LinkFiledName
                    .Label = ClsVal_Label
                End With
                ' Entries are appended with no check for duplicates, so adding the same label
                ' twice stores it twice.
                .Cls_LinkLabelList.Add(ClsList)
            End With
        Catch ex As Exception

        End Try
    End Sub

#End Region

    '****************************************************************
    '   処理  : データをコントロールへ表示する他処理
    '****************************************************************
    '/コントロールから指定データを取得
    Private Sub SetAnyCtrlToDataBuffer(ByVal IntVal_Style As NSDClass.NSD_PG_SetCtrlBuffStyle, ByVal IntVal_TableInfo As NSD_PG_CtrlTableInfo, ByVal Int64Val_DataRecodeNo As Int64, ByRef ClsRef_TableInfo As Object)
        Dim I As Integer

        Try
            ' With no main control info there is no table number or control set, so nothing moves
            ' and no record number changes.
            If Cls_MainCtrlInfo Is Nothing Then Exit Sub

            ' The Using block disposes the transfer helper when the call ends, even after an
            ' exception.
            Using SetClass As NSDClass.NSD_ControlToBuffer_Info = New NSDClass.NSD_ControlToBuffer_Info
                With SetClass
                    ' Table number and control set both come from the IntVal_TableInfo slot of
                    ' Cls_MainCtrlInfo, so that slot must be filled before this runs.
                    .SetTableNo = Cls_MainCtrlInfo.Int_TableNo(IntVal_TableInfo)
                    .DataStyleNo = IntCls_DataStyleNo
                    .CtrlInfo = Cls_MainCtrlInfo.Cls_OneTableInfo(IntVal_TableInfo)

                    .SystemTableWrite = ClsPub_SystemTableWrite
                    .DataFile = ClsPub_DataFile
                    Select Case IntVal_Style

                        Case NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl
                            .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, Int64Val_DataRecodeNo)

                            ' Runs only after the buffer has been copied into the controls, so it
                            ' sees the values just loaded.
                            SetTextBoxChangeBeforeValue()

                            ' Only this direction records the record number for the table, so the
                            ' form keeps which record each table is showing.
                            Cls_MainCtrlInfo.Int64_DataRecodeNo(IntVal_TableInfo) = Int64Val_DataRecodeNo

                        ' Copying controls into the buffer leaves the stored record numbers as
                        ' they are.
                        Case NSDClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer
                            .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, Int64Val_DataRecodeNo)

                        ' Any other style resets the record number of every table to 0, not just
                        ' the one passed in.
                        Case Else
                            .SetCtrlToDataBuffer(IntVal_Style, ClsRef_TableInfo, Int64Val_DataRecodeNo)
                            With Cls_MainCtrlInfo
                                For I = 0 To .Int64_DataRecodeNo.Length - 1
                                    .Int64_DataRecodeNo(I) = 0
                                Next I
                            End With
                    End Select

                End With

            End Using

        Catch ex As Exception

        End Try
    End Sub


End Class
