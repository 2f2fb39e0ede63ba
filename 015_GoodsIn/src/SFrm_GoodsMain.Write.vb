Option Explicit On

Imports CYRIBEX_DenpyoDataInfo
Imports CYRIBEX_DATAITEM
Imports CYRIBEX_UTILITIES
Imports CYRIBEX_SYSTEM
Imports GoodsIn.CYRIBEX_MASTERDATA

Partial Public Class SFrm_GoodsMain
    Inherits System.Windows.Forms.Form

#Region "クラス内 共有変数 宣言"
    '伝票制御情報クラス

    'システムテーブル登録クラス

    '入力共通情報クラス

#Region "マスタデータ画面呼出し"
#End Region
#End Region

#Region "登録"
    '************************************************************************************
    '   処理概要    ：   入力データの登録
    '************************************************************************************
    Private Sub WriteData()

        ' Order: sync code numbers, find changed tables, check required fields, confirm, build
        ' buffers, write. Any exception ends the save with a failure message.
        Try

            ' Without the control info there are no tables to read, so the save ends with no
            ' message.
            If Cls_MainCtrlInfo Is Nothing Then
                Exit Sub
            End If
            ' Stays Nothing when table 0 is unused or has no code-number text box. In that case
            ' later tables have their code-number field set to Nothing.
            Dim StrCodeNo As String = Nothing

            ' Relies on table 0 being visited first, because the value read there is what later
            ' tables receive. Reordering the loop would copy an empty or stale code number.
            For Tcnt As Integer = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                If Cls_MainCtrlInfo.Bln_Used(Tcnt) = True Then
                    With Cls_MainCtrlInfo.Cls_OneTableInfo(Tcnt)
                        Dim IntTableNo As CYRIBEXSystemTable.TableNo = Cls_MainCtrlInfo.Int_TableNo(Tcnt)
                        ' The item loop below runs from 0 through this count inclusive, so the
                        ' count serves as the last item index.
                        Dim IntTableItemMaxCount As Integer = Cls_SystemTableWrite.GetTableFieldMaxCount(IntTableNo, IntCls_DataStyleNo, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                        ' Maps each item index of the table definition to its control, so item I's
                        ' control is Cls_TextBox(IntTableCtrlIndex.Items(I)), not Cls_TextBox(I).
                        Dim IntTableCtrlIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(IntTableNo, IntCls_DataStyleNo)

                        '項目数
                        For I As Integer = 0 To IntTableItemMaxCount
                            Dim SetClsTableItemData As CYRIBEXSystemTableWrite.NSDTableItemInputInfo_Entry = Cls_SystemTableWrite.TableInfo(IntTableNo, IntCls_DataStyleNo).Items(I)

                            If SetClsTableItemData.Int_ControlKind = CYRIBEXSystemTableWrite.NSD_INPUT_CONTROL_KIND.Kind_TextBox Then
                                Dim ControlIndex As Integer = IntTableCtrlIndex.Items(I)
                                ' Matched by equality, so only an item whose special style is
                                ' exactly Style_CodeNo is taken as the code number. The first such
                                ' text box in a table is used, and the item loop stops there.
                                Select Case SetClsTableItemData.Int_Specially_InputStyle
                                    Case CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo
                                        If Tcnt = 0 Then
                                            '先頭テーブルのコードNoを保持する。
                                            StrCodeNo = .Cls_TextBox(ControlIndex).SetTextBox.Text
                                            Exit For
                                        Else
                                            '他のテーブルは先頭テーブルのコードNoに合わせる。
                                            .Cls_TextBox(ControlIndex).SetTextBox.Text = StrCodeNo
                                            Exit For
                                        End If

                                End Select

                            End If
                        Next I

                    End With
                End If

            Next


            ' Holds one flag per table slot, true when that table gets a write buffer. It is
            ' passed to Init_DataReadWriteInfo and also limits the required-field check.
            Dim BlnChoice_Write() As Boolean = New Boolean(Cls_MainCtrlInfo.Bln_Used.Length - 1) {}
            ' Becomes true once any used table has typed or changed text. An existing record with
            ' no change does not set it, so a form with nothing changed stops at the no-data
            ' message.
            Dim BlnFlg_WriteData As Boolean = False
            '登録チェックを行う
            For Tcnt As Integer = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                Dim BlnFlg_InputData As Boolean = False
                BlnChoice_Write(Tcnt) = False
                If Cls_MainCtrlInfo.Bln_Used(Tcnt) = True Then
                    With Cls_MainCtrlInfo.Cls_OneTableInfo(Tcnt)
                        With Cls_MainCtrlInfo.Cls_OneTableInfo(Tcnt)

                            ' Scans controls by position and stops at the first one showing new
                            ' input or a change, since one is enough to mark the table.
                            For I2 As Integer = 0 To .Cls_TextBox.Length - 1
                                Dim BlnValidFlag As Boolean = True
                                ' Controls listed in Cls_LinkItemTextIndexNo for this table are
                                ' skipped and never count as input.
                                If Not (Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(Tcnt) Is Nothing) Then
                                    For I3 As Integer = 0 To Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(Tcnt).Count - 1
                                        If Cls_MainCtrlInfo.Cls_LinkItemTextIndexNo(Tcnt)(I3) = I2 Then
                                            BlnValidFlag = False
                                        End If
                                    Next I3
                                End If
                                If BlnValidFlag = True Then
                                    ' With no stored check value, a control counts only when it
                                    ' holds text. With one, it counts when its text differs from
                                    ' the value's ToString: for example, a stored 100 with text
                                    ' "100" is unchanged, while text "120" is a change.
                                    Select Case .Cls_TextBox(I2).SetInputCheckObject Is Nothing
                                        Case True
                                            ' Continue For here moves on to the next I2, since the
                                            ' I3 loop has already closed.
                                            If Cls_MainCtrlInfo.Cls_OneTableInfo(Tcnt).Cls_TextBox(I2).SetTextBox.Text Is Nothing OrElse String.IsNullOrEmpty(Cls_MainCtrlInfo.Cls_OneTableInfo(Tcnt).Cls_TextBox(I2).SetTextBox.Text) Then Continue For

                                            BlnFlg_WriteData = True
                                            BlnFlg_InputData = True
                                            Exit For
                                        Case False
                                            If .Cls_TextBox(I2).SetInputCheckObject.ToString <> Cls_MainCtrlInfo.Cls_OneTableInfo(Tcnt).Cls_TextBox(I2).SetTextBox.Text Then
                                                BlnFlg_WriteData = True
                                                BlnFlg_InputData = True
                                                Exit For
                                            End If
                                    End Select
                                End If

                            Next I2

                        End With

                        '内容登録、もしくは修正データあり
                        If BlnFlg_InputData = True OrElse Cls_MainCtrlInfo.Int64_DataRecodeNo(Tcnt) <> 0 Then
                            ' A table with a nonzero record number is written even when nothing in
                            ' it changed, provided some other table changed.
                            BlnChoice_Write(Tcnt) = True
                        End If
                    End With
                End If
            Next Tcnt

            ' Only the tables chosen above are checked. The first empty required item in table
            ' order shows its message, takes focus and ends the save without writing.
            If BlnFlg_WriteData = True Then

                '登録するものがあればフィールドのチェックを行う
                '必須項目がない場合は入力を促す
                For Tcnt As Integer = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo.Length - 1
                    If Cls_MainCtrlInfo.Bln_Used(Tcnt) = True AndAlso BlnChoice_Write(Tcnt) = True Then
                        With Cls_MainCtrlInfo.Cls_OneTableInfo(Tcnt)
                            Dim IntTableNo As CYRIBEXSystemTable.TableNo = Cls_MainCtrlInfo.Int_TableNo(Tcnt)
                            Dim IntTableItemMaxCount As Integer = Cls_SystemTableWrite.GetTableFieldMaxCount(IntTableNo, IntCls_DataStyleNo, CYRIBEXSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, CYRIBEXSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                            Dim IntTableCtrlIndex As CYRIBEXSystemTableWrite.NSDTableItemIndexInfo = Mdl_Common.ClsPub_SystemTableWrite.TableCtrlIndex(IntTableNo, IntCls_DataStyleNo)

                            '項目数
                            For I As Integer = 0 To IntTableItemMaxCount
                                Dim ClsTableItemData As CYRIBEXSystemTableWrite.NSDTableItemInputInfo_Entry = Cls_SystemTableWrite.TableInfo(IntTableNo, IntCls_DataStyleNo).Items(I)
                                Dim IntControlIndex As Integer = IntTableCtrlIndex.Items(I)
                                Select Case ClsTableItemData.Int_NecessaryInput
                                    Case CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_FixON, CYRIBEXSystemTableWrite.NSD_NecessaryInput_Style.Style_ON

                                        ' This is a bit test. Items carrying the
                                        ' Style_SetComboBoxValue flag are checked by combo
                                        ' selection, and all others by text box text.
                                        If (ClsTableItemData.Int_Specially_InputStyle And CYRIBEXSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then

                                            ' A missing combo box skips the check. SelectedIndex
                                            ' -1 means nothing is selected.
                                            If .Cls_TextBox(IntControlIndex).SetComboBox Is Nothing = False AndAlso .Cls_TextBox(IntControlIndex).SetComboBox.SelectedIndex = -1 Then
                                                Mdl_Msg.CYRIBEXMsgBox("「" & ClsTableItemData.Str_Name & "」を選択してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                                                .Cls_TextBox(IntControlIndex).SetComboBox.Focus()
                                                Exit Sub
                                            End If
                                        Else
                                            If String.IsNullOrEmpty(.Cls_TextBox(IntControlIndex).SetTextBox.Text) = True Then
                                                Mdl_Msg.CYRIBEXMsgBox("「" & ClsTableItemData.Str_Name & "」を入力してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                                                .Cls_TextBox(IntControlIndex).SetTextBox.Focus()
                                                Exit Sub
                                            End If
                                        End If
                                End Select
                            Next I

                        End With
                    End If
                Next Tcnt
            End If


            ' The write button is disabled because there is nothing to save.
            If BlnFlg_WriteData = False Then
                Mdl_Msg.CYRIBEXMsgBox("入力データが無いか、データの変更が行われていません。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Call SetEnabled_WriteButton(False)
                Exit Sub
            End If

            '登録前Msgは表示する設定
            If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Bln_BeforeWriteMsg = True Then
                ' Only No cancels, since the dialog offers just Yes or No.
                If Mdl_Msg.CYRIBEXMsgBox("登録します。" & ControlChars.CrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            ' Filled by Init_DataReadWriteInfo from BlnChoice_Write. Its Obj_ClsData,
            ' Int_CtrlTableInfoList, Int_TableFileNoList and Int_LinkDataInfo entries are read at
            ' matching indexes below.
            Dim ClsDataWrite As CYRIBEX_PG_DataReadWriteInfo = New CYRIBEX_PG_DataReadWriteInfo
            '更新・登録データ作成
            Call Me.Init_DataReadWriteInfo(ClsDataWrite, BlnChoice_Write)

            With ClsDataWrite
                For I As Integer = 0 To .Obj_ClsData.Length - 1

                    ' Copies the controls of the table named by Int_CtrlTableInfoList(I) into
                    ' buffer I, so buffer order follows that list.
                    Call SetAnyCtrlToDataBuffer(CYRIBEXClass.NSD_PG_SetCtrlBuffStyle.CtrlToBuffer, .Int_CtrlTableInfoList(I), 0, .Obj_ClsData(I))
                    ' Buffer 0 goes through GetCommonDataValueInfo before any later buffer goes
                    ' through SetCommonDataValueInfo, so index 0 must stay first in this loop.
                    If I = 0 Then
                        Call Cls_InpuCommon.GetCommonDataValueInfo(.Obj_ClsData(0))
                    Else
                        Call Cls_InpuCommon.SetCommonDataValueInfo(.Obj_ClsData(I))
                    End If
                Next I
            End With

            ' The flag is raised only for this write and lowered after it, and also in the Catch.
            ' ErrNo is reset first so that a code left by an earlier call is not read as this
            ' write's outcome.
            Mdl_Common.ClsPub_DataFile.NOTSET_ERR_SUCCESS = True
            Mdl_Common.ClsPub_DataFile.ErrNo = CYRIBEXDataFile.NSD_DATAFILE_ERROR_NO.ERR_SUCCESS
            ' All chosen tables go in one call, together with the change count and the read ID. A
            ' False result is explained by ErrNo below.
            If Mdl_Common.ClsPub_DataFile.Write_DataFile(ClsDataWrite.Obj_ClsData, Int32Cls_ChangeCount, ClsDataWrite.Int_TableFileNoList, Int64Cls_ReadDataID, ClsDataWrite.Int_LinkDataInfo) = True Then
                If BlnCls_SetInitData = True Then
                    ' Adds the read ID only once and re-sorts the list after each addition.
                    If Cls_WriteIDList.IndexOf(Int64Cls_ReadDataID) = -1 Then
                        Cls_WriteIDList.Add(Int64Cls_ReadDataID)
                        Cls_WriteIDList.Sort()
                    End If
                End If

                Mdl_Msg.CYRIBEXMsgBox("登録しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                ' When this setting is on, the form is cleared for the next entry only if there is
                ' at most one search key. With several keys nothing is cleared, and the edit-kind
                ' label is not refreshed either.
                If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Bln_WriteAfterNewData = True Then

                    Dim BlnAllClear As Boolean = False

                    ' For example, no key list or a single key gives BlnAllClear True, while two
                    ' keys leave it False.
                    If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length <= 1 Then
                        BlnAllClear = True
                    End If

                    If BlnAllClear = True Then
                        Call ClearReadID()
                        Call ClearData(True)
                        ' Focus goes to the first control of table 0, which needs table 0 to have
                        ' at least one text box.
                        Me.Cls_MainCtrlInfo.Cls_OneTableInfo(0).Cls_TextBox(0).SetTextBox.Focus()
                    End If
                Else
                    Call SetLbl_EditKind()
                End If
                Call SetEnabled_WriteButton(False)
            Else

                ' ERR_CHANGE_DATA means the stored data was changed by another client after this
                ' form read it, so the user must read it again before editing.
                If Mdl_Common.ClsPub_DataFile.ErrNo = CYRIBEXDataFile.NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA Then
                    Mdl_Msg.CYRIBEXMsgBox("既に他のクライアントでデータが変更されています。" & ControlChars.CrLf & _
                    "データの変更を行う前に、再度データを呼び出してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)

                ElseIf Mdl_Common.ClsPub_DataFile.ErrNo = CYRIBEXDataFile.NSD_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA Then
                    ' When set, ErrItemInfo names the duplicated item. When it is empty, the
                    ' general duplicate message is shown instead.
                    If String.IsNullOrEmpty(Mdl_Common.ClsPub_DataFile.ErrItemInfo) = True Then

                        Mdl_Msg.CYRIBEXMsgBox("同一データが存在します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    Else
                        Mdl_Msg.CYRIBEXMsgBox("同一の" & Mdl_Common.ClsPub_DataFile.ErrItemInfo & "が存在します。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                    End If

                Else
                    Mdl_Msg.CYRIBEXMsgBox("登録に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
                End If
            End If
            Mdl_Common.ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
            ' Not reached on the early exits above or from the Catch.
            Call SetLbl_WriteMaxDataCount()

        Catch ex As Exception
            ' Lowered here too, so an exception during the write does not leave the flag raised.
            Mdl_Common.ClsPub_DataFile.NOTSET_ERR_SUCCESS = False
            Mdl_Msg.CYRIBEXMsgBox("登録に失敗しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub
#End Region

#Region "登録用データバッファー作成"

    '************************************************************************************
    '   機能      ： 領域を拡張し初期値セット
    '************************************************************************************
    Private Function SetNewWriteDataInfo(ByRef ClsRef_DataWrite() As Object, ByRef IntRef_TableFileNoList() As CYRIBEXDataFile.NSD_FILE_NO, ByVal IntVal_TableInfoNo As CYRIBEX_PG_CtrlTableInfo, ByRef IntRef_TableInfoList() As CYRIBEX_PG_CtrlTableInfo, ByRef IntRef_LinkDataInfo() As CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID) As Integer

        ' Returns the index of the slot just added. It returns -1 when the control info is missing
        ' or any step throws, and -1 is not a usable index.
        Dim IntRtn_ArrayEndNo As Integer = -1
        ' Exceptions are swallowed. The arrays may already have grown by one when an error is
        ' caught, yet -1 is still returned.
        Try

            If Cls_MainCtrlInfo Is Nothing Then
                Exit Try
            End If
            ' For example, with 2 existing entries the count is 2, each array is resized to
            ' indexes 0 to 2, and the new slot is index 2. With Nothing the count is 0, and each
            ' array gets a single slot.
            Dim IntArrayCount As Integer = 0
            If ClsRef_DataWrite Is Nothing = False Then
                IntArrayCount = ClsRef_DataWrite.Length
            End If

            ' All four arrays are sized from the length of ClsRef_DataWrite alone, so their
            ' indexes line up only while the four are kept the same length.
            ReDim Preserve ClsRef_DataWrite(IntArrayCount)
            ReDim Preserve IntRef_TableFileNoList(IntArrayCount)
            ReDim Preserve IntRef_TableInfoList(IntArrayCount)
            ReDim Preserve IntRef_LinkDataInfo(IntArrayCount)

            ' An unmatched table value leaves the new data slot Nothing, with ID_UNKNOWN as its
            ' link ID.
            Dim IntLinkDataInfo As CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_UNKNOWN
            Select Case IntVal_TableInfoNo
                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsCommonInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo
                    Dim ClsInfo As CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo = CType(ClsRef_DataWrite(IntArrayCount), CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo)
                    ' Only the common-info record gets its link ID array, sized to 14 entries at
                    ' indexes 0 to 13.
                    ReDim ClsInfo.Int64_LinkDataID(13)
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsCommonInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsHyakaten1Info
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsHyakaten1Info
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsHyakaten1Info

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsHyakaten02Info
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsHyakaten02Info
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsHyakaten02Info


                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsKaguInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsKaguInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsKaguInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsKashiInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsKashiInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsKashiInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsGyousaiInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsGyousaiInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsGyousaiInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsTypeCInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsTypeCInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTypeCInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsTypeEInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsTypeEInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTypeEInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsSportsInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsSportsInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsSportsInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsTurnaroundInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsTurnaroundInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsTurnaroundInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsGaldenexInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsGaldenexInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsGaldenexInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsSagawaInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsSagawaInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsSagawaInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsSeinouInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsSeinouInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsSeinouInfo

                Case CYRIBEX_PG_CtrlTableInfo.Table_GoodsYubinInfo
                    ClsRef_DataWrite(IntArrayCount) = New CYRIBEXSystemTable.NSDTbl_GoodsYubinInfo
                    IntLinkDataInfo = CYRIBEXSystemTableWrite.NSD_GoodsCommonInfo_LinkDataID.ID_GoodsYubinInfo
            End Select


            ' IntVal_TableInfoNo is used directly as an index into Int_TableNo, so the enum value
            ' serves as the table's slot index in Cls_MainCtrlInfo.
            IntRef_TableFileNoList(IntArrayCount) = Mdl_Common.ClsPub_Table.IntPub_TableFileNo(Cls_MainCtrlInfo.Int_TableNo(IntVal_TableInfoNo))
            IntRef_TableInfoList(IntArrayCount) = IntVal_TableInfoNo
            IntRef_LinkDataInfo(IntArrayCount) = IntLinkDataInfo

            IntRtn_ArrayEndNo = IntArrayCount

        Catch ex As Exception
        End Try

        Return IntRtn_ArrayEndNo
    End Function

#End Region

End Class
