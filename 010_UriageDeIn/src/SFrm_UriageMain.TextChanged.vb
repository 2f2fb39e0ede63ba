' Recalculates automatically computed fields on a form whenever one of its custom text boxes
' changes. The handler reads the calculation settings attached to the changed box and runs a
' pre-step chosen by the current slip kind. It then re-runs itself on each source box so their
' values are current, and combines the configured operand boxes left to right with plus, minus,
' multiply or divide. The result is rounded by the configured style, dropped if longer than the
' box allows, written back, and may trigger tax recalculation. Form-level state steers the flow: a
' skip mode, a display-loading flag, the currently tracked box, and per-item re-entry flags. A
' focus counter saved at the end of each run lets the next run tell whether the box kept focus in
' between.
Imports NSCommon
Imports NSSystemTable

Partial Public Class SFrm_UriageMain
    Inherits Form

#Region "フィールド"

#End Region

#Region "入力時のデータチェック処理　TextChangeイベント込み"
    ''' <summary>
    ''' Shared by every calculated box and also called recursively for source boxes, so sender is
    ''' not always the box the user edited. Exceptions from any step are caught. Apart from the
    ''' Type_All case, each run ends by recording the box's focus count.
    ''' </summary>
    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Fixed at True so that Select Case on Cls_CalcInfo.Bln_OverFlow below reaches the length
        ' check only when overflow checking is switched on.
        Dim BlnConst_OverFlosCheck_OK As Boolean = True
        ' With Type_All the handler returns at once, and the focus count at the end is not updated
        ' either, because that Finally sits inside this Else.
        If IntCls_TextChanged_Skip = NSD_PG_TextChanged_Skip_No.Type_All Then
            '全てスキップはテキストチェンジイベントは起動させない
        Else

            Try
                Dim Ctl_Txt As NSDTextBox
                ' Every box handled here is expected to be an NSDTextBox. Its SetObject carries
                ' the field description, and SetTextBox holds the text actually shown.
                Ctl_Txt = DirectCast(sender, NSDTextBox)

                With Ctl_Txt

                    ' A box with no attached field description gets no processing, only the
                    ' focus-count update in the outer Finally.
                    If .SetObject IsNot Nothing Then
                        '表示データの単項目番号を取得
                        Dim Cls_ArgInfo As New TextChangedArgInfo
                        ' Cls_Item holds this field's calculation settings: source boxes, operand
                        ' indexes, operators, rounding and tax flags, and the re-entry guard.
                        Dim Cls_DInfo As NSD_PG_Text_DenpyoInfo = DirectCast(.SetObject, NSD_PG_Text_DenpyoInfo)
                        Dim Cls_DDI_DCI As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = Cls_DInfo.Cls_Item
                        Dim BlnEqualFocus As Boolean = False

                        ' The outer Finally copies GotFocusCount into
                        ' BeforeTextChangeGotFocusCount after each run. If they still match, the
                        ' box has not gained focus again since the last run.
                        If .GotFocusCount = .BeforeTextChangeGotFocusCount Then
                            'フォーカスを持ってる状態での値変更
                            BlnEqualFocus = True
                        End If
                        ' Passed to the slip-kind pre-steps so they can act differently for a
                        ' change made while the box keeps focus.
                        Cls_ArgInfo.Bln_EqualFocus = BlnEqualFocus          'フォーカスありなし判断の為
                        Cls_ArgInfo.Cls_DInfo = Cls_DInfo

                        If Cls_DDI_DCI IsNot Nothing Then
                            Dim BlnSetTextChanged As Boolean = False
                            ' If any exception is thrown inside this block, it is caught and
                            ' discarded. The Finally still releases the guard only when this call
                            ' is the one that set it.
                            Try
                                ' Re-entry guard. While this item's handler is running, a nested
                                ' call with the text it saved returns at once. A nested call with
                                ' different text carries on without setting the flag again.
                                ' The "#,0" shape of a money box (1100 shown as 1,100) is the same
                                ' text here, so the formatting does not start the handler again.
                                ' Only the call that set the flag clears it in the Finally below, so
                                ' a nested call leaving by GoTo does not end the outer call's guard.
                                If Cls_DDI_DCI.Bln_TextBox_TextChanged Then
                                    '実行中に戻る人は、前回とデータが異なるかチェック
                                    '結果、データが異なる場合にのみ、このイベントを続ける
                                    If Replace(Cls_DDI_DCI.Str_TextBox_TextChanged, ",", "") <> Replace(.SetTextBox.Text, ",", "") Then GoTo JUMP_NEXT

                                    '結果が同じなら、テキストチェンジイベントは起動させない
                                    GoTo JUMP_TextChange
                                Else
                                    '実行中フラグをセットしてからデータチェック
                                    Cls_DDI_DCI.Bln_TextBox_TextChanged = True
                                    ' Marks this call as the owner of the guard.
                                    BlnSetTextChanged = True
                                End If
' Both a fresh call and a nested call with different text arrive here. The saved text is refreshed
' so later nested calls compare against the newest value.
JUMP_NEXT:
                                '入力されたテキストを保存
                                Cls_DDI_DCI.Str_TextBox_TextChanged = .SetTextBox.Text

                                ' In Type_MeisaiSetting mode the slip-kind pre-step is skipped,
                                ' but recalculation still runs. Exactly one pre-step runs, chosen
                                ' by the current slip kind. Kinds not listed get no pre-step.
                                If IntCls_TextChanged_Skip <> NSD_PG_TextChanged_Skip_No.Type_MeisaiSetting Then
                                    '事前処理 各伝票種類毎の処理
                                    Select Case Cls_NowDenpyouKind.Int_Kind
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                                            TextBox_TextChanged_Hyakaten_01(sender, Cls_ArgInfo)
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                                            TextBox_TextChanged_Hyakaten_02(sender, Cls_ArgInfo)
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                                            TextBox_TextChanged_Kagu(sender, Cls_ArgInfo)
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                                            TextBox_TextChanged_Kashi(sender, Cls_ArgInfo)
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                                            TextBox_TextChanged_Gyousai(sender, Cls_ArgInfo)
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                                            TextBox_TextChanged_Type_C(sender, Cls_ArgInfo)
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                                            TextBox_TextChanged_Type_E(sender, Cls_ArgInfo)
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                                            TextBox_TextChanged_Sports(sender, Cls_ArgInfo)
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                                            TextBox_TextChanged_Turnaround(sender, Cls_ArgInfo)
                                    End Select
                                End If
                                ' IntI is reused by each of the loops that follow, which all reset
                                ' it in their For statements.
                                Dim IntI As Integer

                                ' While display data is being loaded, no recalculation or tax step
                                ' runs. The GoTo leaves the inner Try, so its Finally still clears
                                ' the guard.
                                If BlnCls_ReadDispData Then
                                    GoTo JUMP_TextChange
                                Else
                                    'テキストチェンジイベントの実行
                                    IntI = 0
                                    ' Int_AutoCalcSourceIndexNo lists positions in Cls_TextList
                                    ' whose own calculations feed this one. Each is recalculated
                                    ' first by calling this handler on it with the same event
                                    ' args.
                                    If Cls_DDI_DCI.Int_AutoCalcSourceIndexNo IsNot Nothing Then
                                        Dim Ctl_Txt_CalcItem1 As NSDTextBox '計算元データコントロール

                                        For IntI = 0 To Cls_DDI_DCI.Int_AutoCalcSourceIndexNo.Length - 1
                                            ' The re-entry guard on each source item keeps a chain
                                            ' of sources from looping when their text has not
                                            ' changed.
                                            Ctl_Txt_CalcItem1 = DirectCast(Cls_DInfo.Cls_TextList(Cls_DDI_DCI.Int_AutoCalcSourceIndexNo(IntI)), NSDTextBox)

                                            Dim BlnSkip As Boolean = False
                                            '明細時には、ヘッダーでタブスキップデータはスキップする
                                            If IntCls_TextChanged_Skip = NSD_PG_TextChanged_Skip_No.Type_MeisaiSetting AndAlso
                                                            Ctl_Txt_CalcItem1.SetObject IsNot Nothing Then
                                                ' In Type_MeisaiSetting mode, a source whose field
                                                ' style is Style_Meisai is not recalculated. Sources
                                                ' without a field description are always
                                                ' recalculated.
                                                Dim Cls_DInfo_Skip As NSD_PG_Text_DenpyoInfo = DirectCast(Ctl_Txt_CalcItem1.SetObject, NSD_PG_Text_DenpyoInfo)
                                                If Cls_DInfo_Skip.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                                                    BlnSkip = True
                                                End If
                                            End If

                                            ' Each recursive call can rewrite the source box's
                                            ' text before this item reads it below.
                                            If BlnSkip = False Then
                                                '計算元データ変って計算が必要な場合
                                                TextBox_TextChanged(Ctl_Txt_CalcItem1, e)   '計算元の再帰し
                                            End If
                                        Next
                                    End If

                                    '自動計算あり
                                    If Cls_DDI_DCI.Bln_AutoCalc Then

                                        '自動計算ありで、上部のTextBoxに値が設定されており
                                        'フォーカスが奪われていればデータチェックを行う
                                        If .SetTextBox IsNot Nothing Then
                                            ' The calculation only runs when the box is not being
                                            ' edited, so typed input is never overwritten. A
                                            ' tracked current box must exist and must be a
                                            ' different control from sender.
                                            If Not .SetTextBox.Focused AndAlso Cls_Now_TxtBox IsNot Nothing Then
                                                ' Equals compares against sender, which may be a
                                                ' source box reached through recursion rather than
                                                ' the box the user changed.
                                                If Not Cls_Now_TxtBox.Equals(sender) Then
                                                    Dim Blnnull As Boolean      '計算データ空判断

                                                    Dim Obj_Res As Object               '計算用仮結果（オブジェクト:数値・空判断用）

                                                    ' With no operand list, or a first index of 0, the
                                                    ' formula step is skipped entirely, but the tax step
                                                    ' further down still runs.
                                                    If Cls_DDI_DCI.Int_AutoCalcItemIndex Is Nothing Then
                                                        '計算項目なしは何もしない
                                                    ElseIf Cls_DDI_DCI.Int_AutoCalcItemIndex(0) = 0 Then
                                                        '特殊計算で計算しない設定ではパスする
                                                    Else

                                                        ' In Type_MeisaiSetting mode, an item whose own
                                                        ' field style is Style_Meisai is not recalculated.
                                                        If IntCls_TextChanged_Skip = NSD_PG_TextChanged_Skip_No.Type_MeisaiSetting AndAlso
                                                                                Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                                                            '明細部でスキップ項目なら何もしない

                                                        ElseIf Cls_DDI_DCI.Int_AutoCalcItemIndex IsNot Nothing AndAlso
                                                                                            Cls_DDI_DCI.Int_AutoCalcItemFormulaNo IsNot Nothing Then
                                                            ' Operand IntI is combined with operator IntI - 1,
                                                            ' so the loop runs to the smaller of the two last
                                                            ' indexes. With three operands and three operators,
                                                            ' Int_Loop is 2. Operands 1 and 2 then use operators
                                                            ' 0 and 1, and operator 2 is never read.
                                                            Dim Int_Loop As Integer = Cls_DDI_DCI.Int_AutoCalcItemFormulaNo.Length - 1
                                                            If Int_Loop > Cls_DDI_DCI.Int_AutoCalcItemIndex.Length - 1 Then
                                                                Int_Loop = Cls_DDI_DCI.Int_AutoCalcItemIndex.Length - 1
                                                            End If
                                                            ' Blnnull stays True until some operand is found to
                                                            ' hold data, and it decides whether the box is
                                                            ' cleared or given a result.
                                                            Blnnull = True             '空判断
                                                            Obj_Res = Nothing

                                                            '前判断（訂正判定区分の項目がある場合は、すべてチェック　ヘッダーのチェック）
                                                            If Cls_DDI_DCI.Bln_CheckTotalTeisei Then

                                                                For IntI = 0 To Int_Loop

                                                                    ' A fixed value in Str_AutoCalcItemValue takes the
                                                                    ' place of the operand box's text. The box is read
                                                                    ' only when no fixed value is set.
                                                                    Dim Obj_Item As Object = Cls_DDI_DCI.Str_AutoCalcItemValue(IntI)
                                                                    If Obj_Item Is Nothing Then
                                                                        Obj_Item = DirectCast(Cls_DInfo.Cls_TextList(Cls_DDI_DCI.Int_AutoCalcItemIndex(IntI)), NSDTextBox).SetTextBox.Text
                                                                    End If

                                                                    If NSDIsNullOrEmpty(Obj_Item) = False Then
                                                                        'ヘッダーに値があったら抜ける
                                                                        Blnnull = False
                                                                        Exit For
                                                                    End If
                                                                Next

                                                                '訂正判定区分の自動設定
                                                                If Cls_CalcInfo.Bln_Check_AutoSettingTeiseiAri Then
                                                                    Select Case Cls_NowDenpyouKind.Int_Kind
                                                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                                                                            If Cls_CalcInfo.Bln_AutoSettingTeiseiAri Then
                                                                                With NsdD_Head_Turnaround1
                                                                                    If Blnnull Then
                                                                                        .Ctrl_Txt(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Txt_Teisei).Text = "0"
                                                                                    Else
                                                                                        .Ctrl_Txt(RalmeLia.NSDD_Head_Turnaround.SyneLinIndex.Txt_Teisei).Text = "1"
                                                                                    End If
                                                                                End With
                                                                            End If

                                                                    End Select
                                                                End If

                                                                '該当データがすべてヘッダー空の時は計算しない
                                                                If Blnnull Then
                                                                    ' Jumps straight to the result step with Blnnull
                                                                    ' True, so the box is at most cleared and nothing is
                                                                    ' computed.
                                                                    GoTo JUMP_ItemChange
                                                                End If
                                                            End If

                                                            ' The running result starts as operand 0's box text.
                                                            ' Unlike the later operands, operand 0 never uses a
                                                            ' fixed value.
                                                            With DirectCast(Cls_DInfo.Cls_TextList(Cls_DDI_DCI.Int_AutoCalcItemIndex(0)), NSDTextBox).SetTextBox
                                                                Obj_Res = .Text
                                                            End With

                                                            ' An empty operand 0 leaves Blnnull as it was. The
                                                            ' remaining operands can still mark the data as
                                                            ' present.
                                                            If NSDIsNullOrEmpty(Obj_Res) = False Then
                                                                Blnnull = False
                                                            Else                                                        '項目１が空データなら関係無し
                                                                '訂正判定区分チェックの項目なら計算を止める
                                                                If Cls_DDI_DCI.Bln_CheckTeiseiKbn Then
                                                                    ' Jumps to the result step with the current Blnnull
                                                                    ' and an empty running result. If data was seen
                                                                    ' earlier, Blnnull is False and the box is emptied
                                                                    ' instead of computed.
                                                                    GoTo JUMP_ItemChange
                                                                End If

                                                                '合計訂正計算有なら画面クリア判断も必要
                                                                If Cls_DDI_DCI.Bln_CheckTotalTeisei AndAlso
                                                                                            Cls_CalcInfo.Int_TotalTeiseiCalcStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu Then
                                                                    ' In the correction-plus-quantity style, the paired
                                                                    ' sub-item text in Int_AutoCalcSubItemIndex becomes
                                                                    ' the starting value. A non-empty sub-item counts as
                                                                    ' data.
                                                                    Obj_Res = Nothing
                                                                    Obj_Res = DirectCast(Cls_DInfo.Cls_TextList(Cls_DDI_DCI.Int_AutoCalcSubItemIndex(0)), NSDTextBox).SetTextBox.Text
                                                                    If NSDIsNullOrEmpty(Obj_Res) = False Then Blnnull = False
                                                                End If
                                                            End If

                                                            ' Operands are combined strictly left to right with
                                                            ' no operator precedence. For example, operands "",
                                                            ' "5", "3" with operators plus and multiply give 5
                                                            ' after operand 1 and 15 after operand 2.
                                                            For IntI = 1 To Int_Loop
                                                                '計算補正値と自コントロールの値で計算
                                                                Dim Obj_Item As Object = Cls_DDI_DCI.Str_AutoCalcItemValue(IntI)
                                                                ' The fallback to the box text, and then to the
                                                                ' sub-item, applies only when no fixed value is set
                                                                ' for this operand.
                                                                If Obj_Item Is Nothing Then
                                                                    With DirectCast(Cls_DInfo.Cls_TextList(Cls_DDI_DCI.Int_AutoCalcItemIndex(IntI)), NSDTextBox).SetTextBox
                                                                        Obj_Item = .Text
                                                                    End With

                                                                    If NSDIsNullOrEmpty(Obj_Item) Then
                                                                        '計算して空データにならない演算子（足し算、引き算）
                                                                        '数量が空で、画面クリア時の判断が必要な場合、同じ行の数量を確認する
                                                                        If Cls_DDI_DCI.Bln_CheckTotalTeisei AndAlso
                                                                                                    Cls_CalcInfo.Int_TotalTeiseiCalcStyle = NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu Then
                                                                            Obj_Item = Nothing
                                                                            ' Same sub-item substitution as for operand 0, using
                                                                            ' the sub-item at the same position.
                                                                            Obj_Item = DirectCast(Cls_DInfo.Cls_TextList(Cls_DDI_DCI.Int_AutoCalcSubItemIndex(IntI)), NSDTextBox).SetTextBox.Text
                                                                        End If
                                                                    End If
                                                                End If

                                                                ' An empty operand seen before any data is skipped.
                                                                ' After data has been seen, an empty multiply or
                                                                ' divide operand empties the running result. An
                                                                ' empty plus or minus operand leaves the result
                                                                ' unchanged, since those Case branches are empty.
                                                                If NSDIsNullOrEmpty(Obj_Item) = False Then
                                                                    '中身のデータがあれば空データではない
                                                                    Blnnull = False
                                                                ElseIf Blnnull Then                                         '空データチェック
                                                                    '単価が空で空データの判断後なので、続送する
                                                                    Continue For
                                                                Else
                                                                    ' The Case branches for plus and minus are empty and
                                                                    ' do not fall through. Only multiplication and
                                                                    ' division reset the result.
                                                                    Select Case Cls_DDI_DCI.Int_AutoCalcItemFormulaNo(IntI - 1)
                                                                        Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus       '　足し算
                                                                        Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Minus      '　引き算
                                                                        Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication '　掛け算
                                                                            Obj_Res = Nothing           '仮結果を空に
                                                                        Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Division   '　割り算
                                                                            Obj_Res = Nothing           '仮結果を空に
                                                                    End Select
                                                                End If

                                                                ' Non-numeric operand text is ignored for the
                                                                ' arithmetic. If it is not empty, it still counted
                                                                ' as data above.
                                                                If IsNumeric(Obj_Item) Then
                                                                    Try
                                                                        ' A running result that is not numeric is re-seeded.
                                                                        ' A plus operand starts it at the value and a minus
                                                                        ' operand starts it at the negated value, so "", "7"
                                                                        ' with minus gives -7. A multiply or divide operand
                                                                        ' leaves it non-numeric, and the loop moves on.
                                                                        If IsNumeric(Obj_Res) = False Then
                                                                            Select Case Cls_DDI_DCI.Int_AutoCalcItemFormulaNo(IntI - 1)
                                                                                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus       '　足し算
                                                                                    Obj_Res = ConvertDecial(Obj_Item)           '計算元データ
                                                                                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Minus      '　引き算
                                                                                    Obj_Res = -ConvertDecial(Obj_Item)          '計算元データ
                                                                                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication '　掛け算
                                                                                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Division   '　割り算

                                                                            End Select
                                                                            Continue For
                                                                        End If

                                                                        '計算処理
                                                                        Select Case Cls_DDI_DCI.Int_AutoCalcItemFormulaNo(IntI - 1)
                                                                            Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus       '　足し算
                                                                                Obj_Res = ConvertDecial(Obj_Res) + ConvertDecial(Obj_Item)
                                                                            Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Minus      '　引き算
                                                                                Obj_Res = ConvertDecial(Obj_Res) - ConvertDecial(Obj_Item)
                                                                            Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication '　掛け算
                                                                                '計算する順番で、どちらか空なら計算しない。
                                                                                Obj_Res = ConvertDecial(Obj_Res) * ConvertDecial(Obj_Item)
                                                                            Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Division   '　割り算
                                                                                Obj_Res = ConvertDecial(Obj_Res) / ConvertDecial(Obj_Item)
                                                                        End Select
                                                                    Catch ex As Exception
                                                                        ' Any exception from the conversion or the
                                                                        ' arithmetic empties the running result. A following
                                                                        ' plus or minus operand then re-seeds it.
                                                                        Obj_Res = Nothing           '仮結果を空に
                                                                    End Try
                                                                End If
                                                            Next

' Reached after the operand loop, or by a jump from an empty-data check with Obj_Res left as it
' was.
JUMP_ItemChange:
                                                            ' When no operand held data, the box is reset
                                                            ' through InitCtrol_TextBoxValue only if
                                                            ' Bln_CalcAllNothingClearData is set. Otherwise its
                                                            ' text stays.
                                                            If Blnnull Then
                                                                If Cls_DDI_DCI.Bln_CalcAllNothingClearData Then
                                                                    '空データの場合、項目へ空セット
                                                                    Dim NsdTxt As NSDTextBox = DirectCast(sender, NSDTextBox)
                                                                    'テキストボックスのデータ初期化
                                                                    Call InitCtrol_TextBoxValue(NsdTxt)
                                                                End If

                                                            ElseIf Cls_DDI_DCI.Bln_CheckHasuu Then

                                                                ' Rounding applies only to a numeric result. Fix
                                                                ' truncates toward zero, so Style_Cut turns 12.7
                                                                ' into 12 and -12.7 into -12.
                                                                If Obj_Res IsNot Nothing AndAlso IsNumeric(Obj_Res) Then
                                                                    Dim Dec_Data As Decimal = Obj_Res
                                                                    '端数処理実施
                                                                    Select Case Cls_CalcInfo.Int_HasuuStyle
                                                                        Case NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_Cut   '　　切捨て
                                                                            Dec_Data = Fix(Dec_Data)
                                                                        ' Halves round away from zero: 12.5 becomes 13, 12.4
                                                                        ' becomes 12, and -12.5 becomes -13.
                                                                        Case NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_4Down5Up  '　　4捨5入
                                                                            If Dec_Data >= 0 Then
                                                                                Dec_Data = Fix(Dec_Data + 0.5)
                                                                            Else
                                                                                Dec_Data = Fix(Dec_Data - 0.5)

                                                                            End If
                                                                        ' Whole numbers are left alone. Any fraction moves
                                                                        ' away from zero: 12.1 becomes 13, and -12.1 becomes
                                                                        ' -13.
                                                                        Case NSDSystemTable.NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_Up    '　　切り上げ
                                                                            If Fix(Dec_Data) <> Dec_Data Then
                                                                                '小数部及びマイナスがある場合な端数処理実施
                                                                                If Dec_Data >= 0 Then
                                                                                    Dec_Data = Fix(Dec_Data + 1)
                                                                                Else
                                                                                    Dec_Data = Fix(Dec_Data - 1)
                                                                                End If
                                                                            End If
                                                                    End Select
                                                                    ' CStr writes the plain number without separators,
                                                                    ' for example 1234 rather than 1,234.
                                                                    .SetTextBox.Text = CStr(Dec_Data)
                                                                    ' With overflow checking on, text longer than the
                                                                    ' box's MaxLength is cleared rather than cut. With
                                                                    ' MaxLength 5, a result of 123456 has six characters
                                                                    ' and the box is emptied.
                                                                    Select Case ((Cls_CalcInfo.Bln_OverFlow))
                                                                        Case False
                                                                        Case BlnConst_OverFlosCheck_OK      'オーバーフローチェック
                                                                            If .SetTextBox.Text IsNot Nothing Then
                                                                                'OverFlosCheck
                                                                                If .SetTextBox.Text.Length > .SetTextBox.MaxLength Then
                                                                                    'Clear
                                                                                    .SetTextBox.Text = Nothing
                                                                                End If
                                                                            End If
                                                                    End Select
                                                                ElseIf Not String.IsNullOrEmpty(.SetTextBox.Text) AndAlso NSDIsNullOrEmpty(Obj_Res) Then    '仮結果が空で、自データがあれば初期化
                                                                    ' When the result is not numeric and the box still
                                                                    ' shows a value, the stale value is removed.
                                                                    .SetTextBox.Text = Nothing
                                                                End If
                                                            Else
                                                                If IsNumeric(Obj_Res) AndAlso Obj_Res = 24 Then
                                                                    Dim BlnDez As Boolean = Nothing
                                                                End If

                                                                ' Without rounding, the result is written as
                                                                ' computed, decimals included. An empty or Nothing
                                                                ' result empties the box.
                                                                .SetTextBox.Text = Obj_Res
                                                                ' Same MaxLength rule as on the rounding path.
                                                                Select Case Cls_CalcInfo.Bln_OverFlow
                                                                    Case False
                                                                    Case BlnConst_OverFlosCheck_OK      'オーバーフローチェック
                                                                        If .SetTextBox.Text IsNot Nothing Then
                                                                            'OverFlosCheck
                                                                            If .SetTextBox.Text.Length > .SetTextBox.MaxLength Then
                                                                                'Clear
                                                                                .SetTextBox.Text = Nothing
                                                                            End If
                                                                        End If
                                                                End Select
                                                            End If

                                                            ' The box was not focused when its value was
                                                            ' written, so its lost-focus handling is run here
                                                            ' directly on the new text.
                                                            If .LostFocusDataChange Then
                                                                .SetText_LostFocus(.SetTextBox)
                                                            End If
                                                        End If
                                                    End If

                                                    ' Tax recalculation depends only on Bln_TaxCalc. It
                                                    ' runs even when the formula step was skipped, as
                                                    ' long as the focus conditions above held.
                                                    If Cls_DDI_DCI.Bln_TaxCalc Then
                                                        '消費税計算
                                                        Calc_Tax()
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                            Finally
                                ' Cleared by the call that set it, so that a later change to this
                                ' item is processed again.
                                If BlnSetTextChanged Then Cls_DDI_DCI.Bln_TextBox_TextChanged = False
                            End Try
                        End If
                    End If
' Reached by the early exits for unchanged text and for display loading. From here only the
' focus-count update remains.
JUMP_TextChange:
                End With
            Catch ex As Exception
            Finally
                '終了処理
                Dim Ctl_Txt As NSDTextBox
                Ctl_Txt = DirectCast(sender, NSDTextBox)
                ' Records the current focus count so the next run can tell whether the box gained
                ' focus again in between.
                Ctl_Txt.BeforeTextChangeGotFocusCount = Ctl_Txt.GotFocusCount
            End Try
        End If

    End Sub
#End Region

End Class
