' Fills the sales-slip entry form's header from a chosen customer. SetControl_CustomerInfo first
' switches Cmb_DenpyouKind to the slip kind matching the customer's standard style and picks
' Cls_CalcInfo from the customer-group table. It then reads that style's customer record and the
' common customer record, sets the print pattern, and passes the style record to a per-style fill
' method. Each fill method here looks up the header control index table for Tbl_UriageDenpyou and
' walks a fixed, ordered list of record fields. Each non-empty field goes through
' SetControl_TextValue and then TextBox_LostFocus_Sub, so the form's own post-entry handling runs.
' Every method ends in an empty Catch, so a failure stops the work where it happened without being
' reported.
Imports NSD_DenpyoDataInfo
Imports NSDSystemTableWrite.NSD_Uriage_Header_Kashi_Info_TextIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Kagu_Info_TextIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten01_Info_TextIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_TextIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Sports_Info_LabelIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Gyousai_Info_TextIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Gyousai_Info_LabelIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_TextIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_TypeC_Info_LabelIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_TextIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_TypeE_Info_LabelIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Kagu_Info_LabelIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Kashi_Info_LabelIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Turnaround_Info_TextIndex
Imports NSDSystemTableWrite.NSD_Uriage_Header_Turnaround_Info_LabelIndex

Partial Public Class SFrm_UriageMain
    Inherits Form


    ' 2020.05.09 入力を早くする対策
    ' チェック実行の有無

    '2016.03.07 多店用から単店用に変更

    '-----------------------------------------------------------------------------------
    '   選択された得意先の共通情報を設定する （内部サブルーチン）
    '
    '       2014.02.14
    '-----------------------------------------------------------------------------------
    Private Sub SetControl_CustomerInfo(ByVal ClsVal_CustomerCommonInfo As NSDSystemTable.NSDTbl_CustomerCommonInfo)
        ' Runs in order: store the customer, align the slip kind, choose calculation settings,
        ' read the style record, set the print pattern, fill the header, and then replay Enter if
        ' the slip kind changed. Passing Nothing clears ClsPrv_CustomerCommonInfo and resets
        ' Cls_CalcInfo to the no-group entry. It does nothing else, because every later step sits
        ' inside the non-Nothing checks.
        Dim w_BlnDo2Focus As Boolean
        Dim w_DktControl As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
        Dim w_LinkDataID As Long
        ' -1 is the sentinel for "no slip kind switch". w_DktIndex keeps it unless the loop below
        ' changes the combo selection. In that case it holds the index that was selected before
        ' the change.
        Const CIntC_NoSelectKind As Integer = -1
        Dim w_DktIndex As Integer
        Dim w_TableNo As NSDSystemTable.TableNo
        Dim w_LinkDataIDIndex As NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID
        Dim w_DenpyouKindIndex As Integer
        Dim ind As Integer
        Dim w_FileInfo As NSDDataFile.NSD_DataFileInfo
        Dim w_ReadIndex As Integer
        Dim w_ReadData As Object
        Dim w_CommonFileInfo As NSDDataFile.NSD_DataFileInfo
        Dim w_PrintPatternNo As Integer
        Dim w_CommonData As Object

        Try
            '-----------------------------------------------------------------------
            ' メモリー上、変化点情報を覚えておく
            '-----------------------------------------------------------------------
            ClsPrv_CustomerCommonInfo = Nothing
            ' The stored copy is read again further down. When the style-specific record cannot be
            ' read, its Int_PrintPatternNo supplies the print pattern.
            If ClsVal_CustomerCommonInfo IsNot Nothing Then
                ClsPrv_CustomerCommonInfo = ClsVal_CustomerCommonInfo.Clone()
            End If

            ' These three values start out as "no switch, no control info". Later steps rely on
            ' that when the customer is Nothing or no combo item matches.
            w_DktControl = Nothing
            w_DktIndex = CIntC_NoSelectKind
            w_BlnDo2Focus = False

            ' 2020.05.09 入力を早くする対策
            ' チェック実行
            BlnCls_CheckRun_ClearData = True
            ' The flag is raised only while the slip kind combo is being changed. The Finally
            ' lowers it again even if a cast or SetFixData throws, so it cannot stay True after
            ' this block.
            Try
                If ClsVal_CustomerCommonInfo IsNot Nothing Then
                    ' 得意先と同じ伝票種を選択する
                    With Cmb_DenpyouKind
                        ' Scans the items in order and stops at the first one whose Int_Kind
                        ' equals the customer's Int_StdCustomerStyle. For example, a customer with
                        ' style 200 selects the first item whose Int_Kind is 200.
                        For ind = 0 To .Items.Count - 1
                            w_DktControl = CType(.Items(ind), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
                            If w_DktControl.Int_Kind = ClsVal_CustomerCommonInfo.Int_StdCustomerStyle Then
                                ' If the matching kind is already selected, the loop ends here. No
                                ' reselection or SetFixData happens, and w_BlnDo2Focus stays
                                ' False, so the Enter replay further down is skipped.
                                If .SelectedIndex = ind Then
                                    Exit For
                                End If
                                ' Marks that the slip kind is about to change. This flag later
                                ' triggers focusing Txt_Customer and sending Enter once the header
                                ' has been filled.
                                w_BlnDo2Focus = True
                                Txt_Customer.Focus()
                                ' Keeps the previous selection before it is overwritten on the
                                ' next line.
                                w_DktIndex = .SelectedIndex
                                .SelectedIndex = ind
                                ' Applies the newly selected slip kind's fixed settings before any
                                ' customer field is written. This way the fields filled below land
                                ' on the controls of the new kind.
                                SetFixData(w_DktControl, -1, False, False)
                                Exit For
                            End If
                        Next
                    End With
                End If
            Catch ex As Exception
            Finally
                BlnCls_CheckRun_ClearData = False
            End Try

            '2019.08.07 
            '得意先個別設定の初期化も必要である
            w_DenpyouKindIndex = 0
            ' The header kind index defaults to 0 when no slip kind is current. It is used only to
            ' pick the no-group entry of the customer-group table.
            If Cls_NowDenpyouKind IsNot Nothing Then
                w_DenpyouKindIndex = Cls_NowDenpyouKind.Get_DenpyouHeaderKind()
            End If

            Cls_CalcInfo = Nothing
            If ClsVal_CustomerCommonInfo IsNot Nothing Then
                ' Group number 0 means the customer has no group, so the no-group entry for the
                ' current header kind is used. For any other number, the group's own entry is
                ' used; for example, group 3 reads Cls_Item(3).
                If ClsVal_CustomerCommonInfo.Int_GroupNo = 0 Then
                    Cls_CalcInfo = ClsPub_Table.MyCustomerGroupInfo.Cls_NoGroupItem(w_DenpyouKindIndex).Cls_CalcPrintInfo.Clone()
                Else
                    Cls_CalcInfo = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(ClsVal_CustomerCommonInfo.Int_GroupNo).Cls_CalcPrintInfo.Clone()
                End If
            Else
                ' With no customer, the calculation settings still come from the no-group entry.
                ' This means Cls_CalcInfo is never left Nothing after this block unless the table
                ' access throws.
                Cls_CalcInfo = ClsPub_Table.MyCustomerGroupInfo.Cls_NoGroupItem(w_DenpyouKindIndex).Cls_CalcPrintInfo.Clone()
            End If
            '得意先個別は端数処理を選択されていない場合、伝票ごとの設定を利用する
            If Cls_NowDenpyouKind IsNot Nothing AndAlso _
               Cls_CalcInfo.Int_HasuuStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_OtherSet Then
                ' Style_OtherSet means the customer or group leaves rounding to the slip kind, so
                ' the rule is copied from Cls_NowDenpyouKind. With no current slip kind the
                ' group's setting is kept.
                Cls_CalcInfo.Int_HasuuStyle = Cls_NowDenpyouKind.Int_HasuuStyle
            End If
            'End 2019.08.07 

            '-----------------------------------------------------------------------
            ' 選択された得意先の共通情報を読み込む（伝票共通情報と個別設定情報）
            '-----------------------------------------------------------------------
            w_TableNo = NSDSystemTable.TableNo.Tbl_Unknown
            ' Both values start as unknown. A style outside the listed cases (10, 11, 100, 200,
            ' 300, 400, 500, 600, 700) keeps Tbl_Unknown and ID_UNKNOWN for the read below.
            w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_UNKNOWN
            w_LinkDataID = 0
            If ClsVal_CustomerCommonInfo IsNot Nothing Then
                Select Case ClsVal_CustomerCommonInfo.Int_StdCustomerStyle
                    ' Each standard style maps to one customer detail table and its matching slot
                    ' name in the link-ID array. The same style numbers are dispatched again after
                    ' the read.
                    Case 10
                        w_TableNo = NSDSystemTable.TableNo.Tbl_CustomerHyakaten1Info
                        w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten1Info
                    Case 11
                        w_TableNo = NSDSystemTable.TableNo.Tbl_CustomerHyakaten02Info
                        w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerHyakaten02Info
                    Case 100
                        w_TableNo = NSDSystemTable.TableNo.Tbl_CustomerKaguInfo
                        w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKaguInfo
                    Case 200
                        w_TableNo = NSDSystemTable.TableNo.Tbl_CustomerKashiInfo
                        w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerKashiInfo
                    Case 300
                        w_TableNo = NSDSystemTable.TableNo.Tbl_CustomerGyousaiInfo
                        w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerGyousaiInfo
                    Case 400
                        w_TableNo = NSDSystemTable.TableNo.Tbl_CustomerTypeCInfo
                        w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeCInfo
                    Case 500
                        w_TableNo = NSDSystemTable.TableNo.Tbl_CustomerTypeEInfo
                        w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTypeEInfo
                    Case 600
                        w_TableNo = NSDSystemTable.TableNo.Tbl_CustomerSportsInfo
                        w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerSportsInfo
                    Case 700
                        w_TableNo = NSDSystemTable.TableNo.Tbl_CustomerTurnaroundInfo
                        w_LinkDataIDIndex = NSDSystemTableWrite.NSD_CustomerCommonInfo_LinkDataID.ID_CustomerTurnaroundInfo
                End Select

                ' The read target is cleared so that a failed read never leaves an older record in
                ' w_ReadData.
                w_ReadData = Nothing
                w_FileInfo = ClsPub_DataFile.GetFileInfo(w_TableNo)
                w_ReadIndex = 0
                ' The link-ID array is offset by one from the slot enum. Slot 0 holds the common
                ' record's link ID, which is read a few lines down, and each style table's ID sits
                ' at its enum value plus one.
                w_LinkDataID = ClsVal_CustomerCommonInfo.Int64_LinkDataID(w_LinkDataIDIndex + 1)
                ' Read_DataFile reports success as a Boolean and fills w_ReadData with the style
                ' record. When it fails, control goes to the ElseIf branch and no per-style fill
                ' runs.
                If ClsPub_DataFile.Read_DataFile(w_ReadData, w_ReadIndex, w_FileInfo.FileNo, w_LinkDataID, Nothing) Then
                    w_PrintPatternNo = 0
                    w_CommonData = Nothing
                    ' The common customer record is read again here only to obtain its print
                    ' pattern number. It uses the link ID in slot 0 of the same array.
                    w_CommonFileInfo = ClsPub_DataFile.GetFileInfo(NSDSystemTable.TableNo.Tbl_CustomerCommonInfo)
                    w_LinkDataID = ClsVal_CustomerCommonInfo.Int64_LinkDataID(0)
                    If ClsPub_DataFile.Read_DataFile(w_CommonData, w_ReadIndex, w_CommonFileInfo.FileNo, w_LinkDataID, Nothing) Then
                        ' If the common read fails, w_PrintPatternNo stays 0. With a non-empty
                        ' combo, the first print pattern then gets selected.
                        w_PrintPatternNo = CType(w_CommonData, NSDSystemTable.NSDTbl_CustomerCommonInfo).Int_PrintPatternNo
                    End If
                    With Cmb_PrintPattern
                        Select Case w_PrintPatternNo
                            ' The range case guards the combo index. For example, with three
                            ' patterns, a stored value of 5 matches no case and the current
                            ' selection is left as it is.
                            Case 0 To .Items.Count - 1
                                .SelectedIndex = w_PrintPatternNo
                        End Select
                    End With

                    Select Case ClsVal_CustomerCommonInfo.Int_StdCustomerStyle
                        Case 10
                            ' w_DktControl is the slip kind item found in the combo loop. Each
                            ' fill method writes into the text boxes it holds.
                            SetControl_CustomerInfo_Hyakaten_01(w_DktControl, CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerHyakaten1Info))
                        Case 11
                            SetControl_CustomerInfo_Hyakaten_02(w_DktControl, CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerHyakaten02Info))
                            ' For style 11, the tax display flags of the current slip kind also
                            ' come from the record's Str_TaxCalc1 and Str_TaxCalc2. CBool2 falls
                            ' back to False for both.
                            With CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerHyakaten02Info)
                                Cls_NowDenpyouKind.BlnCls_SetTaxDispIndex = CBool2(.Str_TaxCalc1, False)
                                Cls_NowDenpyouKind.BlnCls_SetTaxCutDispIndex = CBool2(.Str_TaxCalc2, False)
                            End With
                        Case 100
                            SetControl_CustomerInfo_Kagu(w_DktControl, CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerKaguInfo))
                        Case 200
                            SetControl_CustomerInfo_Kashi(w_DktControl, CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerKashiInfo))
                        Case 300
                            SetControl_CustomerInfo_Gyousai(w_DktControl, CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerGyousaiInfo))
                        Case 400
                            SetControl_CustomerInfo_Type_C(w_DktControl, CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerTypeCInfo))
                        Case 500
                            SetControl_CustomerInfo_Type_E(w_DktControl, CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerTypeEInfo))
                        Case 600
                            SetControl_CustomerInfo_Sports(w_DktControl, CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerSportsInfo))
                        Case 700
                            SetControl_CustomerInfo_Turnaround(w_DktControl, CType(w_ReadData, NSDSystemTable.NSDTbl_CustomerTurnaroundInfo))
                    End Select
                ElseIf ClsVal_CustomerCommonInfo IsNot Nothing Then
                    With Cmb_PrintPattern
                        Select Case ClsPrv_CustomerCommonInfo.Int_PrintPatternNo
                            Case 0 To .Items.Count - 1
                                .SelectedIndex = ClsPrv_CustomerCommonInfo.Int_PrintPatternNo
                        End Select
                    End With
                End If

                ' After a slip kind switch, focus returns to Txt_Customer and an Enter keystroke
                ' is queued through SendKeys. The form therefore processes the customer field as
                ' if the user had confirmed it again. This happens only after the header has been
                ' filled.
                If w_BlnDo2Focus Then
                    Txt_Customer.Focus()
                    SendKeys.Send("{Enter}")
                End If

                ' Only style 600 has an extra step after filling, ChangeCtrl_Sports. The other
                ' listed styles, and any unlisted style, do nothing here.
                Select Case ClsVal_CustomerCommonInfo.Int_StdCustomerStyle
                    Case 10, 11, 100, 200, 300, 400, 500
                    Case 600
                        ChangeCtrl_Sports()
                    Case 700
                End Select
            End If

        Catch ex2 As Exception
        End Try
    End Sub

    '-----------------------------------------------------------------------------------
    '   選択された得意先の共通情報を　'百貨店'　の場合に編集する
    '
    '                           2014.02.13
    '-----------------------------------------------------------------------------------
    Private Sub SetControl_CustomerInfo_Hyakaten_01(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                                    ByVal ClsVal_CustomerInfo As NSDSystemTable.NSDTbl_CustomerHyakaten1Info)
        ' Writes the customer's Hyakaten1 record into the header text boxes of the given slip
        ' kind. The field order follows the case numbers, and empty fields are skipped so the
        ' existing text stays.
        Try
            Dim w_HyakatenInfo As NSDSystemTable.NSDTbl_CustomerHyakaten1Info
            Dim w_SysTableIndex As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim CIntC_TableIndex As Integer = 1
            ' TableCtrlIndex with table index 1 returns the map from header text enum values to
            ' control indexes in ClsRef_DKind.
            w_SysTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex( _
                                                NSDSystemTable.TableNo.Tbl_UriageDenpyou, _
                                                CIntC_TableIndex)

            Dim w_count As Integer = 0
            Dim w_CtrlIndex As Integer = 0
            ' The starting value is only an initializer. Each case below assigns the field's own
            ' enum value before it is used.
            Dim w_CtrlInfo As NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_JisyaDenpyouNo

            w_HyakatenInfo = ClsVal_CustomerInfo
            ' A missing record is replaced by a new default record, so the loop can read its
            ' fields without a Nothing check.
            If w_HyakatenInfo Is Nothing Then
                '個別情報の設定無し／初期状態
                w_HyakatenInfo = New NSDSystemTable.NSDTbl_CustomerHyakaten1Info
            End If

            '***************************************************************************
            ' 与えられた得意先情報より設定すべきテキストBoxの内容を読み込み設定する
            '***************************************************************************
            Dim w_Str As String

            ' The loop has no end condition of its own. It runs cases 0 to 18 in order and leaves
            ' through the Case Else exit once w_count reaches 19.
            Do
                w_Str = ""
                Select Case w_count
                    Case 0
                        ' 伝票区分
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_DenpyouSubKind
                        ' This integer is converted to a string by assignment, so it is never
                        ' empty. For example, 0 becomes "0" and is always written.
                        w_Str = w_HyakatenInfo.Int_Denpyou_Style

                    Case 1
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_HyakatenCode
                        w_Str = w_HyakatenInfo.Str_HCode

                    Case 2
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_MiseBetu
                        w_Str = w_HyakatenInfo.Str_MiseBetu

                    Case 3
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_HyakatenName
                        w_Str = w_HyakatenInfo.Str_Name

                    Case 4
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_HinbetuNo
                        w_Str = w_HyakatenInfo.Str_HinbetuNo

                    Case 5
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TaxKind
                        w_Str = w_HyakatenInfo.Str_TaxKind

                    Case 6
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Syubetu1
                        w_Str = w_HyakatenInfo.Str_Syubetu1

                    Case 7
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Syubetu2
                        w_Str = w_HyakatenInfo.Str_Syubetu2

                    Case 8
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TorihikisakiCode
                        w_Str = w_HyakatenInfo.Str_TCode

                    Case 9
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_TorihikisakiName
                        w_Str = w_HyakatenInfo.Str_TName

                    Case 10
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_NouhinArea
                        w_Str = w_HyakatenInfo.Str_NouhinArea

                    Case 11
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_MisedasiArea
                        w_Str = w_HyakatenInfo.Str_MisedashiArea

                    Case 12
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_UribaArea
                        w_Str = w_HyakatenInfo.Str_UribaName

                    Case 13
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_NaisenTEL
                        w_Str = w_HyakatenInfo.Str_NaisenNo

                    Case 14
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Tantousya
                        w_Str = w_HyakatenInfo.Str_Tantousya

                    Case 15
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Meisai_Field_A
                        w_Str = w_HyakatenInfo.Str_MeisaiColumnA

                    Case 16
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Field_B
                        w_Str = w_HyakatenInfo.Str_ColumnB

                    Case 17
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Field_C
                        w_Str = w_HyakatenInfo.Str_ColumnC

                    Case 18
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex.Txt_Tekiyo
                        ' The record's Str_ColumnD field goes into the Txt_Tekiyo control. Here
                        ' the enum and field names differ.
                        w_Str = w_HyakatenInfo.Str_ColumnD

                    Case Else
                        ' Past the last field, the method ends directly, because nothing follows
                        ' the loop in this method.
                        Exit Sub

                End Select

                ' The control index is looked up before the empty check. A lookup that throws
                ' therefore ends the whole fill through the Catch even for an empty field, and the
                ' fields already written are kept.
                w_CtrlIndex = w_SysTableIndex.Items(w_CtrlInfo)

                ' Nothing or empty strings leave the text box untouched and skip its lost-focus
                ' handling.
                If String.IsNullOrEmpty(w_Str) = True Then GoTo GOTONEXTRECORD

                ' テキストボックスへ設定
                SetControl_TextValue(ClsRef_DKind, w_CtrlIndex, w_Str)

                ' LostFocusイベントを呼ぶ
                TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(w_CtrlIndex))

' Both the written path and the skipped path reach this label, so each field advances w_count
' exactly once.
GOTONEXTRECORD:
                w_count += 1
            Loop

        Catch ex As Exception
        End Try
    End Sub

    '-----------------------------------------------------------------------------------
    '   選択された得意先の共通情報を　'百貨店'　の場合に編集する
    '
    '                           2014.02.13
    '-----------------------------------------------------------------------------------
    Private Sub SetControl_CustomerInfo_Hyakaten_02(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                                    ByVal ClsVal_CustomerInfo As NSDSystemTable.NSDTbl_CustomerHyakaten02Info)
        ' Same pattern as the Hyakaten1 fill, but it uses table index 2 and the Hyakaten02 text
        ' enum. It runs 21 fields, cases 0 to 20, starting with the ID code. Style 11 additionally
        ' sets tax display flags after this call returns.
        Try
            Dim w_HyakatenInfo As NSDSystemTable.NSDTbl_CustomerHyakaten02Info
            Dim w_SysTableIndex As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim CIntC_TableIndex As Integer = 2
            ' The index map for table index 2 decides which control in ClsRef_DKind each enum
            ' value refers to.
            w_SysTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex( _
                                               NSDSystemTable.TableNo.Tbl_UriageDenpyou, _
                                               CIntC_TableIndex)

            Dim w_count As Integer = 0
            Dim w_CtrlIndex As Integer = 0
            Dim w_CtrlInfo As NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_JisyaDenpyouNo

            w_HyakatenInfo = ClsVal_CustomerInfo
            ' With no record, a new default Hyakaten02 record is used so that every case can read
            ' a field.
            If w_HyakatenInfo Is Nothing Then
                '個別情報の設定無し／初期状態
                w_HyakatenInfo = New NSDSystemTable.NSDTbl_CustomerHyakaten02Info
            End If

            '***************************************************************************
            ' 与えられた得意先情報より設定すべきテキストBoxの内容を読み込み設定する
            '***************************************************************************
            Dim w_Str As String

            ' The cases run in a fixed order: codes and names first, then the area, person and
            ' column fields. The loop stops at w_count 21.
            Do
                w_Str = ""
                Select Case w_count
                    Case 0
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_IDCode
                        w_Str = w_HyakatenInfo.Str_IDCode

                    Case 1
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_HyakatenCode
                        w_Str = w_HyakatenInfo.Str_HCode

                    Case 2
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_MiseCode
                        w_Str = w_HyakatenInfo.Str_MiseCode

                    Case 3
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_HyakatenName
                        w_Str = w_HyakatenInfo.Str_Name

                    Case 4
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_SiireKeitai
                        w_Str = w_HyakatenInfo.Str_SiireKeitai

                    Case 5
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_HinNo
                        w_Str = w_HyakatenInfo.Str_HinbetuNo

                    Case 6
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Field_A
                        w_Str = w_HyakatenInfo.Str_A

                    Case 7
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Nefuda
                        w_Str = w_HyakatenInfo.Str_Nefuda

                    Case 8
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TaxKind
                        w_Str = w_HyakatenInfo.Str_TaxKind

                    Case 9
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_NefudaHouhou
                        w_Str = w_HyakatenInfo.Str_NefudaHouHou

                    Case 10
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TorihikisakiCode
                        w_Str = w_HyakatenInfo.Str_TCode

                    Case 11
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_BR
                        w_Str = w_HyakatenInfo.Str_BR

                    Case 12
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_TorihikisakiName
                        w_Str = w_HyakatenInfo.Str_TName

                    Case 13
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_NouhinArea
                        w_Str = w_HyakatenInfo.Str_NouhinArea

                    Case 14
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_MisedashiArea
                        w_Str = w_HyakatenInfo.Str_MisedashiArea

                    Case 15
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_UribaArea
                        w_Str = w_HyakatenInfo.Str_UribaName

                    Case 16
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Tantousya
                        w_Str = w_HyakatenInfo.Str_Tantousya

                    Case 17
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_NaisenTEL
                        w_Str = w_HyakatenInfo.Str_NaisenNo

                    Case 18
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Field_B
                        w_Str = w_HyakatenInfo.Str_ColumnB

                    Case 19
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Field_C
                        w_Str = w_HyakatenInfo.Str_ColumnC

                    Case 20
                        w_CtrlInfo = NSDSystemTableWrite.NSD_Uriage_Header_Hyakaten02_Info_TextIndex.Txt_Field_D
                        w_Str = w_HyakatenInfo.Str_ColumnD

                    Case Else
                        Exit Sub

                End Select

                ' This lookup runs for every field, including empty ones. A failure here ends the
                ' fill through the Catch.
                w_CtrlIndex = w_SysTableIndex.Items(w_CtrlInfo)

                ' Empty values are skipped, so text the form already holds in that box stays.
                If String.IsNullOrEmpty(w_Str) = True Then GoTo GOTONEXTRECORD

                ' テキストボックスへ設定
                SetControl_TextValue(ClsRef_DKind, w_CtrlIndex, w_Str)

                ' LostFocusイベントを呼ぶ
                TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(w_CtrlIndex))

GOTONEXTRECORD:
                w_count += 1
            Loop

        Catch ex As Exception
        End Try
    End Sub

    '-----------------------------------------------------------------------------------
    '   選択された得意先の共通情報を　'家具'　の場合に編集する
    '
    '                           2014.02.14
    '-----------------------------------------------------------------------------------
    Private Sub SetControl_CustomerInfo_Kagu(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                             ByVal ClsVal_CustomerInfo As NSDSystemTable.NSDTbl_CustomerKaguInfo)
        ' Fills the header from the Kagu customer record using table index 3, for 8 fields (cases
        ' 0 to 7). Unlike the other fill methods, it also keeps the record as the current Kagu
        ' table info after the loop.
        Try
            Dim w_KaguInfo As NSDSystemTable.NSDTbl_CustomerKaguInfo
            Dim w_SysTableIndex As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim CIntC_TableIndex As Integer = 3
            w_SysTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex( _
                                               NSDSystemTable.TableNo.Tbl_UriageDenpyou, _
                                               CIntC_TableIndex)

            Dim w_count As Integer = 0
            Dim w_CtrlIndex As Integer = 0
            Dim w_CtrlInfo As NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_JisyaDenpyouNo

            w_KaguInfo = ClsVal_CustomerInfo
            ' A missing record becomes a new default record. That default is also what gets stored
            ' as the current Kagu info after the loop.
            If w_KaguInfo Is Nothing Then
                '個別情報の設定無し／初期状態
                w_KaguInfo = New NSDSystemTable.NSDTbl_CustomerKaguInfo
            End If

            '***************************************************************************
            ' 与えられた得意先情報より設定すべきテキストBoxの内容を読み込み設定する
            '***************************************************************************
            Dim w_Str As String

            ' The loop runs cases 0 to 7. Case Else leaves only the loop, not the method, so the
            ' storing step after it still runs.
            Do
                w_Str = ""
                Select Case w_count
                    Case 0
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_CustomerName1
                        w_Str = w_KaguInfo.Str_Name

                    Case 1
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_EigyousyoCode
                        w_Str = w_KaguInfo.Str_EigyousyoCode

                    Case 2
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_EigyousyoName
                        w_Str = w_KaguInfo.Str_EigyousyoName

                    Case 3
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikiKbun
                        w_Str = w_KaguInfo.Str_TorihikiKbn

                    Case 4
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_OderName
                        w_Str = w_KaguInfo.Str_OrderName

                    Case 5
                        '家具得意先選択内容が取引先コード名の場合です
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikisakiCode
                        w_Str = w_KaguInfo.Str_TCode

                    Case 6
                        '家具得意先選択内容が取引先コード名の場合です
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_TorihikisakiName
                        w_Str = w_KaguInfo.Str_TName

                    Case 7
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kagu_Info_TextIndex.Txt_MeisaiBikou
                        w_Str = w_KaguInfo.Str_MeisaiBikou

                    Case Else
                        ' Exit Do is required here. Exiting the method instead would skip updating
                        ' Cls_Now_ReadKaguTableInfo and Cls_Now_ReadKaguTableData.
                        Exit Do

                End Select

                ' A lookup or setter exception jumps to the Catch. The storing step after the loop
                ' is then skipped too, and the previous Kagu info stays.
                w_CtrlIndex = w_SysTableIndex.Items(w_CtrlInfo)

                If String.IsNullOrEmpty(w_Str) = True Then GoTo GOTONEXTRECORD

                ' テキストボックスへ設定
                SetControl_TextValue(ClsRef_DKind, w_CtrlIndex, w_Str)

                ' LostFocusイベントを呼ぶ
                TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(w_CtrlIndex))

GOTONEXTRECORD:
                w_count += 1
            Loop

            ' *****************************************************************************

            Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo = Nothing
            ' The record used for filling, either read or default, becomes the current Kagu table
            ' info shared with the rest of the form.
            Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo = w_KaguInfo

            '伝票得意先コードを保持しておく
            Cls_Now_ReadKaguTableData = Cls_Now_ReadKaguTableInfo.Cls_KaguTableInfo.Clone

        Catch ex As Exception
        End Try
    End Sub

    '-----------------------------------------------------------------------------------
    '   選択された得意先の共通情報を　'掛'　の場合に編集する
    '
    '                           2014.02.14
    '-----------------------------------------------------------------------------------
    Private Sub SetControl_CustomerInfo_Kashi(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo, _
                                              ByVal ClsVal_CustomerInfo As NSDSystemTable.NSDTbl_CustomerKashiInfo)
        ' Fills the header from the Kashi customer record using table index 4, for 9 fields (cases
        ' 0 to 8). Nothing is stored after the loop.
        Try
            Dim w_KashiInfo As NSDSystemTable.NSDTbl_CustomerKashiInfo
            Dim w_SysTableIndex As NSDSystemTableWrite.NSDTableItemIndexInfo
            Dim CIntC_TableIndex As Integer = 4
            ' The index map for table index 4 gives the control index of each Kashi header enum
            ' value.
            w_SysTableIndex = ClsPub_SystemTableWrite.TableCtrlIndex( _
                                                NSDSystemTable.TableNo.Tbl_UriageDenpyou, _
                                                CIntC_TableIndex)

            Dim w_count As Integer = 0
            Dim w_CtrlIndex As Integer = 0
            Dim w_CtrlInfo As NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_JisyaDenpyouNo

            w_KashiInfo = ClsVal_CustomerInfo
            ' With no record, a default Kashi record is used, so the numeric calculation style
            ' field is still read and written.
            If w_KashiInfo Is Nothing Then
                '個別情報の設定無し／初期状態
                w_KashiInfo = New NSDSystemTable.NSDTbl_CustomerKashiInfo
            End If

            '***************************************************************************
            ' 与えられた得意先情報より設定すべきテキストBoxの内容を読み込み設定する
            '***************************************************************************
            Dim w_Str As String

            ' The cases run in order 0 to 8, and the loop leaves the method at w_count 9.
            Do
                w_Str = ""
                Select Case w_count
                    Case 0
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TokuisakiName
                        w_Str = w_KashiInfo.Str_Name

                    Case 1
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_1Code
                        w_Str = w_KashiInfo.Str_1Code

                    Case 2
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_3Code
                        w_Str = w_KashiInfo.Str_3Code

                    Case 3
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_OtodokeCode
                        w_Str = w_KashiInfo.Str_OtodokeCode

                    Case 4
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_ChainCode
                        w_Str = w_KashiInfo.Str_ChainCode

                    Case 5
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TorihikisakiCode
                        w_Str = w_KashiInfo.Str_TCode

                    Case 6
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_TorihikisakiName
                        w_Str = w_KashiInfo.Str_TName

                    Case 7
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_MakerCode
                        w_Str = w_KashiInfo.Str_MakerCode

                    Case 8
                        w_CtrlInfo = NSDSystemTableWrite.CYRIBEX_Uriage_Header_Kashi_Info_TextIndex.Txt_CalcStyle
                        ' The calculation style is an integer turned into text, so it is never
                        ' empty and is always written and processed. For example, 2 becomes "2".
                        w_Str = w_KashiInfo.Int_CalcStyle.ToString

                    Case Else
                        Exit Sub

                End Select

                ' The lookup runs before the empty check, so a missing mapping stops the fill even
                ' for a blank field.
                w_CtrlIndex = w_SysTableIndex.Items(w_CtrlInfo)

                ' Blank text fields are skipped and keep whatever the text box already shows.
                If String.IsNullOrEmpty(w_Str) = True Then GoTo GOTONEXTRECORD

                ' テキストボックスへ設定
                SetControl_TextValue(ClsRef_DKind, w_CtrlIndex, w_Str)

                ' LostFocusイベントを呼ぶ
                TextBox_LostFocus_Sub(ClsRef_DKind.Cls_TextBox(w_CtrlIndex))
' Both the written path and the skipped path continue here to move to the next field.
GOTONEXTRECORD:
                w_count += 1
            Loop

        Catch ex As Exception
        End Try
    End Sub

End Class
