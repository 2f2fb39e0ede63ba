' Handles the sales-slip form's reset to new-entry state and its search-key selection, and derives
' an exclusive number for each slip kind. The New button and a change of search key both go
' through Btn_New_Click_Sub. That routine guards itself with BlnCls_CheckRun_ClearData and
' BlnCls_NewClick, so a call made while a reset is running does nothing. It also consumes
' BlnCls_SearchKeyListClear, which each caller sets just before the call. The reset clears
' tax-rate picks, read-ID info, controls, the display counter and lock flags, then rebuilds
' Cls_CalcInfo from the customer group table. GetSearchOneDataNo looks up a single key from a
' typed value and keeps the first match in Cls_SearchKey; the Subs and GetSearchOneDataNo drop
' exceptions, so a failing step ends that routine silently.
Option Explicit On

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "変数定義"






#End Region

#Region "伝票排他情報 設定"
    ''' <summary>
    ''' Picks IntCls_DenpyouExclusiveNo for the current slip kind. D_Hyakaten_01, D_Sports and
    ''' D_Turnaround read it from their header combo and set BlnRef_AnyCount True. The other listed
    ''' kinds get a fixed number; for example, D_Hyakaten_Itaku_6Line gives 2. A kind not listed
    ''' leaves the number unchanged. When no kind is set, or BlnCls_NotSetDenpyouExclusiveNo is
    ''' True, neither the number nor BlnRef_AnyCount is touched.
    ''' </summary>
    Private Sub SetDenpyouExclusiveNo(Optional ByRef BlnRef_AnyCount As Boolean = False)
        Try

            If Cls_NowDenpyouKind Is Nothing Then


            ElseIf BlnCls_NotSetDenpyouExclusiveNo = True Then


            Else


                Dim InfIdx As Integer = 0
                ' Reset only in this branch, so the caller gets True solely when one of the three
                ' combo-driven kinds is matched below.
                BlnRef_AnyCount = False

                Select Case Cls_NowDenpyouKind.Int_Kind
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                        '百貨店伝票 5行入力用
                        InfIdx = 3
                        With NsdD_Head_Hyakaten01
                            ' The number is that combo's SelectedIndex, so it is -1 when nothing
                            ' is chosen. Index 3 is cast to each header's own SyneLinIndex enum.
                            IntCls_DenpyouExclusiveNo = .Ctrl_Cmb(CType(InfIdx, RalmeLia.NSDD_Head_Hyakaten01.SyneLinIndex)).SelectedIndex
                        End With
                        BlnRef_AnyCount = True

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line
                        '百貨店伝票 買取手書き印字(5行)用
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line
                        '百貨店伝票 委託手書き印字(5行)用
                        IntCls_DenpyouExclusiveNo = 1

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_6Line
                        '百貨店伝票 委託手書き印字(6行)用
                        IntCls_DenpyouExclusiveNo = 2

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                        '百貨店伝票 買取手書き印字(外字なし5行)用
                        IntCls_DenpyouExclusiveNo = 3

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                        '百貨店伝票 委託手書き印字(外字なし5行)用
                        IntCls_DenpyouExclusiveNo = 4

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_5Line_GaiMoji
                        '百貨店伝票 買取手書き印字(外字5行)用
                        IntCls_DenpyouExclusiveNo = 5

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Kaitori_6Line
                        '百貨店伝票 買取手書き印字(外字6行)用
                        IntCls_DenpyouExclusiveNo = 6

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_6Line
                        '百貨店伝票 委託印字用
                        IntCls_DenpyouExclusiveNo = 7

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Tegaki6Line
                        '百貨店伝票 公婆・委託手書き印字印字(6行)用
                        IntCls_DenpyouExclusiveNo = 8

                    ' These two kinds share number 0 with the furniture, rental and other
                    ' single-layout kinds that follow.
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02, _
                        NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_Type2

                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                        '家具伝票用
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                        '貸衣装伝票用
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                        '慶弔儀礼用
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                        'C型場所貸し伝票
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                        'Ｅ型センター貸し伝票
                        IntCls_DenpyouExclusiveNo = 0

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                        'スポーツ伝票用
                        InfIdx = 3
                        With NsdD_Head_Sport1
                            IntCls_DenpyouExclusiveNo = .Ctrl_Cmb(CType(InfIdx, RalmeLia.NSDD_Head_Sport.SyneLinIndex)).SelectedIndex
                        End With
                        BlnRef_AnyCount = True

                    ' The Sports and Turnaround variants number from 0 within their own family, so
                    ' the same number recurs across families and a number alone does not identify
                    ' the kind.
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports1
                        IntCls_DenpyouExclusiveNo = 0
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports2
                        IntCls_DenpyouExclusiveNo = 1

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                        'リターン伝票用
                        InfIdx = 3
                        With NsdD_Head_Turnaround1
                            IntCls_DenpyouExclusiveNo = .Ctrl_Cmb(CType(InfIdx, RalmeLia.NSDD_Head_Turnaround.SyneLinIndex)).SelectedIndex
                        End With
                        BlnRef_AnyCount = True

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_1
                        IntCls_DenpyouExclusiveNo = 0
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_2
                        IntCls_DenpyouExclusiveNo = 1

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type
                        IntCls_DenpyouExclusiveNo = 2

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Type_1
                        IntCls_DenpyouExclusiveNo = 3

                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki
                        IntCls_DenpyouExclusiveNo = 4
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_Tegaki_1
                        IntCls_DenpyouExclusiveNo = 5
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_3
                        IntCls_DenpyouExclusiveNo = 6
                    Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround_4
                        IntCls_DenpyouExclusiveNo = 7
                End Select


            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "新規ボタン処理"

    ''' <summary>
    ''' Puts the New button's hint text in the first status label and empties the second while the
    ''' button has focus.
    ''' </summary>
    Private Sub Btn_New_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_New.GotFocus
        Try
            '*******************************************************************************
            '機能：新規ボタン　フォーカス処理
            'PARA:なし
            '*******************************************************************************
            ToolStripStatusLabel1.Text = "新規入力状態にします。"
            ToolStripStatusLabel2.Text = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets BlnCls_SearchKeyListClear so the reset also drops Cls_SearchKeyList; the sub clears the
    ''' flag again in its Finally, so it affects only this call.
    ''' </summary>
    Private Sub Btn_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_New.Click
        Try
            '新規入力状態にする

            BlnCls_SearchKeyListClear = True
            Btn_New_Click_Sub(True, True)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to new-entry state; BlnVal_Message allows the confirmation prompt and
    ''' BlnVal_SetFocus moves focus to the first text box. With Bln_CheckNewDataUseReadData on and a
    ''' record loaded, the user may keep the current contents as a copy. In that case the
    ''' print-pattern reset, the control clear and SetFixData are skipped, and only read-ID info,
    ''' search state, locks and the calculation info are reset.
    ''' </summary>
    Private Sub Btn_New_Click_Sub(Optional ByVal BlnVal_Message As Boolean = False, Optional ByVal BlnVal_SetFocus As Boolean = True)
        Try
            '新規入力状態にする

            If BlnCls_CheckRun_ClearData = False Then
                Try
                    BlnCls_CheckRun_ClearData = True

                    ' Suppresses text-changed processing while controls are cleared; the Finally
                    ' sets it to True afterwards, not to its earlier value.
                    BlnCls_Not_TextChanged = False

                    ' BlnCls_NewClick is False only while a reset body runs, because the inner
                    ' Finally restores True, so it is a second guard against overlapping resets.
                    If BlnCls_NewClick = True Then
                        ' The prompt appears only when it was asked for, after start-up, when not
                        ' skipped and when a record is loaded (IntCls64_ReadDataID not 0).
                        ' Answering No leaves the form as it is, though the outer Finally still
                        ' clears BlnCls_SearchKeyListClear.
                        If BlnVal_Message = True AndAlso BlnCls_Start AndAlso BlnCls_NewMessageSkip = False AndAlso Not IntCls64_ReadDataID = 0 AndAlso _
                           Mdl_Msg.NSDMsgBox("新規入力状態に戻します。" & vbCrLf & _
                                             "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.No Then


                        Else

                            Dim idxPattern As Integer

                            ' True means a full clear; it becomes False when the user chooses to
                            ' copy the current slip.
                            Dim BlnTaxCalcChk_ClearData As Boolean = True

                            Try
                                BlnCls_NewClick = False

                                With Cmb_DenpyouKind
                                    ' The tax-rate choices of every slip-kind entry in the combo
                                    ' are set to -1, not just those of the current kind.
                                    For idxPattern = 0 To .Items.Count - 1
                                        With CType(.Items(idxPattern), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
                                            '消費税率選択情報のクリア
                                            For idxTaxRitu = 0 To .IntCls_TaxRituNo.Length - 1

                                                '消費税率選択情報反映
                                                .IntCls_TaxRituNo(idxTaxRitu) = -1
                                            Next

                                        End With
                                    Next
                                End With


                                '初期入力項目情報
                                With Cls_NowDenpyouKind

                                    ' 新規入力時のみ、前回伝票入力情報を引き継いで入力するか否かの確認メッセージを出す。
                                    If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Bln_CheckNewDataUseReadData Then
                                        ' BlnCls_Skip_CheckNewDataUseReadData is set by the
                                        ' search-key handler, so changing the key never offers the
                                        ' copy.
                                        If Not IntCls64_ReadDataID = 0 AndAlso BlnCls_Skip_CheckNewDataUseReadData = False Then
                                            If Mdl_Msg.NSDMsgBox("現在の内容をコピーして新しい伝票を作成しますか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                                                BlnTaxCalcChk_ClearData = False

                                                '最優先入力項目情報が存在する場合は、クリア
                                                If Not Cls_NowDenpyouKind Is Nothing AndAlso _
                                                   Not .Cls_TextBox(IntCls_TextIndex_NoInput) Is Nothing AndAlso _
                                                   Not .Cls_TextBox(IntCls_TextIndex_NoInput).SetTextBox Is Nothing Then
                                                    InitCtrol_TextBoxValue(.Cls_TextBox(IntCls_TextIndex_NoInput))
                                                End If
                                            End If
                                        End If
                                    End If

                                    '読込み時の情報クリア
                                    Clear_ReadIDInfo()

                                    ' Print pattern 0 and a full control clear happen only on a
                                    ' full reset; a copy keeps the displayed values.
                                    If BlnTaxCalcChk_ClearData Then


                                        Cmb_PrintPattern.SelectedIndex = 0

                                        ClearAllDenpyouCtrl(Cls_NowDenpyouKind, -1)


                                    End If

                                    '各種ボタン制御
                                    SetEnabled_PrintButton()

                                    If Not Cls_NowDenpyouKind Is Nothing Then
                                        ' Cls_ReadData is cleared in both modes, while fixed data
                                        ' is applied again only after a full clear.
                                        If Not .Cls_ReadData Is Nothing Then
                                            .Cls_ReadData.Clear()
                                        End If

                                        If BlnTaxCalcChk_ClearData Then

                                            SetFixData(Cls_NowDenpyouKind, -1, False, True)
                                        End If
                                    End If

                                End With

                                ' Only callers that set BlnCls_SearchKeyListClear drop the key
                                ' list; both callers in this class set it.
                                If BlnCls_SearchKeyListClear Then Cls_SearchKeyList = Nothing

                                With NUD_DispData
                                    ' When BlnCls_NotClearDispDataNo is set, both the counter and
                                    ' the max-count label stay as they are. Otherwise the counter
                                    ' goes to 0 and the label is refreshed from the data-file
                                    ' count taken with USE_UNKNOWN.
                                    If Not BlnCls_NotClearDispDataNo Then
                                        If Not .Value = 0 Then .Value = 0
                                        '最大表示数カウント
                                        SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Cls_FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN))

                                    End If

                                End With

                                ' Runs after all clears, so it sees the field contents as the
                                ' reset leaves them.
                                SetTextBoxChangeBeforeValue()

                                '画面状態ラベル
                                SetLbl_EditKind()


                                If Not Cls_NowDenpyouKind Is Nothing Then

                                    '初期フォーカス
                                    If BlnVal_SetFocus Then
                                        ' Cls_TextBox(0) must exist with a SetTextBox; otherwise
                                        ' the exception goes to the surrounding Catch. The
                                        ' remaining steps (DispSaikenInfo, lock flags,
                                        ' Cls_CalcInfo) are then skipped.
                                        Cls_NowDenpyouKind.Cls_TextBox(0).SetTextBox.Focus()
                                    End If
                                End If


                                DispSaikenInfo(Nothing)


                                '編集中ロックフラグクリア(True:ロックされている)
                                BlnCls_EditLock = False
                                '読込み時ロックフラグクリア(True:ロックされている)
                                BlnCls_ReadEditLock = False
                                ' The lock flags above and Cls_CalcInfo are rebuilt on every
                                ' completed reset, copy or not.
                                Cls_CalcInfo = Nothing
                                Dim IntGroupIdx As Integer = 0
                                If Not Cls_NowDenpyouKind Is Nothing Then
                                    IntGroupIdx = Cls_NowDenpyouKind.Get_DenpyouHeaderKind
                                End If

                                ' The group row is picked by the current kind's header kind, or
                                ' row 0 when no kind is set.
                                Cls_CalcInfo = ClsPub_Table.MyCustomerGroupInfo.Cls_NoGroupItem(IntGroupIdx).Cls_CalcPrintInfo.Clone

                                ' When the group's style is Style_OtherSet, the current kind's own
                                ' Int_HasuuStyle replaces it.
                                If Not Cls_NowDenpyouKind Is Nothing AndAlso _
                                   Cls_CalcInfo.Int_HasuuStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_OtherSet Then
                                    Cls_CalcInfo.Int_HasuuStyle = Cls_NowDenpyouKind.Int_HasuuStyle
                                End If

                                ' In copy mode, the first text box whose Text is not Nothing loses
                                ' its SetInputCheckObject, and the loop stops there. A WinForms
                                ' TextBox returns an empty string rather than Nothing, so this is
                                ' normally the first entry.
                                If BlnTaxCalcChk_ClearData = False Then

                                    '最優先入力項目情報が存在する場合は、項目内容を消す
                                    If Not Cls_NowDenpyouKind Is Nothing AndAlso _
                                       Not Cls_NowDenpyouKind.Cls_TextBox Is Nothing Then
                                        With Cls_NowDenpyouKind
                                            For NowIdx = 0 To .Cls_TextBox.Length - 1
                                                With .Cls_TextBox(NowIdx)
                                                    If Not .SetTextBox.Text Is Nothing Then
                                                        .SetInputCheckObject = Nothing

                                                        Exit For
                                                    End If
                                                End With

                                            Next

                                        End With
                                    End If

                                    '書込みボタンを無効に
                                    SetEnabled_WriteButton(True)

                                End If

                            Catch ex As Exception
                            Finally
                                ' Restored even after an exception, so later resets are not
                                ' blocked.
                                BlnCls_NewClick = True
                            End Try

                        End If
                    End If
                Catch ex As Exception
                Finally
                    ' Both flags are cleared on every exit path, including a declined prompt or an
                    ' exception.
                    BlnCls_CheckRun_ClearData = False
                    BlnCls_SearchKeyListClear = False


                    BlnCls_Not_TextChanged = True

                End Try

            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cmb_SearchKeyName_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.GotFocus
        Try
            '*******************************************************************************
            '機能：検索キーコンボボックス フォーカス処理
            'PARA:なし
            '*******************************************************************************
            '選択色を設定
            GB_Search.BorderColor = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cmb_SearchKeyName_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.LostFocus
        Try
            '*******************************************************************************
            '機能：検索キーコンボボックス フォーカス処理
            'PARA:なし
            '*******************************************************************************
            '選択色を設定
            GB_Search.BorderColor = Color.White
            GB_Search.Refresh()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "検索項目選択 검색データ보기 선택"
    ''' <summary>
    ''' Stores the chosen key's info and index, then resets the form with the prompt allowed but
    ''' without moving focus, so focus stays on the combo. The copy prompt is suppressed for that
    ''' call, and the previous skip flag is restored afterwards. If reading the selected item
    ''' throws, the Catch leaves Cls_SearchInfo as Nothing and no reset happens.
    ''' </summary>
    Private Sub Cmb_SearchKeyName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmb_SearchKeyName.SelectedIndexChanged
        Try
            '選択された検索キーより

            Cls_SearchInfo = Nothing
            Dim NowSearchInfo As NSDSearchDataInfo.NSD_HelpSelsectDispInfo
            NowSearchInfo = DirectCast(Cmb_SearchKeyName.SelectedItem, NSDSearchDataInfo.NSD_HelpSelsectDispInfo)
            Cls_SearchInfo = NowSearchInfo.Cls_SearchDataNameInfo
            IntCls_SearchInfoNo = NowSearchInfo.Int_Index
            Dim BlnSaveNewDataUseReadDataFlag As Boolean = BlnCls_Skip_CheckNewDataUseReadData
            BlnCls_Skip_CheckNewDataUseReadData = True
            BlnCls_SearchKeyListClear = True
            Btn_New_Click_Sub(True, False)

            BlnCls_Skip_CheckNewDataUseReadData = BlnSaveNewDataUseReadDataFlag


            SetBeforeSearchText()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetBeforeSearchText()
        Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 検索キー情報代入処理
    ''' </summary>
    Private Function GetSearchDataList() As Long
        ' Hands the form's current search state (file info, header table, key index, slip-number
        ' info, search box, chosen key info and Cls_SearchKey) to the shared module routine and
        ' returns its result unchanged.
        Return Mdl_SystemMain.GetSearchDataList(Cls_FileInfo, IntCls_MainHeaderTableNo, IntCls_SearchInfoNo, Cls_DenpyouNoInfo, Cls_SearchTextBox, Cls_SearchInfo, Cls_SearchKey, Me)
    End Function

    ''' <summary>
    ''' Searches with the typed value through search definition 0 of Cls_FileInfo, whatever key is
    ''' chosen in the combo. It returns True and stores the first hit in Cls_SearchKey when the
    ''' lookup succeeds and yields a list, and False otherwise. Cls_SearchKey is set to Nothing
    ''' before the first element is read. An empty list therefore leaves it Nothing, and the Catch
    ''' returns False.
    ''' </summary>
    Private Function GetSearchOneDataNo(ByVal StrVal_Data As String) As Boolean
        Dim BlnVal As Boolean = False
        Try
            '検索キーの内容より検索キー情報を取得する
            '戻り値：検索キーでヒットする数(戻り値が0以下の時はエラー)

            Dim IntLoopCount As Integer

            Dim IntNowLoopCt2 As Integer


            '現在の入力数取得

            IntLoopCount = 0
            Dim IntSearchNameNo As Integer = 0
            Dim NowSearchNoInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO
            NowSearchNoInfo = Cls_FileInfo.SearchInfo(IntSearchNameNo)

            IntLoopCount = Cls_FileInfo.SearchInfo(IntSearchNameNo).FieldNames.Length

            Dim IntGetStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE
            ' One match style per key field, all GET_EQUAL; a definition with no fields gives an
            ' empty array and a key with no items.
            ReDim IntGetStyle(IntLoopCount - 1)
            '初期値設定
            For IntNowLoopCt2 = 0 To IntGetStyle.Length - 1
                IntGetStyle(IntNowLoopCt2) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL
            Next

            Dim StrSearchStyle As String
            ' Each search value is prefixed with the USE_UNKNOWN code as two digits. If the code
            ' were 5, it would become "05", so "123" would be sent as "05123".
            StrSearchStyle = Convert.ToString(CInt(NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN)).PadLeft(2, "0"c)
            Dim FildNameInfo As New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO

            With FildNameInfo
                ReDim .Item(IntLoopCount - 1)
                For IntLoopCt2 As Integer = 0 To IntLoopCount - 1
                    .Item(IntLoopCt2) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                    With .Item(IntLoopCt2)
                        .FieldName = CStr(Cls_FileInfo.SearchInfo(IntSearchNameNo).FieldNames(IntLoopCt2).Clone)
                        '検索キー項目値を取得
                        ReDim .SearchData(0)
                        ' Every field of the definition receives the same prefixed value as its
                        ' single search entry.
                        .SearchData(0) = StrSearchStyle & StrVal_Data
                    End With
                Next

                Dim NowData As Object
                NowData = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, FildNameInfo)

                Dim NowArgInfo As New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO

                NowArgInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, IntSearchNameNo, 0, NowData, NowSearchNoInfo, Nothing, -1)

                '1ページの総データ数取得
                Dim IntPerPageDataCount As Integer = 1
                Dim NowSearchKeyList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing

                '検索キーリスト情報取得
                If ClsPub_DataFile.GetInputSearchKeyData(NowArgInfo, IntGetStyle, NowSearchNoInfo, IntSearchNameNo, _
                                                 NowSearchKeyList, IntPerPageDataCount, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True AndAlso _
                    Not NowSearchKeyList Is Nothing Then

                    '検索キー情報
                    Cls_SearchKey = Nothing
                    Cls_SearchKey = NowSearchKeyList(0)

                    BlnVal = True
                End If

            End With
        Catch ex As Exception
        End Try


        Return BlnVal
    End Function
#End Region

End Class
