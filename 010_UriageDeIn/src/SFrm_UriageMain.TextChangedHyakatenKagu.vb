' Handles text changes for three slip layouts of the sales entry form: two department-store
' variants and a furniture variant. Each handler receives the changed box as sender and a
' TextChangedArgInfo that describes its field. The first variant also reacts to header field 3: it
' reads a layout kind from that field, locks or unlocks header columns 12 to 14, and shows or
' hides entry 5 of Cls_InputMeisai_Hyakaten01. For detail rows, each handler finds the row's first
' box through Cls_NowDenpyouKind.Cls_MeisaiInfo and reads goods master prices from the
' product-code box at offset 2. It then raises per-amount flags from blank source boxes, lowers
' them according to which box changed, and empties the boxes whose flags survive. Editing one of
' the clearable amount boxes leaves every other amount intact, and all detail work is skipped
' while BlnCls_ReadDispData is True.
Imports NS.NsdClass.Mdl_LowLevelFunction
Imports NS.NsdClass.Mdl_TaskVBCommonFunction
Imports NS.NsdClass.Mdl_ControlCommonFunction
Imports NSD_DenpyoDataInfo

Imports VelveNex
Imports GalteDor
Imports RalmeLia
Imports SyneLin
Imports NS.NsdClass.Mdl_Tax


Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "百貨店011用 Changedメソッド"
    '***百貨店01-01のTextChangedメソッド(全帳票共通処理)
    Private Sub TextBox_TextChanged_Hyakaten_01(ByVal sender As Object, ByVal ClsVal_TextChangedArgInfo As TextChangedArgInfo)
        ' The whole body sits in a Try whose Catch is empty, so a failed cast of sender or an
        ' out-of-range list index ends the handler silently, and any edits already made stay in
        ' place.
        Try
            Dim NstB_ChangedText As SyneLin.NSDTextBox
            Dim Bln_EqualFocus As Boolean
            ' IsInitReadOnly always consults the Tbl_UriageDenpyou table, whatever layout kind is
            ' chosen.
            Dim SysTblNo_Goods As NSDSystemTable.TableNo
            Dim Int_Row As Integer
            Dim Int_Col As Integer
            Dim ObjHead As RalmeLia.NSDD_Head_Hyakaten01
            Dim DeIn_HyakatenDKind As NSD_PG_D_Hyakaten01_DKind
            Dim Cls_Tbl_GoodsInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo
            Dim NstB_TargetText As SyneLin.NSDTextBox
            Dim Int_StartTextIndex As Integer
            Dim Int_MeisaiTextIndexEnd As Integer

            ' CType throws if sender is not an NSDTextBox; that lands in the empty Catch, so
            ' nothing below runs for such a sender.
            NstB_ChangedText = CType(sender, SyneLin.NSDTextBox)
            'テクストLastイベントとテキストChangedイベントの共通処理()
            ' 文字範囲指定の関係で先に行う。
            Bln_EqualFocus = ClsVal_TextChangedArgInfo.Bln_EqualFocus

            ' Inside this block, .SetTextBox.Text reads the changed box; the layout-kind read is
            ' the only place that member is used.
            With NstB_ChangedText
                'ＰＧ名（２）,処理名１など個別処理

                SysTblNo_Goods = NSDSystemTable.TableNo.Tbl_UriageDenpyou

                ' IsInitReadOnly is asked about row 1 of the table, at the column numbers set
                ' below; the same numbers also index ObjHead.Ctrl_Txt.
                Int_Row = 1
                Int_Col = 0

                ' Header path: only field number 3 triggers anything, and other header fields fall
                ' through with no effect.
                If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header Then
                    Select Case ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_FieldNo
                        Case 3
                            '百貨店掛け集計の場合の処理
                            DeIn_HyakatenDKind = ConvertInt32(.SetTextBox.Text)
                            ' The kind comes from the changed box's own text through ConvertInt32
                            ' and is cast to the enum; kinds not listed in either Select below
                            ' change nothing.
                            ObjHead = NsdD_Head_Hyakaten01
                            '5行と6行の切り分けを行う
                            Select Case DeIn_HyakatenDKind
                                ' Seven kinds share this branch. Column 12 is unlocked only when
                                ' IsInitReadOnly says column 11 is not read-only at start;
                                ' otherwise column 12 keeps whatever state it had. Columns 13 and
                                ' 14 are locked unconditionally.
                                Case SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_5Line, SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Itaku_5Line, SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Itaku_6Line, _
                                      SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing, SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing, _
                                      SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_6Line, SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Tegaki6Line
                                    '列
                                    Int_Col = 11
                                    ' The lookup is made with Int_Col at 11, and Int_Col is
                                    ' switched to 12 only for the write that follows.
                                    If Me.IsInitReadOnly(SysTblNo_Goods, Int_Row, Int_Col) = False Then
                                        '外字名読込みなし
                                        Int_Col = 12
                                        With ObjHead
                                            SetTextReadOnly(.Ctrl_Txt(Int_Col), False)
                                        End With
                                    End If
                                    '外字名
                                    Int_Col = 13
                                    With ObjHead
                                        SetTextReadOnly(.Ctrl_Txt(Int_Col), True)

                                    End With
                                    '仕入先品名
                                    Int_Col = 14
                                    With ObjHead
                                        SetTextReadOnly(.Ctrl_Txt(Int_Col), True)
                                    End With
                                ' Kind Kaitori_5Line_GaiMoji locks all three columns 12, 13 and 14
                                ' with no IsInitReadOnly lookup.
                                Case SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_5Line_GaiMoji
                                    'この場合は、外字名不要なため、外字名読込みなし
                                    '列
                                    Int_Col = 12
                                    With ObjHead
                                        SetTextReadOnly(.Ctrl_Txt(Int_Col), True)

                                    End With
                                    Int_Col = 13
                                    With ObjHead
                                        SetTextReadOnly(.Ctrl_Txt(Int_Col), True)

                                    End With
                                    Int_Col = 14
                                    With ObjHead
                                        SetTextReadOnly(.Ctrl_Txt(Int_Col), True)

                                    End With
                                ' Kind D_Hyakaten_6Line locks column 12 first, then unlocks in a
                                ' chain. Column 13 opens when IsInitReadOnly reports column 12 as
                                ' not read-only at start, and column 14 opens when it reports
                                ' column 13 that way. A True answer leaves that column as it was.
                                Case SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_6Line
                                    Int_Col = 12
                                    With ObjHead
                                        SetTextReadOnly(.Ctrl_Txt(Int_Col), True)
                                    End With
                                    'この場合は、外字名不要なため、外字名読込みなし
                                    '列
                                    Int_Col = 12
                                    If Me.IsInitReadOnly(SysTblNo_Goods, Int_Row, Int_Col) = False Then
                                        '手数料率読込みなし
                                        Int_Col = 13
                                        With ObjHead
                                            SetTextReadOnly(.Ctrl_Txt(Int_Col), False)
                                        End With
                                    End If
                                    ' The second lookup uses column 13, and success unlocks column
                                    ' 14, independent of the outcome for column 13.
                                    Int_Col = 13
                                    If Me.IsInitReadOnly(SysTblNo_Goods, Int_Row, Int_Col) = False Then
                                        '手数料額読込みなし
                                        Int_Col = 14
                                        With ObjHead
                                            SetTextReadOnly(.Ctrl_Txt(Int_Col), False)
                                        End With
                                    End If
                            End Select

                            '品名が掛掛け集計の場合、61行からの品名を非表示にする
                            Select Case DeIn_HyakatenDKind
                                ' This second Select is independent of the first. The five 5-line
                                ' kinds disable and hide Cls_InputMeisai_Hyakaten01(5), and the
                                ' four 6-line kinds enable and show it.
                                Case SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_5Line, SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Itaku_5Line, SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing, _
                                     SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing, SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_5Line_GaiMoji
                                    '★改造1814「BG明細入力10が存在しない」に対応して、枠外配置しても1行目入力不能にならないようにする（一応）
                                    'BG明細入力10を5.5行とする
                                    Cls_InputMeisai_Hyakaten01(5).Enabled = False
                                    ' Enabled and Visible are set together, so in a 5-line layout
                                    ' the extra entry can neither be seen nor take input.
                                    Cls_InputMeisai_Hyakaten01(5).Visible = False
                                Case SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Itaku_6Line, _
                                     SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_6Line, SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_6Line, SFrm_UriageMain.NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Tegaki6Line
                                    '★改造1814「BG明細入力10が存在しない」に対応して、枠外配置しても1行目入力不能にならないようにする（一応）
                                    'BG明細入力10を5.5行とする
                                    Cls_InputMeisai_Hyakaten01(5).Enabled = True
                                    ' Both properties are restored for 6-line kinds because an
                                    ' earlier 5-line choice may have switched them off.
                                    Cls_InputMeisai_Hyakaten01(5).Visible = True
                            End Select
                    End Select
                End If

                ' Detail path: it compares the same style property against the other enum value,
                ' so for any field at most one of the two paths runs.
                If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                    '明細の場合
                    If BlnCls_ReadDispData = False Then

                        'SETされたテキスト番号
                        Int_MeisaiTextIndexEnd = UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)
                        ' Int_GyouNo is 1-based, hence the -1, and every offset below is added to
                        ' this start index. For a row starting at 40, the product code is box 42,
                        ' the copy trigger is box 47, the prices are boxes 49 and 53, and the
                        ' clearable amounts are boxes 51 and 55.
                        Int_StartTextIndex = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(ClsVal_TextChangedArgInfo.Cls_DInfo.Int_GyouNo - 1)

                        '品名コード
                        Int_Col = Int_StartTextIndex + 2
                        'テキストボックス
                        NstB_TargetText = Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)
                        '商品マスターモデル
                        Cls_Tbl_GoodsInfo = Nothing
                        ' GetGoodsTankaInfo fills Cls_Tbl_GoodsInfo from the product-code box; the
                        ' variable is reset to Nothing first, so a lookup that sets nothing skips
                        ' the price copy below.
                        GetGoodsTankaInfo(NstB_TargetText, Cls_Tbl_GoodsInfo)

                        '原価単価、委託単価のセット条件
                        Dim Bln_GenkaSetCondition As Boolean
                        ' The Genka flag decides whether box +11 is emptied and the Itaku flag
                        ' decides box +15. Both start False, are raised by blank boxes and are
                        ' then lowered according to which box changed.
                        Dim Bln_ItakuSetCondition As Boolean
                        Bln_GenkaSetCondition = False
                        Bln_ItakuSetCondition = False

                        '価格コピー条件
                        '画面の場合：アラームのEnterの真下のテキストにフォーカスがある場合(個別対応実装)
                        '下処理で上の処理の例外処理

                        '掛掛け集計５行用の処理
                        '百貨店・掛け集計の場合、単価を求める処理をしなくてはイケナイ
                        '単価のセットの下処理用
                        '対象行がブランクで上の行からコピーした場合、セット単価からのコピー条件を満たす
                        Int_Col = Int_StartTextIndex + 7
                        ' A blank box +7 raises both flags at once. When +7 holds text and is
                        ' itself the changed box, the master's GenkaTanka1 goes to +9 and Tanka1
                        ' to +13, each only if that master value is non-empty. Editing any other
                        ' box while +7 is filled copies nothing.
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_GenkaSetCondition = True
                            Bln_ItakuSetCondition = True
                        Else
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                                If Cls_Tbl_GoodsInfo IsNot Nothing Then
                                    If Not String.IsNullOrEmpty(Cls_Tbl_GoodsInfo.Str_GenkaTanka1) Then
                                        '原価単価
                                        Int_Col = Int_StartTextIndex + 9
                                        Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = Cls_Tbl_GoodsInfo.Str_GenkaTanka1
                                        ' SetText_LostFocus is called straight after each
                                        ' assignment, so whatever that box does on leaving also
                                        ' runs for the copied price.
                                        Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetText_LostFocus()
                                    End If

                                    If Not String.IsNullOrEmpty(Cls_Tbl_GoodsInfo.Str_Tanka1) Then
                                        '委託単価
                                        Int_Col = Int_StartTextIndex + 13
                                        Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = Cls_Tbl_GoodsInfo.Str_Tanka1
                                        Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetText_LostFocus()
                                    End If
                                End If

                            End If
                        End If

                        '単価のセットの下処理用
                        '原価単価
                        Int_Col = Int_StartTextIndex + 9
                        ' Blank prices raise flags on their own: an empty +9 raises Genka and an
                        ' empty +13 raises Itaku, even when +7 is filled. These checks run after
                        ' the copy, so a price just copied in from the master counts as filled.
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_GenkaSetCondition = True
                        End If
                        '委託単価
                        Int_Col = Int_StartTextIndex + 13
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_ItakuSetCondition = True
                        End If
                        '上の処理で単価コピーしたのちのキャンセル処理（例外処理）
                        '手入力（特売「数量２」変更）の場合、原価・委託の金額をクリアするとその行が評価の対象になってしまう問題の対策
                        '手入力の場合には、上の処理の例外処理が必要
                        'but、コピー単価からの価格戻し処理（下処理）が必要な現象のため、
                        'この処理でセット前の状態に戻す目的ではＮＧ！
                        '例外処理により、コピー前の状態に戻すこと
                        '対象行数量２（セット数量が判定条件のため）
                        Int_Col = Int_StartTextIndex + 9
                        ' The lowering steps follow, and each one only sets False, so their order
                        ' does not matter. Editing +9 lowers Itaku, so changing the first price
                        ' keeps box +15.
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ItakuSetCondition = False
                        End If

                        '対象行所得税額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 10
                        ' Editing +10 or +14 lowers both flags, so such an edit empties nothing.
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ItakuSetCondition = False
                            Bln_GenkaSetCondition = False
                        End If

                        '対象行手数料額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 11
                        ' Editing +11 lowers Itaku. Genka may stay up, but +11 is then the sender
                        ' and the sender check below spares it, so editing +11 empties nothing;
                        ' editing +15 works the same way through Genka.
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ItakuSetCondition = False
                        End If
                        '対象行仕入額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 13
                        ' Editing +13 lowers Genka, so changing the second price keeps +11. If +13
                        ' is cleared to blank, Itaku is still raised above and +15 is emptied.
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_GenkaSetCondition = False
                        End If
                        '対象行原価所得額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 14
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_GenkaSetCondition = False
                            Bln_ItakuSetCondition = False
                        End If
                        '対象行原価手数料額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 15
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_GenkaSetCondition = False
                        End If

                        ' Worked case: with +7 blank, an edit to +12 is in no lowering rule, so
                        ' both flags stay True and +11 and +15 are emptied. With +7, +9 and +13
                        ' all filled, no flag is raised and nothing is emptied.
                        If Bln_GenkaSetCondition = True Then
                            '上のif文では「対象行原価単価」の変更が「単価のセットの下処理で」可能かを判断しているため、
                            Int_Col = Int_StartTextIndex + 11
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                ' The sender check keeps the box being typed in from being wiped
                                ' by its own change.
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'原価所得額
                            End If
                        End If
                        If Bln_ItakuSetCondition = True Then
                            Int_Col = Int_StartTextIndex + 15
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'原価手数料額
                            End If
                        End If
                    End If
                End If
            End With
        Catch ExpExeption As Exception

        Finally
        End Try
    End Sub

#End Region

#Region "百貨店011用 Changedメソッド"
    '***百貨店01-02のTextChangedメソッド(全帳票共通処理)
    Private Sub TextBox_TextChanged_Hyakaten_02(ByVal sender As Object, ByVal ClsVal_TextChangedArgInfo As TextChangedArgInfo)
        ' This handler follows the first handler's scheme but has no header path and uses four
        ' flags: Genka empties +11, Zei +10, Itaku +14 and Tesuu +13. Failures, including a sender
        ' that is not an NSDTextBox, end in the empty Catch.
        Try
            Dim NstB_ChangedText As SyneLin.NSDTextBox
            Dim Bln_EqualFocus As Boolean
            Dim Int_Col As Integer
            Dim Cls_Tbl_GoodsInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo
            Dim NstB_TargetText As SyneLin.NSDTextBox
            Dim Int_StartTextIndex As Integer
            Dim Int_MeisaiTextIndexEnd As Integer

            NstB_ChangedText = CType(sender, SyneLin.NSDTextBox)
            'テクストLastイベントとテキストChangedイベントの共通処理()
            '文字範囲指定の関係で先に行う。
            Bln_EqualFocus = ClsVal_TextChangedArgInfo.Bln_EqualFocus

            With NstB_ChangedText
                '百貨店・掛け集計計を除く処理
                'ＰＧ名（２）,処理名１など個別処理

                If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                    '明細の場合
                    If BlnCls_ReadDispData = False Then
                        Int_MeisaiTextIndexEnd = UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)
                        ' For a row starting at 20, the product code is box 22, the copy trigger
                        ' is box 25, the prices are boxes 29 and 32, and the clearable amounts are
                        ' boxes 30, 31, 33 and 34.
                        Int_StartTextIndex = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(ClsVal_TextChangedArgInfo.Cls_DInfo.Int_GyouNo - 1)

                        'カラムインデックス
                        Int_Col = 0

                        '品名コード
                        Int_Col = Int_StartTextIndex + 2
                        'テキストボックス
                        NstB_TargetText = Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)
                        '商品マスターモデル
                        Cls_Tbl_GoodsInfo = Nothing
                        ' The master lookup works as in the first handler; a result of Nothing
                        ' means no price is copied.
                        GetGoodsTankaInfo(NstB_TargetText, Cls_Tbl_GoodsInfo)

                        '原価単価、委託単価のセット条件
                        Dim Bln_GenkaSetCondition As Boolean
                        Dim Bln_ItakuSetCondition As Boolean
                        Dim Bln_ZeiSetCondition As Boolean
                        Dim Bln_TesuuSetCondition As Boolean
                        ' All four flags start False, and each can be raised by more than one
                        ' blank box below.
                        Bln_GenkaSetCondition = False
                        Bln_ZeiSetCondition = False
                        Bln_ItakuSetCondition = False
                        Bln_TesuuSetCondition = False

                        '価格コピー条件
                        '画面の場合：アラームのEnterの真下のテキストにフォーカスがある場合(個別対応実装)
                        '下処理で上の処理の例外処理

                        '単価のセットの下処理用
                        'コピー条件
                        '対象行仕入先でセット単価からのコピー
                        Int_Col = Int_StartTextIndex + 5
                        ' Here the trigger is box +5. If it is blank, Genka and Itaku are raised;
                        ' if it is filled and is the changed box, GenkaTanka1 is copied into +9
                        ' and Tanka1 into +12, skipping empty master values.
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_GenkaSetCondition = True
                            Bln_ItakuSetCondition = True
                        Else
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                                If Cls_Tbl_GoodsInfo IsNot Nothing Then
                                    If Not String.IsNullOrEmpty(Cls_Tbl_GoodsInfo.Str_GenkaTanka1) Then
                                        '原価単価
                                        Int_Col = Int_StartTextIndex + 9
                                        Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = Cls_Tbl_GoodsInfo.Str_GenkaTanka1
                                        Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetText_LostFocus()
                                    End If

                                    If Not String.IsNullOrEmpty(Cls_Tbl_GoodsInfo.Str_Tanka1) Then
                                        '委託単価
                                        Int_Col = Int_StartTextIndex + 12
                                        ' The second price goes to +12 here, one box earlier than
                                        ' in the first handler.
                                        Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = Cls_Tbl_GoodsInfo.Str_Tanka1
                                        Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetText_LostFocus()
                                    End If
                                End If


                            End If
                        End If

                        'コピー元品名条件
                        '対象行数量で金額がブランクならコピーする
                        Int_Col = Int_StartTextIndex + 7
                        ' The raise rules are: a blank +7 raises Zei and Tesuu, a blank +9 raises
                        ' Genka and Zei, and a blank +12 raises Itaku and Tesuu. Because these
                        ' checks run after the copy, a price just copied into +9 or +12 no longer
                        ' counts as blank.
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_ZeiSetCondition = True
                            Bln_TesuuSetCondition = True
                        End If
                        '対象行数量２で金額がブランクならコピーする
                        Int_Col = Int_StartTextIndex + 9
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_GenkaSetCondition = True
                            Bln_ZeiSetCondition = True
                        End If
                        '対象行数量３で金額がブランクならコピーする
                        Int_Col = Int_StartTextIndex + 12
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_ItakuSetCondition = True
                            Bln_TesuuSetCondition = True
                        End If

                        '上の処理で単価コピーしたのちのキャンセル処理（例外処理）
                        '手入力（特売「数量１」変更）の場合、数量２、金額のクリアするとその行が評価の対象になってしまう問題の対策
                        '手入力の場合には、上の処理の例外処理が必要要
                        'but、コピー単価からの価格戻し処理（下処理）が必要な現象のため、
                        'この処理でセット前の状態に戻す目的ではＮＧ！
                        '例外処理により、コピー前の状態に戻すこと
                        '（但し、コピー基となる数量１の文字が消えた場合にはコピー前の状態に戻す処理の対象に）
                        '対象行数量
                        Int_Col = Int_StartTextIndex + 9
                        ' Each lowering rule only sets False, so the order is irrelevant. Editing
                        ' +9 spares +13 and +14, and editing +12 spares +11 and +10.
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ItakuSetCondition = False
                            Bln_TesuuSetCondition = False
                        End If
                        '対象行數量2（セット数量が判定条件のため）
                        Int_Col = Int_StartTextIndex + 12
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_GenkaSetCondition = False
                            Bln_ZeiSetCondition = False
                        End If
                        '対象行所得税額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 11
                        ' For each clearable amount box (+10, +11, +13, +14), editing it lowers
                        ' the other three flags. Only its own flag can remain, and the sender
                        ' check skips that box, so editing any amount empties no amount.
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ZeiSetCondition = False
                            Bln_TesuuSetCondition = False
                            Bln_ItakuSetCondition = False
                        End If
                        '対象行手数料額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 10
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_GenkaSetCondition = False
                            Bln_TesuuSetCondition = False
                            Bln_ItakuSetCondition = False
                        End If
                        '対象行仕入額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 14
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_GenkaSetCondition = False
                            Bln_ZeiSetCondition = False
                            Bln_TesuuSetCondition = False
                        End If
                        '対象行原価所得額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 13
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_GenkaSetCondition = False
                            Bln_ZeiSetCondition = False
                            Bln_ItakuSetCondition = False
                        End If

                        ' Worked case: +7 blank, +9 and +12 filled, and an edit to a filled +5.
                        ' Any master prices are copied into +9 and +12 first, then only Zei and
                        ' Tesuu are up, so +10 and +13 are emptied. If +5 is blank instead, Genka
                        ' and Itaku are also up, and +11 and +14 are emptied as well.
                        If Bln_GenkaSetCondition = True Then
                            '上のif文では「対象行原価単価」の変更が「単価のセットの下処理で」可能かを判断しているため、
                            Int_Col = Int_StartTextIndex + 11
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'原価所得額
                            End If
                        End If
                        ' The Zei flag empties box +10, unless box +10 is the one being edited.
                        If Bln_ZeiSetCondition = True Then
                            Int_Col = Int_StartTextIndex + 10
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'原価所得額
                            End If
                        End If
                        If Bln_ItakuSetCondition = True Then
                            Int_Col = Int_StartTextIndex + 14
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'委託手数料額
                            End If
                        End If
                        ' The Tesuu flag empties box +13, under the same sender check as the other
                        ' three clears.
                        If Bln_TesuuSetCondition = True Then
                            Int_Col = Int_StartTextIndex + 13
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'受託手数料額
                            End If
                        End If
                    End If
                End If
            End With
        Catch ExpExeption As Exception

        Finally
        End Try
    End Sub

#End Region

#Region "家具 Changedメソッド"
    '***家具の場合のTextChangedメソッド(全帳票共通処理)
    Private Sub TextBox_TextChanged_Kagu(ByVal sender As Object, ByVal ClsVal_TextChangedArgInfo As TextChangedArgInfo)
        ' Unlike the two department-store handlers, this one copies nothing into the row. It only
        ' decides which of four amount boxes to empty: Shotoku empties +10, Tesuu +9, GenShotoku
        ' +13 and GenTesuu +12.
        Try
            Dim NstB_ChangedText As SyneLin.NSDTextBox
            Dim Bln_EqualFocus As Boolean
            Dim Int_Col As Integer
            Dim Cls_Tbl_GoodsInfo As NSDSystemTable.NSDTbl_GoodsCommonInfo
            Dim NstB_TargetText As SyneLin.NSDTextBox
            Dim Int_StartTextIndex As Integer
            Dim Int_MeisaiTextIndexEnd As Integer

            ' A sender that is not an NSDTextBox throws here and ends in the empty Catch with no
            ' change made.
            NstB_ChangedText = CType(sender, SyneLin.NSDTextBox)
            'テクストLastイベントとテキストChangedイベントの共通処理()
            ' 文字範囲指定の関係で先に行う。
            Bln_EqualFocus = ClsVal_TextChangedArgInfo.Bln_EqualFocus

            With NstB_ChangedText
                If ClsVal_TextChangedArgInfo.Cls_DInfo.Cls_FieldInfo.Int_HeaderMeisaiStyle = NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai Then
                    '明細の場合
                    If BlnCls_ReadDispData = False Then
                        Int_MeisaiTextIndexEnd = UBound(Cls_NowDenpyouKind.Int_MeisaiTextIndexList, 2)
                        ' For a row starting at 60, the raise sources are boxes 65, 66, 68 and 71,
                        ' and the clearable amounts are boxes 69, 70, 72 and 73.
                        Int_StartTextIndex = Cls_NowDenpyouKind.Cls_MeisaiInfo.StartTextIndex(ClsVal_TextChangedArgInfo.Cls_DInfo.Int_GyouNo - 1)

                        'カラムインデックス
                        Int_Col = 0

                        '品名コード
                        Int_Col = Int_StartTextIndex + 2
                        'テキストボックス
                        NstB_TargetText = Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)
                        '商品マスターモデル
                        Cls_Tbl_GoodsInfo = Nothing
                        GetGoodsTankaInfo(NstB_TargetText, Cls_Tbl_GoodsInfo)

                        '所得・手数料額・原価所得額・原価手数料額のコピー条件
                        Dim Bln_ShotokuCopyCondition As Boolean
                        Dim Bln_TesuuCopyCondition As Boolean
                        Dim Bln_GenShotokuCopyCondition As Boolean
                        Dim Bln_GenTesuuCopyCondition As Boolean
                        ' Every flag starts False and is raised by exactly two of the four source
                        ' boxes.
                        Bln_ShotokuCopyCondition = False
                        Bln_TesuuCopyCondition = False
                        Bln_GenShotokuCopyCondition = False
                        Bln_GenTesuuCopyCondition = False


                        'コピー元品名条件
                        '対象行数量がブランクならばコピーする
                        Int_Col = Int_StartTextIndex + 6
                        ' The raise rules are: a blank +6 raises Shotoku and GenShotoku, a blank
                        ' +5 raises Tesuu and GenTesuu, a blank +8 raises Shotoku and Tesuu, and a
                        ' blank +11 raises GenShotoku and GenTesuu.
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_ShotokuCopyCondition = True
                            Bln_GenShotokuCopyCondition = True
                        End If
                        '対象行原価所得額でブランクならばコピーする
                        Int_Col = Int_StartTextIndex + 5
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_TesuuCopyCondition = True
                            Bln_GenTesuuCopyCondition = True
                        End If
                        '対象行原価手数料額でブランクならばコピーする
                        Int_Col = Int_StartTextIndex + 8
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_ShotokuCopyCondition = True
                            Bln_TesuuCopyCondition = True
                        End If
                        '対象行仕入額で金額がブランクならコピーする
                        Int_Col = Int_StartTextIndex + 11
                        If String.IsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text) Then
                            Bln_GenShotokuCopyCondition = True
                            Bln_GenTesuuCopyCondition = True
                        End If

                        'コピー後のキャンセル処理
                        '対象行金額
                        Int_Col = Int_StartTextIndex + 6
                        ' Editing a source box lowers the two flags that the box does not raise
                        ' itself. Example: clearing +6 while +5, +8 and +11 are filled raises only
                        ' Shotoku and GenShotoku, so +10 and +13 are emptied while +9 and +12 are
                        ' kept.
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_TesuuCopyCondition = False
                            Bln_GenTesuuCopyCondition = False
                        End If
                        '対象行数量（セット数量が判定条件のため）
                        Int_Col = Int_StartTextIndex + 5
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ShotokuCopyCondition = False
                            Bln_GenShotokuCopyCondition = False
                        End If
                        '対象行原価所得額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 8
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_GenShotokuCopyCondition = False
                            Bln_GenTesuuCopyCondition = False
                        End If
                        '対象行原価手数料額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 11
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ShotokuCopyCondition = False
                            Bln_TesuuCopyCondition = False
                        End If
                        '対象行所得税額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 10
                        ' For each amount box (+9, +10, +12, +13), editing it lowers the other
                        ' three flags. Its own flag may stay up, but the sender check below skips
                        ' that box, so editing an amount empties no other amount.
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_TesuuCopyCondition = False
                            Bln_GenTesuuCopyCondition = False
                            Bln_GenShotokuCopyCondition = False
                        End If
                        '対象行手数料額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 9
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ShotokuCopyCondition = False
                            Bln_GenTesuuCopyCondition = False
                            Bln_GenShotokuCopyCondition = False
                        End If
                        '対象行仕入額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 13
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ShotokuCopyCondition = False
                            Bln_TesuuCopyCondition = False
                            Bln_GenTesuuCopyCondition = False
                        End If
                        '対象行原価手数料額（セット金額が判定条件のため）
                        Int_Col = Int_StartTextIndex + 12
                        If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = True Then
                            Bln_ShotokuCopyCondition = False
                            Bln_TesuuCopyCondition = False
                            Bln_GenShotokuCopyCondition = False
                        End If

                        ' Each clear checks the sender first, so this handler never empties the
                        ' box under edit because of that box's own change.
                        If Bln_ShotokuCopyCondition = True Then
                            Int_Col = Int_StartTextIndex + 10
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'所得額
                            End If
                        End If
                        If Bln_TesuuCopyCondition = True Then
                            Int_Col = Int_StartTextIndex + 9
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'手数料額
                            End If
                        End If
                        ' GenShotoku empties +13; it survives an edit to +5, +6 or +9 only when +6
                        ' or +11 is blank.
                        If Bln_GenShotokuCopyCondition = True Then
                            Int_Col = Int_StartTextIndex + 13
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'原価所得額
                            End If
                        End If
                        If Bln_GenTesuuCopyCondition = True Then
                            Int_Col = Int_StartTextIndex + 12
                            If sender.Equals(Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col)) = False Then
                                Cls_NowDenpyouKind.Cls_TextBoxList(Int_Col).SetTextBox.Text = ""		'原価手数料額
                            End If
                        End If
                    End If
                End If
            End With
        Catch ExpExeption As Exception

        Finally
        End Try
    End Sub

#End Region

End Class
