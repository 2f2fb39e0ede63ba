Option Explicit On
Option Infer Off
Imports Uriage_DeIn.Mdl_Common
Imports Uriage_DeIn.Mdl_DenpyouInfo
Imports Uriage_DeIn.Mdl_LowLevelFunction

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "テキストボックスのテキスト変更時処理（貸出）"

    '************************************************************************************************
    '* 機能     貸出のテキストボックスのテキスト変更時処理
    '* 返り値   なし
    '* 機能説明 各テキストボックスに値が入力されている事を確認し、
    '*          関連項目に対して計算を行い、結果を入力に行う。
    '*   sender                  :テキスト変更が発生したテキストボックス
    '*   ClsVal_TextChangedArgInfo 全引数情報を格納したクラス型
    '* 備考     
    '************************************************************************************************
    Private Sub TextBox_TextChanged_Kashi(ByVal sender As Object, ByVal ClsVal_TextChangedArgInfo As TextChangedArgInfo)
        ' Any exception in this handler ends it without a message and without undoing boxes
        ' already written. That includes a sender that is not an NSDTextBox, a row offset beyond
        ' Cls_TextBoxList, or CSng on text that is not a number. Because Ctrl_SenderCtrl = Nothing
        ' sits inside the Try, it is skipped too.
        Try
            ' The Try block wraps every step, so any failure ends the handler quietly. Boxes
            ' already rewritten before the failure keep their new text, because nothing is rolled
            ' back.
            Dim Bln_Customer As Boolean
            ' TmpCtrl_Sender and Ctrl_SenderCtrl refer to the same object. Text reads of the
            ' changed box go through Ctrl_SenderCtrl. Identity tests against list entries use the
            ' untyped sender and Equals.
            Dim TmpCtrl_Sender As NSDTextBox

            'Linkを置いている電話項目を仮登録にした場合、テキストボックス情報が返らず、デバッグが面倒だったのでTry内に書き出し
            TmpCtrl_Sender = DirectCast(sender, NSDTextBox)
            ' When this is True, the overwrite checks below consult the stored
            ' StrCls_CIndex_Kashi_* strings. When it is False, they consult the target box's own
            ' text.
            Bln_Customer = ClsVal_TextChangedArgInfo.Bln_EqualFocus

            '室では入力できないテキストボックスがあった場合、
            '計算ができなくなるのでテキストボックス引き戻し

            Dim Ctrl_SenderCtrl As NSDTextBox = TmpCtrl_Sender

            '明細項目のみ計算を行う
            If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove. _
                NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai AndAlso _
               BlnCls_ReadDispData = False Then   'データ読込中はスルー

                ' Only detail-line fields are calculated, and nothing is calculated while
                ' BlnCls_ReadDispData is True. Header fields and data loading reach only the end
                ' of the Try.
                Dim Int_UBound As Integer
                ' Int_StartControlIndex is the Cls_TextBoxList index of row offset 0 for the
                ' changed line. Every detail box in this handler is reached as that index plus a
                ' fixed offset between +7 and +38.
                Dim Int_StartControlIndex As Integer
                Dim Int_CntrolIndex As Integer
                Dim Bln_SenderFlg As Boolean
                Dim Bln_NoTaxTankaFlg As Boolean
                ' Sng_UnitPrice holds the computed no-tax amount written to +16, not a unit price.
                ' The field 15/17 case also uses it for the sales amount.
                Dim Sng_UnitPrice As Single
                Dim Sng_BaikaTanka As Single
                Dim Sng_NoTaxTanka As Single
                ' Sng_TotalKingaku holds the sales amount written to +18 in fields 7, 9 and 10.
                Dim Sng_TotalKingaku As Single
                ' Sng_Suuryou is read only by the field 15/17 case, which resets it to 0 before
                ' choosing a quantity box.
                Dim Sng_Suuryou As Single

                ' UBound with dimension 2 returns the upper bound of the second dimension of
                ' Int_MeisaiTextIndexList. If that array is Nothing or has only one dimension,
                ' UBound raises an exception, and the Catch ends the handler before any box is
                ' touched.
                Int_UBound = UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)

                Int_StartControlIndex = Cls_NowDenpyouKind.Cls_MeisaiInfo. _
                                        StartTextIndex(ClsVal_TextChangedArgInfo.Cls_DInfo.Int_GyouNo - 1)

                ' Each price and amount variable starts at 0. A path that writes an amount without
                ' reading a price would therefore write 0 rather than keep an older value.
                Int_CntrolIndex = 0
                Bln_SenderFlg = False
                Bln_NoTaxTankaFlg = False
                Sng_NoTaxTanka = 0
                Sng_BaikaTanka = 0
                Sng_UnitPrice = 0
                Sng_TotalKingaku = 0

                ' The UNIT default is replaced at once by the value read from index 17. If that
                ' value is neither UNIT nor BARA, the style Select Case blocks match nothing.
                ' Fields 7 and 9 then write no boxes. Field 10 writes 0 amounts when +10 has text
                ' and blanks them when it is empty. Fields 15 and 17 take the BARA path that reads
                ' only +10.
                Dim CalcStyle As NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE = NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT

                Int_CntrolIndex = 17
                ' The calculation style is read from absolute list index 17, not from a row
                ' offset, so every detail line uses the same style. It selects the UNIT or BARA
                ' branch in each field case and in the blanking at Lbl_CalcEnd.
                CalcStyle = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)

                ' This is cleared again inside the field 15/17 case, so its value here never
                ' reaches an amount.
                Sng_Suuryou = 0

                ' These two flags guard every write below. A side whose flag is False keeps its
                ' unit price and amount exactly as they are.
                Dim Bln_NoTaxBlankFlg As Boolean
                Dim Bln_SalesBlankFlg As Boolean

                '外税側・売価側の項目を計算対象とするかどうかのフラグ
                'False なら計算処理を行わない
                Bln_NoTaxBlankFlg = True
                ' Both sides start enabled. Only the sender checks below can turn one side off.
                Bln_SalesBlankFlg = True

                ' Int_CntrolIndex serves as a moving cursor for the whole handler. After this
                ' cascade it holds whichever offset was tested last, and each later block sets it
                ' again before reading or writing a box.
                Int_CntrolIndex = Int_StartControlIndex + 7
                ' This cascade decides which side may be recalculated. A sender at +15 or +16
                ' turns the sales side (+17, +18) off, and a sender at +17 or +18 turns the no-tax
                ' side (+15, +16) off. A price or amount typed on one side therefore never
                ' rewrites the other side. Quantity senders (+7, +9, +10) and any other box leave
                ' both sides on.
                If Not sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) Then
                    Int_CntrolIndex = Int_StartControlIndex + 9
                    If Not sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) Then
                        Int_CntrolIndex = Int_StartControlIndex + 10
                        If Not sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) Then
                            Int_CntrolIndex = Int_StartControlIndex + 15
                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) Then
                                ' Only the sales side is switched off. The no-tax flag stays True,
                                ' so the field 15 case can still rewrite +16 from the new +15
                                ' price.
                                Bln_SalesBlankFlg = False
                            Else
                                Int_CntrolIndex = Int_StartControlIndex + 16
                                If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) Then
                                    ' A sender at +16 matches no field case below. With the sales
                                    ' side off, its only effect is the SetText_LostFocus pass on
                                    ' +18, which is skipped, while +16 is the sender and is
                                    ' skipped too.
                                    Bln_SalesBlankFlg = False
                                Else
                                    Int_CntrolIndex = Int_StartControlIndex + 17
                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) Then
                                        ' A sender at +17 leaves the no-tax side untouched, so the
                                        ' field 17 case rewrites only +18 from the new sales
                                        ' price.
                                        Bln_NoTaxBlankFlg = False
                                    Else
                                        Int_CntrolIndex = Int_StartControlIndex + 18
                                        If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) Then
                                            Bln_NoTaxBlankFlg = False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' The cases use the same numbers as the row offsets tested above. Any other detail
                ' field matches no case here but still reaches the SetText_LostFocus calls on +16
                ' and +18 below.
                Select Case ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_FieldNo

                    ' Field 7 treats the sender's text as the quantity. It then fills the other
                    ' quantity boxes, the unit prices and, in UNIT style, both amounts from it.
                    Case 7

                        ' An empty +7 skips all recalculation and the SetText_LostFocus pass. Only
                        ' the blanking check at Lbl_CalcEnd runs.
                        If NSDIsNullOrEmpty(Ctrl_SenderCtrl.SetTextBox.Text) Then GoTo Lbl_CalcEnd

                        Select Case CalcStyle

                            ' In UNIT style the sender's quantity is multiplied directly by each
                            ' unit price. No conversion through the +29 to +33 factors takes
                            ' place.
                            Case NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT

                                '単価の集計処理

                                Dim Sng_BallSuu As Single
                                Dim Sng_BaraSuu As Single
                                Dim Bln_NoTaxKingaku As Boolean
                                Dim Bln_TaxKingaku As Boolean

                                ' ConvertSing turns the sender's text into a Single, and
                                ' Sng_BaraSuu is a plain copy. For example, text "3" gives 3 for
                                ' both, and both amounts below are 3 times their unit price.
                                Sng_BallSuu = ConvertSing(Ctrl_SenderCtrl.SetTextBox.Text)
                                Sng_BaraSuu = Sng_BallSuu

                                '相手項目がフォーカスを
                                '持っていない場合,初期化
                                Int_CntrolIndex = Int_StartControlIndex + 9
                                ' The other two quantity boxes are reset through
                                ' InitCtrol_TextBoxValue unless they have focus. A box the user is
                                ' still typing in keeps its text, and only the sender's quantity
                                ' is multiplied below.
                                If Not DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Focused Then
                                    ' Because +9 is reset here, the blanking check at Lbl_CalcEnd
                                    ' later sees only whatever quantity boxes remain filled.
                                    ' Normally that is the sender +7.
                                    InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex))
                                End If

                                Int_CntrolIndex = Int_StartControlIndex + 10
                                If Not DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Focused Then
                                    InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex))
                                End If

                                ' Bln_NoTaxKingaku records that neither +36 nor +15 had text. When
                                ' it is True, both +15 and +16 are written as "" instead of a
                                ' number.
                                Bln_NoTaxKingaku = False

                                ' For field 7 the no-tax unit price is taken from +36. When +36 is
                                ' empty, the current +15 text is kept. When both are empty, the
                                ' no-tax price and amount are written as "".
                                Int_CntrolIndex = Int_StartControlIndex + 36
                                If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                    '相手先外税額がないかを探す
                                    Int_CntrolIndex = Int_StartControlIndex + 15
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                        Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                    Else
                                        Bln_NoTaxKingaku = True
                                    End If

                                Else
                                    ' Int_CntrolIndex still points at +36 on this path, so the
                                    ' price is read from +36 and not from +15.
                                    Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                End If

                                ' +15 is rewritten even when its own text was the source, and it
                                ' is set to "" when neither source has text.
                                If Bln_NoTaxBlankFlg = True Then
                                    Int_CntrolIndex = Int_StartControlIndex + 15
                                    If Bln_NoTaxKingaku = True Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        ' The Single price is converted to text implicitly. For
                                        ' example, a +36 value of 80 writes "80" to +15, replacing
                                        ' any price the user typed there.
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_NoTaxTanka
                                    End If
                                    ' Each rewritten box other than the sender gets
                                    ' SetText_LostFocus right after its text is set. The sender is
                                    ' skipped so the box being edited is not put through it.
                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                End If

                                '売価額がセットされて
                                '空欄でないかを把握する
                                Bln_TaxKingaku = False
                                ' For field 7 the sales unit price comes from +28, with +17 as the
                                ' fallback. The same blank rule applies.
                                Int_CntrolIndex = Int_StartControlIndex + 28
                                ' Bln_TaxKingaku plays the same role for the sales side that
                                ' Bln_NoTaxKingaku plays for the no-tax side. When it is True, +17
                                ' and +18 are written as "".
                                If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                    Int_CntrolIndex = Int_StartControlIndex + 17
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                        Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                    Else
                                        Bln_TaxKingaku = True
                                    End If

                                Else
                                    ' On this path Int_CntrolIndex is still +28, so the sales
                                    ' price comes from +28.
                                    Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                End If

                                If Bln_SalesBlankFlg = True Then
                                    Int_CntrolIndex = Int_StartControlIndex + 17
                                    If Bln_TaxKingaku = True Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        ' For example, a +28 value of 120 puts "120" into +17. The
                                        ' amount step below then multiplies the same 120 by the
                                        ' quantity.
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_BaikaTanka
                                    End If
                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                End If

                                ' Prices are written before amounts. The amount here therefore
                                ' uses the same Sng_NoTaxTanka that was just placed in +15. For
                                ' example, a quantity of 3 and a price of 80 give +16 = 240.
                                If Bln_NoTaxBlankFlg = True Then
                                    ' When the source price is blank, the amount is written as ""
                                    ' rather than 0. The product is a Single converted to text
                                    ' implicitly, so it carries at most 7 significant digits.
                                    Sng_UnitPrice = Sng_BaraSuu * Sng_NoTaxTanka
                                    Int_CntrolIndex = Int_StartControlIndex + 16
                                    If Bln_NoTaxKingaku = True Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        ' When Bln_NoTaxKingaku is False but the price came from
                                        ' an empty-looking source, the amount is whatever
                                        ' ConvertSing returned times the quantity. Only a missing
                                        ' source produces "".
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_UnitPrice
                                    End If
                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                End If

                                If Bln_SalesBlankFlg = True Then
                                    ' Example: sender +7 = 3 and sales unit price 120 gives +18 =
                                    ' 360.
                                    Sng_TotalKingaku = Sng_BaraSuu * Sng_BaikaTanka
                                    Int_CntrolIndex = Int_StartControlIndex + 18
                                    If Bln_TaxKingaku = True Then
                                        ' A blank sales price source leaves +18 as "". The amount
                                        ' is not set to 0, so a later total can tell "no price"
                                        ' from a zero price.
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_TotalKingaku
                                    End If
                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                End If

                            ' The BARA branch of field 7 fills counts and unit prices only. +16
                            ' and +18 are not assigned here.
                            Case NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_BARA
                                ' The BARA branch converts the sender quantity through factor
                                ' boxes. +30 scales it into +9, and +29, or +30 with +32 or +33,
                                ' scales it into +10. Prices are copied only into empty or
                                ' unlinked price boxes.
                                Dim Sng_BallSuu As Single
                                ' Dbl_BaraSuu is declared Decimal, so each Single product assigned
                                ' to it is converted to Decimal before +10 is written from it.
                                Dim Dbl_BaraSuu As Decimal
                                Dim Sng_TaxeGai As Single
                                Dim Sng_BallTaxGai As Single
                                Dim Sng_BallTax As Single

                                ' Sng_BallSuu is the sender's quantity for this branch. Every
                                ' product below multiplies a factor box by it.
                                Sng_BallSuu = ConvertSing(Ctrl_SenderCtrl.SetTextBox.Text)
                                Dbl_BaraSuu = 0
                                Sng_TaxeGai = 0

                                ' Bln_SenderFlg is used here as an overwrite permission for one
                                ' target box at a time. It is reset to False before each target is
                                ' decided.
                                Bln_SenderFlg = False

                                ' The +9 count is derived only when +30 has text. Without it, +9
                                ' is left as it is.
                                Int_CntrolIndex = Int_StartControlIndex + 30
                                If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                    ' Sng_TaxeGai first holds the +30 factor for the +9 product.
                                    ' It is overwritten below by +29, or read again from +30, for
                                    ' the +10 product.
                                    Sng_TaxeGai = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)

                                    Int_CntrolIndex = Int_StartControlIndex + 9
                                    Bln_SenderFlg = False
                                    ' Net rule for +9: it is rewritten when it already has text.
                                    ' When it is empty, it is rewritten on direct entry, or on
                                    ' link entry only if StrCls_CIndex_Kashi_Txt_BallSuu is empty.
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                        ' A +9 box that already has text is always rewritten, so
                                        ' only an empty +9 depends on whether the change came from
                                        ' direct typing or from a link.
                                        Bln_SenderFlg = True
                                    ElseIf Bln_Customer = False Then
                                        If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                            Bln_SenderFlg = True
                                        End If
                                    ElseIf Bln_Customer = True Then
                                        ' On link entry the stored StrCls_CIndex_Kashi_Txt_BallSuu
                                        ' string decides the matter, not the box. An empty +9 is
                                        ' then filled only when that stored value is also empty.
                                        If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_BallSuu) Then
                                            Bln_SenderFlg = True
                                        End If
                                    End If
                                    If Bln_SenderFlg = True Then
                                        ' Example: +30 = 12 and sender +7 = 2 gives +9 = 24.
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_TaxeGai * Sng_BallSuu
                                        If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                            ' This SetText_LostFocus call runs only when +9 was
                                            ' actually rewritten. Skipped targets keep both their
                                            ' text and their formatting state.
                                            DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                        End If
                                    End If
                                End If

                                '数量が入っていたら
                                Bln_NoTaxTankaFlg = False
                                ' Source order for the +10 value: first +29 times the sender;
                                ' otherwise +30 times +32 times the sender; otherwise +30 times
                                ' +33 times the sender. If none of these has text,
                                ' Bln_NoTaxTankaFlg stays False and +10 is not written.
                                Int_CntrolIndex = Int_StartControlIndex + 29
                                If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                    ' From here Sng_TaxeGai holds the +29 factor. Example: +29 =
                                    ' 24 and sender +7 = 2 give Dbl_BaraSuu = 48.
                                    Sng_TaxeGai = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)

                                    Dbl_BaraSuu = Sng_TaxeGai * Sng_BallSuu
                                    Bln_NoTaxTankaFlg = True

                                    '単価数量があったら
                                Else
                                    Int_CntrolIndex = Int_StartControlIndex + 30
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                        ' This re-reads +30 for the +10 product. The +30 value is
                                        ' therefore used both for +9 above and as the first factor
                                        ' here.
                                        Sng_TaxeGai = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)

                                        Int_CntrolIndex = Int_StartControlIndex + 32
                                        If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                            'ボール数があったら
                                            Sng_BallTaxGai = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                            ' Example: +30 = 6, +32 = 4 and sender +7 = 2 gives
                                            ' 48, stored in the Decimal Dbl_BaraSuu.
                                            Dbl_BaraSuu = Sng_TaxeGai * Sng_BallTaxGai * Sng_BallSuu
                                            Bln_NoTaxTankaFlg = True

                                        Else
                                            ' +33 is consulted only when +32 is empty, so +32
                                            ' takes priority whenever both factors have text.
                                            Int_CntrolIndex = Int_StartControlIndex + 33
                                            If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                                Sng_BallTax = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                                ' Example: +30 = 6, +33 = 3 and sender +7 = 2 give
                                                ' Dbl_BaraSuu = 36.
                                                Dbl_BaraSuu = Sng_TaxeGai * Sng_BallTax * Sng_BallSuu
                                                Bln_NoTaxTankaFlg = True
                                            End If
                                        End If
                                    End If
                                End If

                                Int_CntrolIndex = Int_StartControlIndex + 10
                                Bln_SenderFlg = False
                                ' The overwrite test for +10 follows the same net rule as +9
                                ' above. An existing +10 value is always replaced. An empty +10 is
                                ' filled on direct entry, or on link entry when
                                ' StrCls_CIndex_Kashi_Txt_BaraSuu is empty.
                                If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                    Bln_SenderFlg = True
                                ElseIf Bln_Customer = False Then
                                    If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                        Bln_SenderFlg = True
                                    End If
                                ElseIf Bln_Customer = True Then
                                    If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_BaraSuu) Then
                                        Bln_SenderFlg = True
                                    End If
                                End If

                                If Bln_SenderFlg = True Then
                                    ' Here Bln_NoTaxTankaFlg only records that Dbl_BaraSuu was
                                    ' derived. Without it, +10 would be overwritten with 0.
                                    If Bln_NoTaxTankaFlg = True Then

                                        ' The Decimal is converted to text implicitly. For
                                        ' example, 48 is written as "48" into +10.
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Dbl_BaraSuu
                                        If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                            DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                        End If

                                    End If
                                End If

                                ' In BARA style, +15 takes the value of +38 only when +15 is empty
                                ' on direct entry, or when StrCls_CIndex_Kashi_Txt_NoTaxTanka is
                                ' empty on link entry. A price already in +15 is kept.
                                If Bln_NoTaxBlankFlg = True Then

                                    '外税単価がセットされて
                                    '空欄でないかを把握する
                                    Int_CntrolIndex = Int_StartControlIndex + 38
                                    ' Only a non-empty +38 can supply the BARA no-tax price. With
                                    ' +38 empty, +15 and its amount stay as they are.
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                        Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Int_CntrolIndex = Int_StartControlIndex + 15
                                        Bln_SenderFlg = False
                                        If Bln_Customer = False Then
                                            '直接入力
                                            If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                                Bln_SenderFlg = True
                                            End If
                                        ElseIf Bln_Customer = True Then
                                            'リンク先からのデータ入力
                                            If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_NoTaxTanka) Then
                                                Bln_SenderFlg = True
                                            End If
                                        End If

                                        If Bln_SenderFlg = True Then
                                            ' This copies the +38 price into +15 only under the
                                            ' permission decided just above. Unlike UNIT style, a
                                            ' filled +15 on direct entry is never replaced.
                                            DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_NoTaxTanka

                                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                            End If
                                        End If
                                    End If
                                End If

                                ' Same rule for the sales unit price: +34 is copied to +17 only
                                ' when +17 is empty on direct entry, or when
                                ' StrCls_CIndex_Kashi_Txt_BaikaTanka is empty on link entry.
                                If Bln_SalesBlankFlg = True Then
                                    '売価単価がセットされて
                                    '空欄でないかを把握する
                                    Int_CntrolIndex = Int_StartControlIndex + 34
                                    ' +34 is the only sales-price source in the BARA branch. With
                                    ' +34 empty, +17 keeps its current text.
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                        Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Int_CntrolIndex = Int_StartControlIndex + 17
                                        Bln_SenderFlg = False
                                        If Bln_Customer = False Then
                                            If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                                Bln_SenderFlg = True
                                            End If
                                        ElseIf Bln_Customer = True Then
                                            If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_BaikaTanka) Then
                                                Bln_SenderFlg = True
                                            End If
                                        End If
                                        If Bln_SenderFlg = True Then
                                            ' As with +15, the sales price is copied in only when
                                            ' permitted. No +18 amount is computed from it in this
                                            ' branch.
                                            DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_BaikaTanka

                                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                            End If

                                        End If
                                    End If
                                End If
                        End Select

                    ' Field 9 mirrors field 7. It resets +7 and +10 instead of +9 and +10, and
                    ' reads prices from +37 (no tax) and +31 (sales).
                    Case 9

                        '単価と数量の計算

                        If NSDIsNullOrEmpty(Ctrl_SenderCtrl.SetTextBox.Text) Then GoTo Lbl_CalcEnd

                        ' The field 9 style branches use the +9 sender text as their quantity in
                        ' place of +7.
                        Select Case CalcStyle

                            Case NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT

                                '単価の集計処理

                                Dim Sng_UnitNum As Single
                                Dim Sng_BallSuu As Single
                                Dim Bln_NoTaxKingaku As Boolean
                                Dim Bln_TaxKingaku As Boolean

                                ' Sng_UnitNum and Sng_BallSuu hold the same converted sender
                                ' value. The amounts below use Sng_BallSuu.
                                Sng_UnitNum = ConvertSing(Ctrl_SenderCtrl.SetTextBox.Text)
                                Sng_BallSuu = Sng_UnitNum

                                '相手項目がフォーカスを
                                '持っていない場合,初期化
                                Int_CntrolIndex = Int_StartControlIndex + 7
                                ' +7 and +10 are reset here unless focused. After this change only
                                ' +9, plus any focused box, keeps a quantity.
                                If Not DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Focused Then
                                    InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex))
                                End If

                                Int_CntrolIndex = Int_StartControlIndex + 10
                                If Not DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Focused Then
                                    InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex))
                                End If

                                Bln_NoTaxKingaku = False

                                '相手先外税額がないかを探す
                                Int_CntrolIndex = Int_StartControlIndex + 37
                                ' For field 9 the no-tax price comes from +37, with +15 as the
                                ' fallback.
                                If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                    '相手先外税単価がないかを探す
                                    Int_CntrolIndex = Int_StartControlIndex + 15
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                        '相手先外税がある場合、セットする
                                        Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                    Else
                                        Bln_NoTaxKingaku = True
                                    End If
                                Else
                                    ' Int_CntrolIndex is still +37 on this path, so the no-tax
                                    ' price comes from +37.
                                    Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                End If

                                If Bln_NoTaxBlankFlg = True Then
                                    Int_CntrolIndex = Int_StartControlIndex + 15
                                    If Bln_NoTaxKingaku = True Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        ' Like field 7, this rewrites +15 even when the value came
                                        ' from +15 itself. That is harmless for the number but
                                        ' resets the text to its Single form.
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_NoTaxTanka
                                    End If
                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                End If

                                '売価額がセットされて
                                '空欄でないかを把握する
                                Bln_TaxKingaku = False
                                ' For field 9 the sales price comes from +31, with +17 as the
                                ' fallback.
                                Int_CntrolIndex = Int_StartControlIndex + 31
                                If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                    Int_CntrolIndex = Int_StartControlIndex + 17
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                        '相手先売価単価がある場合、セットする
                                        Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                    Else
                                        Bln_TaxKingaku = True
                                    End If
                                Else
                                    ' Int_CntrolIndex is still +31 on this path, so the sales
                                    ' price is the +31 value.
                                    Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                End If

                                If Bln_SalesBlankFlg = True Then
                                    Int_CntrolIndex = Int_StartControlIndex + 17
                                    If Bln_TaxKingaku = True Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_BaikaTanka
                                    End If
                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                End If

                                If Bln_NoTaxBlankFlg = True Then
                                    ' Example: sender +9 = 5 and no-tax price 80 gives +16 = 400.
                                    Sng_UnitPrice = Sng_BallSuu * Sng_NoTaxTanka
                                    Int_CntrolIndex = Int_StartControlIndex + 16
                                    If Bln_NoTaxKingaku = True Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        ' A blank price source gives "" for +16. A zero price
                                        ' gives "0".
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_UnitPrice
                                    End If
                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                End If

                                If Bln_SalesBlankFlg = True Then
                                    ' Example: sender +9 = 5 and a sales price of 120 give +18 =
                                    ' 600.
                                    Sng_TotalKingaku = Sng_BallSuu * Sng_BaikaTanka
                                    Int_CntrolIndex = Int_StartControlIndex + 18
                                    If Bln_TaxKingaku = True Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_TotalKingaku
                                    End If
                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                End If

                            ' The BARA branch of field 9 derives only +10 and the unit prices. +16
                            ' and +18 are not assigned here.
                            Case NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_BARA

                                ' In BARA style a +9 change never touches +7 or +9 itself. It
                                ' derives only +10 from a +32 or +33 factor and copies prices from
                                ' +38 and +34.
                                Dim Sng_UnitNum As Single
                                Dim Sng_TaxeGai As Single
                                Dim Sng_Tax As Single

                                ' Sng_UnitNum is the +9 quantity that multiplies the chosen
                                ' factor.
                                Sng_UnitNum = ConvertSing(Ctrl_SenderCtrl.SetTextBox.Text)

                                Int_CntrolIndex = Int_StartControlIndex + 32
                                If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                    ' Example: +32 = 4 and sender +9 = 6 write "24" to +10.
                                    Sng_TaxeGai = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)

                                    Int_CntrolIndex = Int_StartControlIndex + 10
                                    ' With +32 present, +10 is rewritten every time, without the
                                    ' direct or link checks used in the +33 path below.
                                    DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_TaxeGai * Sng_UnitNum

                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                Else
                                    ' When +32 is empty, +33 is the multiplier, and the same
                                    ' overwrite rule as for field 7 guards +10.
                                    Int_CntrolIndex = Int_StartControlIndex + 33
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                        ' Sng_Tax holds the +33 factor. Example: +33 = 10 and
                                        ' sender +9 = 3 give "30" in +10 when the overwrite rule
                                        ' allows it.
                                        Sng_Tax = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)

                                        Int_CntrolIndex = Int_StartControlIndex + 10
                                        Bln_SenderFlg = False
                                        If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                            ' As in field 7, an existing +10 is always replaced.
                                            ' Only an empty +10 looks at the direct or link
                                            ' distinction.
                                            Bln_SenderFlg = True
                                        ElseIf Bln_Customer = False Then
                                            If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                                Bln_SenderFlg = True
                                            End If
                                        ElseIf Bln_Customer = True Then
                                            If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_BaraSuu) Then
                                                Bln_SenderFlg = True
                                            End If
                                        End If
                                        If Bln_SenderFlg = True Then
                                            DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_Tax * Sng_UnitNum
                                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                            End If
                                        End If

                                    End If
                                End If

                                If Bln_NoTaxBlankFlg = True Then

                                    '外税単価がセットされて
                                    '空欄でないかを把握する
                                    Int_CntrolIndex = Int_StartControlIndex + 38
                                    ' The BARA price copy is the same rule as in field 7. +38
                                    ' fills +15 only when +15 is empty on direct entry, or when
                                    ' the stored no-tax string is empty on link entry.
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                        Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Int_CntrolIndex = Int_StartControlIndex + 15
                                        Bln_SenderFlg = False
                                        If Bln_Customer = False Then
                                            '直接入力
                                            If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                                Bln_SenderFlg = True
                                            End If
                                        ElseIf Bln_Customer = True Then
                                            'リンク先からのデータ入力
                                            If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_NoTaxTanka) Then
                                                Bln_SenderFlg = True
                                            End If
                                        End If

                                        If Bln_SenderFlg = True Then
                                            DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_NoTaxTanka
                                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                            End If
                                        End If

                                    End If
                                End If

                                '売価単価がセットされて
                                '空欄でないかを把握する
                                If Bln_SalesBlankFlg = True Then
                                    Int_CntrolIndex = Int_StartControlIndex + 34
                                    ' With +34 empty, +17 is left as it is. No sales amount is
                                    ' written in this branch either way.
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                        Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Int_CntrolIndex = Int_StartControlIndex + 17
                                        Bln_SenderFlg = False
                                        If Bln_Customer = False Then
                                            '直接入力
                                            If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                                Bln_SenderFlg = True
                                            End If
                                        ElseIf Bln_Customer = True Then
                                            'リンク先からのデータ入力
                                            If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_BaikaTanka) Then
                                                Bln_SenderFlg = True
                                            End If
                                        End If

                                        If Bln_SenderFlg = True Then
                                            DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_BaikaTanka
                                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                            End If

                                        End If

                                    End If
                                End If

                        End Select

                    ' Field 10 always recomputes +16 and +18 itself from +10, in both styles.
                    Case 10
                        'バラ数が変更になった時の計算
                        If NSDIsNullOrEmpty(Ctrl_SenderCtrl.SetTextBox.Text) Then
                            ' An empty sender in BARA style does not jump. It falls through so
                            ' that the Else branch further down blanks +16 and +18. In UNIT style
                            ' an empty sender skips straight to the blanking at Lbl_CalcEnd.
                            Select Case CalcStyle
                                ' This BARA case has no body, so execution continues out of both
                                ' Select blocks with the sender still empty.
                                Case NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_BARA
                                Case NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT
                                    ' An empty +10 in UNIT style goes straight to the blanking
                                    ' check at Lbl_CalcEnd.
                                    GoTo Lbl_CalcEnd
                            End Select
                        End If

                        Dim Bln_NoTaxKingaku As Boolean
                        Dim Bln_TaxKingaku As Boolean

                        ' Both blank markers start False. Only a missing price source on an
                        ' enabled side sets one to True.
                        Bln_NoTaxKingaku = False
                        Bln_TaxKingaku = False

                        Select Case CalcStyle

                            ' In UNIT style +7 and +9 are reset unless focused. Prices come from
                            ' +38 (no tax) and +34 (sales), each falling back to the current +15
                            ' or +17 text.
                            Case NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT

                                '相手項目がフォーカスを
                                '持っていない場合,初期化
                                Int_CntrolIndex = Int_StartControlIndex + 7
                                ' In UNIT style a change to +10 clears +7 and +9 unless focused,
                                ' so +10 becomes the only unfocused quantity on the line.
                                If Not DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Focused Then
                                    InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex))
                                End If

                                Int_CntrolIndex = Int_StartControlIndex + 9
                                If Not DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Focused Then
                                    InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex))
                                End If

                                If Bln_NoTaxBlankFlg = True Then

                                    '外税額がセットされて
                                    '空欄でないかを把握する
                                    Int_CntrolIndex = Int_StartControlIndex + 38
                                    ' +38 takes priority over the current +15 text. When +38 has a
                                    ' price, it replaces +15 unconditionally in UNIT style.
                                    If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                        Int_CntrolIndex = Int_StartControlIndex + 15
                                        If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                            Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Else
                                            Bln_NoTaxKingaku = True
                                        End If
                                    Else
                                        Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                    End If

                                    ' +15 is written on both paths. It becomes "" when neither +38
                                    ' nor +15 had a price, which then makes the +16 amount "" as
                                    ' well.
                                    Int_CntrolIndex = Int_StartControlIndex + 15
                                    If Bln_NoTaxKingaku = True Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_NoTaxTanka
                                    End If

                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If
                                End If

                                If Bln_SalesBlankFlg = True Then

                                    '売価額がセットされて
                                    '空欄でないかを把握する
                                    Int_CntrolIndex = Int_StartControlIndex + 34
                                    ' The sales side mirrors the no-tax side. +34 takes priority,
                                    ' +17 is the fallback, and both empty means "" for +17 and
                                    ' later +18.
                                    If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then

                                        Int_CntrolIndex = Int_StartControlIndex + 17
                                        If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                            Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Else
                                            Bln_TaxKingaku = True
                                        End If
                                    Else
                                        Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                    End If

                                    Int_CntrolIndex = Int_StartControlIndex + 17
                                    If Bln_TaxKingaku = True Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                    Else
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_BaikaTanka
                                    End If

                                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                    End If

                                End If

                            ' In BARA style +38 and +34 are copied into +15 and +17 only under the
                            ' direct or link rule. Otherwise the existing +15 and +17 text is the
                            ' price.
                            Case NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_BARA

                                If Bln_NoTaxBlankFlg = True Then
                                    Int_CntrolIndex = Int_StartControlIndex + 38
                                    ' Sng_NoTaxTanka keeps the +38 value whether or not +15 was
                                    ' rewritten, and the amount below is computed from it.
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                        ' Example: +38 = 150 with a non-empty +15 on direct entry
                                        ' leaves +15 unchanged, yet the +16 amount below is
                                        ' computed from 150.
                                        Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Int_CntrolIndex = Int_StartControlIndex + 15
                                        Bln_SenderFlg = False
                                        If Bln_Customer = False Then
                                            '直接入力
                                            If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                                Bln_SenderFlg = True
                                            End If
                                        ElseIf Bln_Customer = True Then
                                            'リンク先からのデータ入力
                                            If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_NoTaxTanka) Then
                                                Bln_SenderFlg = True
                                            End If
                                        End If
                                        If Bln_SenderFlg = True Then
                                            DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_NoTaxTanka
                                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                            End If
                                        End If
                                    Else
                                        ' Without +38, the current +15 text is the price. If +15
                                        ' is also empty, +16 becomes "" rather than 0.
                                        Int_CntrolIndex = Int_StartControlIndex + 15
                                        If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                            ' This reads +15 itself, so in BARA style with no +38
                                            ' the amount follows the price already shown.
                                            Sng_NoTaxTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Else
                                            Bln_NoTaxKingaku = True
                                        End If
                                    End If
                                End If

                                If Bln_SalesBlankFlg = True Then
                                    Int_CntrolIndex = Int_StartControlIndex + 34
                                    If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                        ' As on the no-tax side, Sng_BaikaTanka keeps the +34
                                        ' value even when +17 is not rewritten.
                                        Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Int_CntrolIndex = Int_StartControlIndex + 17
                                        Bln_SenderFlg = False
                                        If Bln_Customer = False Then
                                            If String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                                Bln_SenderFlg = True
                                            End If
                                        ElseIf Bln_Customer = True Then
                                            If String.IsNullOrEmpty(StrCls_CIndex_Kashi_Txt_BaikaTanka) Then
                                                Bln_SenderFlg = True
                                            End If
                                        End If
                                        If Bln_SenderFlg = True Then
                                            DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_BaikaTanka
                                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                            End If
                                        End If
                                    Else
                                        Int_CntrolIndex = Int_StartControlIndex + 17
                                        If Not String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                            ' Without +34, the shown +17 price is used. An empty
                                            ' +17 leads to "" for +18.
                                            Sng_BaikaTanka = ConvertSing(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                        Else
                                            Bln_TaxKingaku = True
                                        End If
                                    End If
                                End If
                        End Select

                        ' Example: +10 = 5 and sales price 80 gives +18 = 400. In UNIT style the
                        ' sender always has text here, because an empty sender has already jumped.
                        If Not String.IsNullOrEmpty(Ctrl_SenderCtrl.SetTextBox.Text) Then
                            Dim Sng_BaraSuu As Single

                            ' The amounts here use the sender's own quantity rather than any +7 or
                            ' +9 value.
                            Sng_BaraSuu = ConvertSing(Ctrl_SenderCtrl.SetTextBox.Text)
                            If Bln_NoTaxBlankFlg = True Then
                                ' Example: +10 = 4 and a no-tax price of 150 give +16 = 600.
                                Sng_UnitPrice = Sng_BaraSuu * Sng_NoTaxTanka
                                Int_CntrolIndex = Int_StartControlIndex + 16
                                If Bln_NoTaxKingaku = True Then
                                    DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                Else
                                    DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_UnitPrice
                                End If
                                If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                    DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                End If
                            End If
                            If Bln_SalesBlankFlg = True Then
                                Sng_TotalKingaku = Sng_BaraSuu * Sng_BaikaTanka
                                Int_CntrolIndex = Int_StartControlIndex + 18
                                If Bln_TaxKingaku = True Then
                                    DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                Else
                                    DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_TotalKingaku
                                End If
                                If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                    DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                End If
                            End If
                        Else
                            ' Reached only in BARA style with an empty +10. Both amounts are
                            ' cleared on the enabled sides.
                            If Bln_NoTaxBlankFlg = True Then
                                ' Clearing +10 in BARA style therefore always empties the enabled
                                ' amounts, even when the prices are still present.
                                Int_CntrolIndex = Int_StartControlIndex + 16
                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                    DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                End If
                            End If
                            If Bln_SalesBlankFlg = True Then
                                Int_CntrolIndex = Int_StartControlIndex + 18
                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                    DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                                End If
                            End If
                        End If

                    ' Only the unit-price fields +15 and +17 are handled here. A sender at +16 or
                    ' +18 only turns the other side off and reaches no case.
                    Case 15, 17
                        '単価が変更になった時の計算
                        Dim Bln_SuuryouBlank As Boolean = False
                        ' Sng_Suuryou is cleared so that a blank quantity leaves it at 0. The
                        ' blank marker, not this 0, decides that the amounts become "".
                        Sng_Suuryou = 0
                        If CalcStyle = NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT Then
                            Int_CntrolIndex = Int_StartControlIndex + 7
                            ' The quantity boxes are tested after Trim, so a box holding only
                            ' spaces counts as blank and the search moves to the next box.
                            If NSDIsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text.Trim()) Then
                                Int_CntrolIndex = Int_StartControlIndex + 9
                                If NSDIsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text.Trim()) Then
                                    Int_CntrolIndex = Int_StartControlIndex + 10
                                    ' In UNIT style the quantity is the first of +7, +9 and +10
                                    ' that is not blank. When all three are blank, the amounts
                                    ' on the enabled sides are blanked.
                                    Bln_SuuryouBlank = NSDIsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text.Trim())
                                    If Bln_SuuryouBlank = False Then
                                        ' CSng is used here instead of ConvertSing. Text that CSng
                                        ' cannot read as a number raises an exception, which the
                                        ' outer Catch absorbs, and both amounts are left as they
                                        ' were.
                                        Sng_Suuryou = CSng(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                    End If
                                Else
                                    ' At this point Int_CntrolIndex is +9, so the quantity is read
                                    ' from +9 because +7 was blank.
                                    Sng_Suuryou = CSng(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                End If
                            Else
                                ' Int_CntrolIndex is still +7 here, so a non-blank +7 is the
                                ' quantity even if +9 or +10 also have text.
                                Sng_Suuryou = CSng(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                            End If
                        Else
                            ' In BARA style only +10 counts as the quantity.
                            Int_CntrolIndex = Int_StartControlIndex + 10
                            ' In BARA style +7 and +9 are ignored. For example, +7 = 3 with an
                            ' empty +10 still counts as a blank quantity.
                            Bln_SuuryouBlank = NSDIsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text.Trim())
                            If Bln_SuuryouBlank = False Then
                                Sng_Suuryou = CSng(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                            End If
                        End If

                        ' Example: +15 changed to 150 with a quantity of 4 gives +16 = 600. The
                        ' sender is +15, so the sales flag is off and +18 is left as it is.
                        If Bln_NoTaxBlankFlg = True Then
                            Int_CntrolIndex = Int_StartControlIndex + 15
                            ' The +15 price is read from the box itself. For a sender at +15 this
                            ' is the newly typed value, and an empty price blanks +16.
                            If Bln_SuuryouBlank OrElse String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                Int_CntrolIndex = Int_StartControlIndex + 16
                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                            Else
                                ' The price is converted with CSng, so a non-numeric +15 ends the
                                ' handler before +16 is written.
                                Sng_NoTaxTanka = CSng(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                Sng_UnitPrice = Sng_Suuryou * Sng_NoTaxTanka
                                Int_CntrolIndex = Int_StartControlIndex + 16
                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_UnitPrice
                            End If
                            ' Int_CntrolIndex is +16 on both paths, so SetText_LostFocus always
                            ' targets the no-tax amount.
                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                            End If
                        End If

                        If Bln_SalesBlankFlg = True Then
                            Int_CntrolIndex = Int_StartControlIndex + 17
                            ' For a sender at +17, the new sales price is read from +17 itself and
                            ' multiplied by the chosen quantity.
                            If Bln_SuuryouBlank OrElse String.IsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text) Then
                                Int_CntrolIndex = Int_StartControlIndex + 18
                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                            Else
                                ' Sng_NoTaxTanka and Sng_UnitPrice are reused here to hold the
                                ' sales unit price and the sales amount.
                                Sng_NoTaxTanka = CSng(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text)
                                Sng_UnitPrice = Sng_Suuryou * Sng_NoTaxTanka
                                Int_CntrolIndex = Int_StartControlIndex + 18
                                ' Example: +17 = 200 with a quantity of 3 writes "600" to +18.
                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = Sng_UnitPrice
                            End If
                            ' Likewise, Int_CntrolIndex is +18 on both paths.
                            If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                            End If
                        End If

                End Select

                ' This runs for every handled field that did not jump to Lbl_CalcEnd, including
                ' the BARA branches of fields 7 and 9 that do not assign +16 or +18. The sender
                ' itself is never passed through SetText_LostFocus.
                If Bln_NoTaxBlankFlg = True Then
                    ' For fields 15 and 17 this repeats the SetText_LostFocus call already made on
                    ' +16 or +18 inside the case. Those amount boxes therefore pass through it
                    ' twice.
                    Int_CntrolIndex = Int_StartControlIndex + 16
                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                    End If
                End If
                If Bln_SalesBlankFlg = True Then
                    Int_CntrolIndex = Int_StartControlIndex + 18
                    If sender.Equals(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox)) = False Then
                        DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetText_LostFocus()
                    End If
                End If

' Reached both by falling through and by GoTo from an empty quantity. Only UNIT style and fields
' 7, 9 and 10 are examined. In BARA style nothing is blanked here.
Lbl_CalcEnd:
                '数量が全て空欄の場合、金額を空欄にする
                Select Case CalcStyle
                    ' Only UNIT style can blank amounts here, because in BARA style the amounts
                    ' follow +10 alone and field 10 already handles an empty +10.
                    Case NSDSystemTable.NSDTbl_CustomerKashiInfo.NSD_CALC_STYLE.STYLE_UNIT
                        Select Case ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_FieldNo
                            ' Example: clearing +7 while +9 and +10 are already empty blanks +16
                            ' and +18, subject to the side flags. The cleared boxes are not passed
                            ' through SetText_LostFocus.
                            Case 7, 9, 10
                                ' Each of the three quantity boxes is tested after Trim. The
                                ' amounts are blanked only when all three are blank, so one
                                ' remaining quantity keeps them.
                                Int_CntrolIndex = Int_StartControlIndex + 7
                                If NSDIsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text.Trim()) Then
                                    Int_CntrolIndex = Int_StartControlIndex + 9
                                    If NSDIsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text.Trim()) Then
                                        Int_CntrolIndex = Int_StartControlIndex + 10
                                        If NSDIsNullOrEmpty(DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text.Trim()) Then
                                            If Bln_NoTaxBlankFlg = True Then
                                                Int_CntrolIndex = Int_StartControlIndex + 16
                                                ' The blank is written without SetText_LostFocus,
                                                ' unlike the amount writes above.
                                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                            End If
                                            If Bln_SalesBlankFlg = True Then
                                                Int_CntrolIndex = Int_StartControlIndex + 18
                                                DirectCast(Cls_NowDenpyouKind.Cls_TextBoxList(Int_CntrolIndex), NSDTextBox).SetTextBox.Text = ""
                                            End If
                                        End If
                                    End If
                                End If
                        End Select
                End Select

            End If

            ' This releases only the local reference. It is skipped when an exception leaves the
            ' Try early.
            Ctrl_SenderCtrl = Nothing

        Catch ex As Exception
        Finally
        End Try
    End Sub
#End Region

End Class
