' Reacts to text changes in the form's detail rows for four row layouts, keeping each row's
' dependent boxes consistent after an edit. Each handler finds the row's first box through
' Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex and reaches the row's other boxes by fixed
' offsets into Cls_NowDenpyouKind.Cls_TextBoxList. It looks up a goods record with
' GetGoodsTankaInfo from the box at offset +2. If the edited box is the row's lookup-trigger box
' and the record carries Str_Tanka1, that value is copied into a target box. A later box is then
' emptied whenever an earlier one is empty, except when the later box is the one being edited. The
' methods differ mainly in their offsets; the Type-C method also tracks two dependent boxes
' instead of one.
Option Strict Off
Option Explicit On

Imports CYRIBEX_CtrlDInfo

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form
#Region "メンバー"

#End Region

#Region " ＊＊＊テキストボックス処理＊＊＊ "


#Region " ・行差い使用なし型の処理 "

    ''' <summary>
    ''' Row handler for the layout without the extra row feature. It uses offsets +2 for the lookup,
    ''' +6 as the trigger, +9 as the Str_Tanka1 target and +10 as the box it may clear.
    ''' </summary>
    Private Sub TextBox_TextChanged_Gyousai( _
                ByVal sender As Object, _
                ByVal ClsVal_TextChangedArgInfo As TextChangedArgInfo)

        ' Any exception below is caught and discarded, so a failed cast or an out-of-range list
        ' index just stops the handler. Writes made before the failure stay in place.
        Try
            Dim DispData As CYRIBEXTextBox = CType(sender, CYRIBEXTextBox)
            Dim Bln_EqualFocus As Boolean = ClsVal_TextChangedArgInfo.Bln_EqualFocus

            With DispData
                ' Header fields are ignored entirely. Nothing runs while BlnCls_ReadDispData is
                ' True, so loading stored data into the boxes does not overwrite or clear what was
                ' loaded.
                If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                    If BlnCls_ReadDispData = False Then     'データ表示中ではない 2014 9/4 追加
                        Dim Int_MaxDigit As Integer = UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)
                        ' Int_GyouNo is 1-based while StartTextIndex is indexed from 0. If
                        ' StartTextIndex(0) returned 20, row 1 would use box 22 for the lookup, 26
                        ' as the trigger, 29 as the target and 30 as the cleared box.
                        Dim Int_StartIndex As Integer = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(ClsVal_TextChangedArgInfo.Cls_DInfo.Int_GyouNo - 1)
                        Dim Int_Index As Integer = Nothing
                        Dim DispData_Kubun As CYRIBEXTextBox        '商品区分名称
                        Dim Rec_GoodsInfo As CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo = Nothing      '単価を元に設定する
                        Dim Bln_Tanka As Boolean = False     '単価が設定されているか？

                        Int_Index = Int_StartIndex + 2
                        'これだけは特別(単価からデータを取得する)
                        DispData_Kubun = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)
                        ' GetGoodsTankaInfo fills Rec_GoodsInfo by reference from the box at +2.
                        ' When no record matches, Rec_GoodsInfo keeps its Nothing value, and the
                        ' copy step below is skipped.
                        GetGoodsTankaInfo(DispData_Kubun, Rec_GoodsInfo)      '単価からデータを取得する

                        Bln_Tanka = False
                        Int_Index = Int_StartIndex + 6
                        ' An empty +6 box marks +10 for clearing. When +6 holds text, nothing is
                        ' marked here; the only effect is the copy below, and only when the edit
                        ' came from +6 itself.
                        If System.String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text) Then        '数量が設定されている場合 2015/10/09 
                            Bln_Tanka = True
                        Else
                            ' Edits to any other box never refresh +9, so a value typed into +9 by
                            ' hand survives later edits elsewhere in the row.
                            If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) Then
                                If Not Rec_GoodsInfo Is Nothing Then        '該当データがみつかった場合
                                    If Not String.IsNullOrEmpty(Rec_GoodsInfo.Str_Tanka1) Then        '単価が設定されている場合
                                        Int_Index = Int_StartIndex + 9   '手入力で単価を入れた場合に上書きする
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = Rec_GoodsInfo.Str_Tanka1
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetText_LostFocus()
                                    End If
                                End If
                            End If
                        End If

                        Int_Index = Int_StartIndex + 9
                        ' A second reason to clear: an empty +9 also marks +10, whatever +6 holds.
                        If System.String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text) Then        '数量が設定されている場合 2015/10/09 
                            Bln_Tanka = True
                        End If
                        If Bln_Tanka = True Then
                            Int_Index = Int_StartIndex + 10
                            ' The sender is compared with the box itself, so clearing never wipes
                            ' the box the user is typing in. Example: with +6 empty and the user
                            ' typing into +10, the flag is set, but +10 keeps its text.
                            If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) = False Then
                                CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = ""
                            End If
                        End If
                    End If
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region " ・Type-C "

    ''' <summary>
    ''' Type-C row handler. It uses +2 for the lookup and +4 as the trigger. It fills +6 from
    ''' Str_GenkaTanka1 and +8 from Str_Tanka1, then decides separately whether to empty +7
    ''' (Bln_Jyuryou) and +9 (Bln_Tanka).
    ''' </summary>
    Private Sub TextBox_TextChanged_Type_C( _
                ByVal sender As Object, _
                ByVal ClsVal_TextChangedArgInfo As TextChangedArgInfo)

        Try
            Dim DispData As CYRIBEXTextBox = CType(sender, CYRIBEXTextBox)
            Dim Bln_EqualFocus As Boolean = ClsVal_TextChangedArgInfo.Bln_EqualFocus

            With DispData
                If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                    If BlnCls_ReadDispData = False Then     'データ表示中ではない 2014 9/4 追加
                        Dim Int_MaxDigit As Integer = UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)
                        ' Same 1-based row number to 0-based StartTextIndex conversion as the
                        ' other handlers; every offset below is relative to this start.
                        Dim Int_StartIndex As Integer = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(ClsVal_TextChangedArgInfo.Cls_DInfo.Int_GyouNo - 1)
                        Dim Int_Index As Integer = Nothing
                        Dim DispData_Goods As CYRIBEXTextBox        '商品区分名称
                        Dim Rec_GoodsInfo As CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo = Nothing       '単価から取得
                        Dim Bln_Jyuryou As Boolean = False
                        Dim Bln_Tanka As Boolean = False

                        Int_Index = Int_StartIndex + 2  'これだけは通常とは順番が異なる
                        'これだけは特別(単価からデータを取得する)
                        DispData_Goods = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)
                        ' Rec_GoodsInfo stays Nothing when GetGoodsTankaInfo finds no matching
                        ' goods, which disables both copies below.
                        GetGoodsTankaInfo(DispData_Goods, Rec_GoodsInfo)      '単価からデータを取得する

                        Bln_Jyuryou = False
                        Bln_Tanka = False

                        Int_Index = Int_StartIndex + 4
                        ' An empty +4 box marks both +7 and +9 for clearing. Later checks can
                        ' still cancel either mark.
                        If System.String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text) Then        '数量が設定されている場合 2015/10/09 
                            Bln_Jyuryou = True
                            Bln_Tanka = True
                        Else
                            ' The copies happen only when the edit came from +4 itself, so
                            ' hand-typed values in +6 and +8 are not replaced by edits to other
                            ' boxes.
                            If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) = True Then
                                If Not Rec_GoodsInfo Is Nothing Then        '該当データが見つかった場合
                                    ' Each write is gated on its own price. The +6 field is
                                    ' written only when Str_GenkaTanka1 is non-empty, and +8
                                    ' only when Str_Tanka1 is non-empty.
                                    If Not String.IsNullOrEmpty(Rec_GoodsInfo.Str_GenkaTanka1) Then        '単価が設定されている場合
                                        Int_Index = Int_StartIndex + 6
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = Rec_GoodsInfo.Str_GenkaTanka1
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetText_LostFocus()
                                    End If
                                    If Not String.IsNullOrEmpty(Rec_GoodsInfo.Str_Tanka1) Then        '単価が設定されている場合
                                        Int_Index = Int_StartIndex + 8    '手入力で単価を入れた場合に上書きする
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = Rec_GoodsInfo.Str_Tanka1
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetText_LostFocus()
                                    End If
                                End If
                            End If
                        End If

                        Int_Index = Int_StartIndex + 6
                        ' An empty +6 marks only +7, which pairs +6 with +7.
                        If System.String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text) Then        '数量が設定されている場合 2015/10/09 
                            Bln_Jyuryou = True
                        End If

                        '2018/04/09
                        Int_Index = Int_StartIndex + 8
                        ' An empty +8 marks only +9, which pairs +8 with +9.
                        If System.String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text) Then        '数量が設定されている場合 2015/10/09 
                            Bln_Tanka = True
                        End If

                        Int_Index = Int_StartIndex + 6
                        ' Edits inside one pair never clear the other pair: an edit from +6 or +7
                        ' cancels the +9 clear, and an edit from +8 or +9 cancels the +7 clear.
                        ' Example: +4 empty and the user typing in +8 gives Jyuryou False and
                        ' Tanka True, so only +9 is emptied.
                        If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) Then
                            Bln_Tanka = False
                        End If
                        Int_Index = Int_StartIndex + 7
                        If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) Then
                            Bln_Tanka = False
                        End If

                        Int_Index = Int_StartIndex + 8
                        If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) Then
                            Bln_Jyuryou = False
                        End If
                        Int_Index = Int_StartIndex + 9
                        If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) Then
                            Bln_Jyuryou = False
                        End If
                        '終了 2018/04/09

                        If Bln_Jyuryou = True Then
                            Int_Index = Int_StartIndex + 7
                            ' Skips the clear when +7 is the sender itself, so the box being typed
                            ' into keeps its text.
                            If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) = False Then
                                CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = ""
                            End If
                        End If
                        If Bln_Tanka = True Then
                            Int_Index = Int_StartIndex + 9
                            ' Likewise +9 is not emptied while it is the box being edited, even
                            ' when +4 or +8 is empty.
                            If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) = False Then
                                CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = ""
                            End If
                        End If
                    End If
                End If
            End With

        Catch ex As Exception

        Finally
            ' Runs after every path, including a swallowed exception or an early exit for header
            ' fields or BlnCls_ReadDispData. It copies the box's GotFocusCount into
            ' BeforeTextChangeGotFocusCount. Of the four handlers, only the Type-C and Type-E ones
            ' do this.
            Dim DispData_Focus As CYRIBEXTextBox = CType(sender, CYRIBEXTextBox)
            '現在の値を再設定
            DispData_Focus.BeforeTextChangeGotFocusCount = DispData_Focus.GotFocusCount
        End Try

    End Sub

#End Region

#Region " ・Type-E "

    ''' <summary>
    ''' Type-E row handler, with the same single-flag logic as the first handler but shifted
    ''' offsets. It uses +2 for the lookup, +7 as the trigger, +8 as the Str_Tanka1 target and +9 as
    ''' the box it may clear.
    ''' </summary>
    Private Sub TextBox_TextChanged_Type_E( _
                ByVal sender As Object, _
                ByVal ClsVal_TextChangedArgInfo As TextChangedArgInfo)

        Try
            Dim DispData As CYRIBEXTextBox = CType(sender, CYRIBEXTextBox)
            Dim Bln_EqualFocus As Boolean = ClsVal_TextChangedArgInfo.Bln_EqualFocus

            With DispData
                If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                    If BlnCls_ReadDispData = False Then     'データ表示中の場合は行わない 2014 9/4 
                        Dim Int_MaxDigit As Integer = UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)
                        ' Offsets are relative to the row start found from the 1-based Int_GyouNo
                        ' minus one.
                        Dim Int_StartIndex As Integer = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(ClsVal_TextChangedArgInfo.Cls_DInfo.Int_GyouNo - 1)
                        Dim Int_Index As Integer = Nothing
                        Dim DispData_Kubun As CYRIBEXTextBox        '商品区分名称
                        Dim Rec_GoodsInfo As CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo = Nothing      '単価を元に設定する
                        Dim Bln_Tanka As Boolean = False     '単価が設定されているか？

                        Int_Index = 0
                        Int_Index = Int_StartIndex + 2
                        'これだけは特別(単価からデータを取得する)
                        DispData_Kubun = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)
                        ' A missing goods record leaves Rec_GoodsInfo as Nothing, so no copy into
                        ' +8 happens later.
                        GetGoodsTankaInfo(DispData_Kubun, Rec_GoodsInfo)      '単価からデータを取得する

                        Bln_Tanka = False
                        Int_Index = Int_StartIndex + 7
                        ' An empty +7 marks +9 for clearing. A filled +7 leads to the copy only
                        ' when +7 itself is the sender.
                        If System.String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text) Then        '数量が設定されている場合 2015/10/09 
                            Bln_Tanka = True
                        Else
                            If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) Then
                                If Not Rec_GoodsInfo Is Nothing Then        '該当データがみつかった場合
                                    If Not String.IsNullOrEmpty(Rec_GoodsInfo.Str_Tanka1) Then        '単価が設定されている場合
                                        Int_Index = Int_StartIndex + 8   '手入力で単価を入れた場合に上書きする
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = Rec_GoodsInfo.Str_Tanka1
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetText_LostFocus()
                                    End If
                                End If
                            End If
                        End If

                        Int_Index = Int_StartIndex + 8
                        ' An empty +8 also marks +9, independent of the +7 check above.
                        If System.String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text) Then        '数量が設定されている場合 2015/10/09 
                            Bln_Tanka = True
                        End If
                        If Bln_Tanka = True Then
                            Int_Index = Int_StartIndex + 9
                            ' The sender test keeps +9 intact while the user is typing into it,
                            ' even when +7 or +8 is empty.
                            If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) = False Then
                                CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = ""
                            End If
                        End If
                    End If
                End If
            End With

        Catch ex As Exception

        Finally
            Dim DispData_Focus As CYRIBEXTextBox = CType(sender, CYRIBEXTextBox)
            '現在の値を再設定
            DispData_Focus.BeforeTextChangeGotFocusCount = DispData_Focus.GotFocusCount
        End Try

    End Sub

#End Region

#Region " ・Sports "

    ''' <summary>
    ''' Sports row handler. It adds a header hook, then applies the single-flag row logic at wider
    ''' offsets: +2 for the lookup, +13 as the trigger, +17 as the Str_Tanka1 target and +18 as the
    ''' box it may clear.
    ''' </summary>
    Private Sub TextBox_TextChanged_Sports( _
                ByVal sender As Object, _
                ByVal ClsVal_TextChangedArgInfo As TextChangedArgInfo)

        Try
            Dim DispData As CYRIBEXTextBox = CType(sender, CYRIBEXTextBox)
            Dim Bln_EqualFocus As Boolean = ClsVal_TextChangedArgInfo.Bln_EqualFocus

            With DispData
                ' A text change in header field number 3 calls ChangeCtrl_Sports. This runs before
                ' the BlnCls_ReadDispData check, so it also fires while stored data is being
                ' displayed.
                Select Case ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_FieldNo
                    Case 3
                        If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header Then
                            ChangeCtrl_Sports()
                        End If
                End Select

                If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = CYRIBEXControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                    If BlnCls_ReadDispData = False Then     'データ表示中の場合は行わない 2014 9/4 
                        Dim Int_MaxDigit As Integer = UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)
                        ' The row start comes from the 1-based row number minus one; the offsets
                        ' below assume this layout's wider row.
                        Dim Int_StartIndex As Integer = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(ClsVal_TextChangedArgInfo.Cls_DInfo.Int_GyouNo - 1)
                        Dim Int_Index As Integer = Nothing
                        Dim DispData_Kubun As CYRIBEXTextBox        '商品区分名称
                        Dim Rec_GoodsInfo As CYRIBEXSystemTable.NSDTbl_GoodsCommonInfo = Nothing      '単価を元に設定する
                        Dim Bln_Tanka As Boolean = False     '単価が設定されているか？

                        Int_Index = 0
                        Int_Index = Int_StartIndex + 2
                        'これだけは特別(単価からデータを取得する)
                        DispData_Kubun = CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)
                        GetGoodsTankaInfo(DispData_Kubun, Rec_GoodsInfo)      '単価からデータを取得する

                        Bln_Tanka = False
                        ' An empty +13 marks +18 for clearing. A filled +13 leads to the copy only
                        ' when the edit came from +13 and the record has Str_Tanka1.
                        Int_Index = Int_StartIndex + 13
                        If System.String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text) Then        '数量が設定されている場合 2015/10/09 
                            Bln_Tanka = True
                        Else
                            If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) Then
                                If Not Rec_GoodsInfo Is Nothing Then        '該当データがみつかった場合
                                    If Not String.IsNullOrEmpty(Rec_GoodsInfo.Str_Tanka1) Then        '単価が設定されている場合
                                        Int_Index = Int_StartIndex + 17   '手入力で単価を入れた場合に上書きする
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = Rec_GoodsInfo.Str_Tanka1
                                        CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetText_LostFocus()
                                    End If
                                End If
                            End If
                        End If

                        Int_Index = Int_StartIndex + 17
                        ' An empty +17 is a second, independent reason to empty +18.
                        If System.String.IsNullOrEmpty(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text) Then        '数量が設定されている場合 2015/10/09 
                            Bln_Tanka = True
                        End If
                        If Bln_Tanka = True Then
                            Int_Index = Int_StartIndex + 18
                            ' The sender check stops +18 from being emptied while it is the box
                            ' being edited.
                            If sender.Equals(CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox)) = False Then
                                CType(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Index), CYRIBEXTextBox).SetTextBox.Text = ""
                            End If
                        End If
                    End If
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub

#End Region

#End Region

End Class
