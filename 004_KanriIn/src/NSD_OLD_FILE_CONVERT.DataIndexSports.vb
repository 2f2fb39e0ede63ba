' Supplies the lookup tables and readers used when slip data in the older layout is converted. For
' sports-shop slip styles, one table tells the caller which old layout fields feed a given header,
' footer or detail control and which check indices that style uses. A second table returns a
' four-element check index set chosen by the slip header kind. An old numeric retrieval code is
' turned into the current enum, and the old data is read as a header followed, for file version 2,
' by two pairs of layout blocks. No fields are shared: everything moves through parameters, mostly
' ByRef arrays that are filled or replaced in place, and each method swallows exceptions, so
' failure shows only as untouched output or a False result.
Option Strict On
Option Explicit On

Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable

#Region "伝票コントロール値読込"

#Region "伝票設定情報取得"
    ''' <summary>
    ''' 古いデータ取得IndexとNewDataLayoutSetのIndexを取得
    ''' </summary>
    ''' <param name="IntVal_HMStyle">ヘッダー情報：１／フッダー情報：２</param>
    ''' <param name="IntVal_CtrlIndex">コントロールIndex</param>
    ''' <param name="IntVal_Style">伝票種類</param>
    ''' <param name="IntRef_DataCheckIndex">チェック用index配列</param>
    ''' <param name="IntRef_OldIndex">古いCsvデータチェック用データ配列</param>
    ''' <remarks></remarks>
    Private Sub GetOldAndNewDataIndex_Sports( _
            ByVal IntVal_HMStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, _
            ByVal IntVal_CtrlIndex As Integer, _
            ByVal IntVal_Style As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO, _
            ByRef IntRef_DataCheckIndex As Integer(), _
            ByRef IntRef_OldIndex As NSD_DataLayout_Kagu.OldData_DataLayoutSetNo())

        ' Any exception, such as writing past the end of an array the caller passed in, is caught
        ' and discarded by the empty Catch below, so the caller receives whatever was written
        ' before the failure and no error is raised.
        Try


            ' The three check indices depend only on the slip style: element 0 is 0 and elements 1
            ' and 2 are consecutive positions. The array is not resized here, so the caller must
            ' pass one with at least three elements; a style other than the two listed leaves it
            ' untouched.
            Select Case IntVal_Style
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
                    IntRef_DataCheckIndex(0) = 0
                    IntRef_DataCheckIndex(1) = 43
                    IntRef_DataCheckIndex(2) = 44
                ' These are the same first three values GetOldDataCheckIndex returns for a sports
                ' header kind of this style, 0, 49 and 50; the other style gives 0, 43 and 44 in
                ' both places.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line
                    IntRef_DataCheckIndex(0) = 0
                    IntRef_DataCheckIndex(1) = 49
                    IntRef_DataCheckIndex(2) = 50
            End Select


            ' Header and footer controls share one table per slip style, and detail (Meisai)
            ' controls use a separate table; any other item style falls through without changing
            ' IntRef_OldIndex.
            Select Case IntVal_HMStyle
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                    Select Case IntVal_Style
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
                            ' IntVal_CtrlIndex picks the control. Cases with no assignment, such
                            ' as 0 to 3 and 6 here, and any index outside 0 to 31, leave
                            ' IntRef_OldIndex exactly as it was passed in.
                            Select Case IntVal_CtrlIndex
                                Case 0
                                    'フォーマット
                                    '帳票イメージ
                                Case 1
                                Case 2
                                    'アプリケーション処理日時
                                Case 3
                                Case 4
                                    ' Single-field cases write only element 0 and keep the array's
                                    ' length, so the caller's array must have at least one
                                    ' element, and any further elements keep the values they held
                                    ' before the call.
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DenpyouNo
                                Case 5
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HakkouDay
                                Case 6
                                    '得意先区分
                                Case 7
                                    ' ReDim without Preserve replaces the caller's array, which is
                                    ' passed ByRef, with a new six-element one, so its earlier
                                    ' contents are dropped; all six slots are then filled, and the
                                    ' caller receives the old fields for this one control in this
                                    ' order.
                                    ReDim IntRef_OldIndex(5)
                                    '得意先コード
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_0
                                    '得意先名カナ１
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_1
                                    '得意先名カナ２
                                    IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_2
                                    '得意先名カナ３
                                    IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_3
                                    '営業所コード
                                    IntRef_OldIndex(4) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoCode
                                    '営業所名１
                                    IntRef_OldIndex(5) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_0
                                Case 8
                                    '営業所名２
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_1
                                Case 9
                                    '取引形態区分
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikiKbn
                                Case 10
                                    '取引先名１
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_0
                                Case 11
                                    ' Control 11 bundles six old fields into one control, again
                                    ' replacing the array; the order of the assignments below is
                                    ' the order in which the caller receives them.
                                    ReDim IntRef_OldIndex(5)
                                    '取引先名２
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_1
                                    '取引先名３
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_2
                                    '注文番号
                                    IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TyuumonNo
                                    '御注文者
                                    IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GotyuumonnSya
                                    '明細備考
                                    IntRef_OldIndex(4) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.MeisaiBikouName
                                    '取引先コード
                                    IntRef_OldIndex(5) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiCode
                                ' ReDim IntRef_OldIndex(3) sets the upper bound to 3, so the new
                                ' array has four slots, and all four are assigned below.
                                Case 12
                                    '備考１
                                    '↓
                                    '適用２
                                    ReDim IntRef_OldIndex(3)
                                    '備考１ OK
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_0
                                    '備考２ OK
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_1
                                    '適用１ OK
                                    IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_0
                                    '適用２　OK
                                    IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_1
                                ' From here each total, amount or date field has a control of its
                                ' own in this style; the 5-line style instead combines the first
                                ' four totals under control 12 and shifts the later fields down.
                                Case 13
                                    '適用３
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_0
                                Case 14
                                    '適用４
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_1
                                Case 15
                                    '総数
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalSuu
                                Case 16
                                    '訂正総数
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiTotalSuu
                                Case 17
                                    '原価金額
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GenkaKinGoukei
                                Case 18
                                    '訂正原価
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenkaKinGoukei
                                Case 19
                                    '売上金額
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalBaikaKin

                                Case 20
                                    '訂正金額
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiMoney
                                Case 21
                                    '受領日
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.JyuryouDay
                                ' Controls 22 through 31 are all recognized but set nothing, which
                                ' has the same effect as an unlisted index.
                                Case 22
                                    '古い場合は持っていない
                                Case 23
                                Case 24
                                Case 25
                                Case 26
                                Case 27
                                Case 28
                                Case 29
                                Case 30
                                Case 31
                            End Select
                        ' The 5-line style shares controls 4, 5 and 7 to 11 with the table above,
                        ' but from control 12 the numbering diverges, and controls 16 to 21 map
                        ' fields such as DataCheck1, DataCheck2, KyouiuCode and KyouiuName that
                        ' the other style's header table does not map at all.
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line
                            Select Case IntVal_CtrlIndex
                                Case 0
                                Case 1
                                Case 2
                                Case 3
                                Case 4
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DenpyouNo
                                Case 5
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HakkouDay
                                Case 6
                                Case 7
                                    ReDim IntRef_OldIndex(5)
                                    '得意先コード
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_0
                                    '得意先名カナ１
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_1
                                    '得意先名カナ２
                                    IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_2
                                    '得意先名カナ３
                                    IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_3
                                    '営業所コード
                                    IntRef_OldIndex(4) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoCode
                                    '営業所名１
                                    IntRef_OldIndex(5) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_0

                                Case 8
                                    '営業所名２
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_1
                                Case 9
                                    '取引形態区分
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikiKbn
                                Case 10
                                    '取引先名１
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_0
                                Case 11
                                    ReDim IntRef_OldIndex(5)
                                    '取引先名２
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_1
                                    '取引先名３
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_2
                                    '注文番号
                                    IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TyuumonNo
                                    '御注文者
                                    IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GotyuumonnSya
                                    '明細備考
                                    IntRef_OldIndex(4) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.MeisaiBikouName
                                    '取引先コード
                                    IntRef_OldIndex(5) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiCode
                                Case 12
                                    ' Four totals go to one control as a new four-element array:
                                    ' TotalSuu, TeiseiTotalSuu, GenkaKinGoukei and
                                    ' TeiseiGenkaKinGoukei in that order; the other style gives
                                    ' each its own control, 15 to 18.
                                    ReDim IntRef_OldIndex(3)
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalSuu
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiTotalSuu
                                    IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GenkaKinGoukei
                                    IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenkaKinGoukei
                                Case 13
                                    '売上金額
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalBaikaKin

                                Case 14
                                    '訂正金額
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiMoney
                                Case 15
                                    '受領日
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.JyuryouDay
                                Case 16
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DataCheck1
                                Case 17
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DataCheck2
                                Case 18
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.KyouiuCode
                                Case 19
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.KyouiuName
                                Case 20
                                    '学年学期
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GakunenGakki
                                Case 21
                                    '担当
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tantou
                                ' Controls 22 to 31 map nothing in this style.
                                Case 22
                                Case 23
                                Case 24
                                Case 25
                                Case 26
                                Case 27
                                Case 28
                                Case 29
                                Case 30
                                Case 31
                            End Select
                        ' This slip type sets no header or footer mapping, so IntRef_OldIndex is
                        ' returned unchanged.
                        'Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Type_C_Itaku_5Line (伝票種類にない値。対応表を設定しないので、どの値もそのまま返る)

                    End Select

                ' Detail rows use their own control numbering, so the same IntVal_CtrlIndex value
                ' refers to a different control here than in the header and footer table above.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    Select Case IntVal_Style
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
                            ' In this table only controls 3 to 6 and 14 to 19 assign anything;
                            ' controls 0 to 2, 7 to 13 and 20 to 27 leave the array as it was
                            ' passed in.
                            Select Case IntVal_CtrlIndex
                                Case 0
                                    '商品コード
                                Case 1
                                    'サイズ区分
                                Case 2
                                    '商品色区分
                                Case 3
                                    '商品名
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HinName
                                Case 4
                                    '規格
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Kikaku
                                Case 5
                                    '訂正数
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiSuu
                                Case 6
                                    '数量
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Suu
                                Case 7
                                    '単位
                                Case 8
                                    '入数
                                Case 9
                                    '未定数
                                Case 10
                                    '計上数
                                Case 11
                                    '新旧単価
                                Case 12
                                    '新旧原価
                                Case 13
                                    '新旧売上金額
                                Case 14
                                    '引合額1
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_0
                                Case 15
                                    '引合額2
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_1
                                ' Unit price and its corrected counterpart share one control as a
                                ' new two-element array, with Tanka at element 0 and TeiseiGenka
                                ' at element 1; the 5-line style gives them separate controls, 10
                                ' and 11.
                                Case 16
                                    '単価
                                    '訂正単価
                                    ReDim IntRef_OldIndex(1)
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tanka
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenka
                                Case 17
                                    '原価
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Genka
                                Case 18
                                    '売上単価
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Baikatanka
                                ' The pair is returned with BaiTeiseiKingaku at element 0 and
                                ' BaikaKingaku at element 1, and code that reads the two values
                                ' depends on that order; the 5-line style instead maps them one
                                ' per control, 14 and 15.
                                Case 19
                                    '売上金額
                                    '訂正売上金額
                                    ReDim IntRef_OldIndex(1)
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaiTeiseiKingaku
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaikaKingaku
                                ' Controls 20 to 27 map nothing in this style.
                                Case 20
                                Case 21
                                Case 22
                                Case 23
                                Case 24
                                Case 25
                                Case 26
                                Case 27
                            End Select
                        ' The 5-line detail table has no empty slots from 3 to 19. It maps the
                        ' remark and application fields, which the other style carries in its
                        ' header table, merging applications 3 and 4, and remarks 1 and 2, into
                        ' two-element arrays while keeping applications 1 and 2 on separate
                        ' controls.
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line
                            Select Case IntVal_CtrlIndex
                                ' Cases 26 and 27 are listed first, but Select Case matches by
                                ' value, so their position has no effect; like controls 0 to 2 and
                                ' 20 to 25, they map no field.
                                Case 26
                                Case 27
                                Case 0
                                    '商品コード
                                Case 1
                                    'サイズ区分
                                Case 2
                                    '商品色区分
                                Case 3
                                    '商品名
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HinName
                                Case 4
                                    '規格
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Kikaku
                                Case 5
                                    '訂正数
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiSuu
                                ' Here unit (6) comes before quantity (7), the reverse of the
                                ' other detail table, so the same index maps to different fields
                                ' depending on the slip style.
                                Case 6
                                    '単位
                                Case 7
                                    '数量
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Suu
                                Case 8
                                    '引合額1
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_0
                                Case 9
                                    '引合額2
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_1
                                Case 10
                                    '単価
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tanka
                                Case 11
                                    '訂正単価
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenka

                                Case 12
                                    '原価
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Genka
                                Case 13
                                    '売上単価
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Baikatanka

                                Case 14
                                    '訂正売上金額
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaiTeiseiKingaku
                                Case 15
                                    '売上金額
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaikaKingaku
                                ' A new two-element array is returned, with Teki_2_0 at element 0
                                ' and Teki_2_1 at element 1.
                                Case 16
                                    '適用３
                                    '↓
                                    '適用４
                                    ReDim IntRef_OldIndex(1)
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_0
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_1
                                Case 17
                                    '適用１
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_0

                                Case 18
                                    '適用２
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_1
                                ' A new two-element array is returned, with Bikou_0 at element 0
                                ' and Bikou_1 at element 1.
                                Case 19
                                    '備考１
                                    '↓
                                    '備考２
                                    ReDim IntRef_OldIndex(1)
                                    IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_0
                                    IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_1

                                ' Controls 20 to 25 map nothing.
                                Case 20
                                Case 21
                                Case 22
                                Case 23
                                Case 24
                                Case 25
                            End Select

                        ' No detail mapping exists for this slip type, so IntRef_OldIndex is
                        ' returned unchanged.
                        'Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Type_C_Itaku_5Line (伝票種類にない値。対応表を設定しないので、どの値もそのまま返る)

                    End Select
            End Select

        Catch ex As Exception

        Finally

        End Try

    End Sub

#End Region


#End Region

#Region "伝票作成"
    ''' <summary>
    ''' 古いデータのCSVヘッダーMＡＸINDEXを取得する
    ''' </summary>
    ''' <param name="ClsVal_Info"></param>
    ''' <param name="IntRef_Index"></param>
    ''' <remarks></remarks>
    Private Sub GetOldDataCheckIndex(ByVal ClsVal_Info As NSD_Denpyo_ReadData_Info, _
                                     ByRef IntRef_Index As Integer())
        ' The header kind of the CSV being read selects a four-element index set, and for the
        ' sports kind the slip style refines the choice. In every case shown, element 0 is 0 and
        ' element 2 is element 1 plus one; for example, D_Hyakaten02 gives 70 and 71. Element 3 is
        ' set separately, either as a literal or from a class constant.
        Try
            ' ReDim always gives a fresh four-element array of zeros, so an unrecognized header
            ' kind, or a sports style other than the two listed, returns 0, 0, 0, 0 rather than
            ' the caller's earlier values; an exception returns the array as filled so far.
            ReDim IntRef_Index(3)
            Select Case ClsVal_Info.Cls_Csv_Info.Int_DenpyouHeaderKind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    IntRef_Index(0) = 0
                    IntRef_Index(1) = 63
                    IntRef_Index(2) = 64
                    IntRef_Index(3) = 16
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    IntRef_Index(0) = 0
                    IntRef_Index(1) = 70
                    IntRef_Index(2) = 71
                    IntRef_Index(3) = 19

                ' D_Kagu yields the same four values as the sports D_Unknown style below: 0, 43,
                ' 44 and 17.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    IntRef_Index(0) = 0
                    IntRef_Index(1) = 43
                    IntRef_Index(2) = 44
                    IntRef_Index(3) = 17
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi     '貸衣装・貸布団
                    IntRef_Index(0) = 0
                    IntRef_Index(1) = 48
                    IntRef_Index(2) = 49
                    ' For this kind and the next two, element 3 comes from the named class
                    ' constant rather than a literal, so a change to that constant also changes
                    ' this result.
                    IntRef_Index(3) = Cst_Prn_D_Sports2
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai   '行歳
                    IntRef_Index(0) = 0
                    IntRef_Index(1) = 38
                    IntRef_Index(2) = 39
                    IntRef_Index(3) = Cst_Prn_D_Type_E
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    IntRef_Index(0) = 0
                    IntRef_Index(1) = 34
                    IntRef_Index(2) = 35
                    IntRef_Index(3) = Cst_Prn_D_Hyakaten_6Line
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    IntRef_Index(0) = 0
                    IntRef_Index(1) = 41
                    IntRef_Index(2) = 42
                    IntRef_Index(3) = 17
                ' The sports values match the check indices GetOldAndNewDataIndex_Sports sets for
                ' the same style, 0, 43, 44 or 0, 49, 50, with 17 as element 3 for both styles.
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports   'スポーツショップ（競争１・２のみ）
                    Select Case ClsVal_Info.Cls_Csv_Info.Int_DenpyouStyle
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Unknown
                            IntRef_Index(0) = 0
                            IntRef_Index(1) = 43
                            IntRef_Index(2) = 44
                            IntRef_Index(3) = 17
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO.D_Hyakaten_Itaku_5Line
                            IntRef_Index(0) = 0
                            IntRef_Index(1) = 49
                            IntRef_Index(2) = 50
                            IntRef_Index(3) = 17
                        Case Else
                    End Select
                Case Else
            End Select
        Catch ex As Exception

        Finally

        End Try


    End Sub

    ''' <summary>
    ''' 旧データの取得方法を変換
    ''' </summary>
    ''' <param name="IntVal_OldNo">旧取得方法番号</param>
    ''' <returns>取得方法</returns>
    ''' <remarks></remarks>
    Private Function ConvertGetStyle(ByVal IntVal_OldNo As Integer) As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE
        ' Style_NoChange is both the mapping for code 0 and the starting value, so any code
        ' outside 0 to 9, including a negative one, also converts to Style_NoChange.
        Dim IntRtn As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_NoChange
        Try
            ' Codes 0 to 9 map one-to-one in order; for example, 3 gives Style_MD and 7 gives
            ' Style_AddAfterFix1.
            Select Case IntVal_OldNo
                Case 0
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_NoChange
                Case 1
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_YMD1
                Case 2
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_YMD2
                Case 3
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_MD
                Case 4
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_TIME1
                Case 5
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_TIME2
                Case 6
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_AddBeforeFix1
                Case 7
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_AddAfterFix1
                Case 8
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_AddBeforeFix2
                Case 9
                    IntRtn = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_AddAfterFix2
            End Select
        Catch ex As Exception
        Finally
        End Try
        ' The result is assigned before Try, so even a caught exception still returns a defined
        ' value.
        Return IntRtn
    End Function

    ''' <summary>
    ''' 旧データ取得
    ''' </summary>
    ''' <param name="IntVal_Kind">伝票種類</param>
    ''' <param name="IntVal_MaxIndex">取得データ最大数</param>
    ''' <param name="ClsRef_Old">旧データ格納用データ</param>
    ''' <param name="ClsRef_OldAll">旧すべてのデータ格納データタイプ１</param>
    ''' <param name="ClsRef_OldAll2">旧すべてのデータ格納データタイプ２</param>
    ''' <returns>成功：TRUE／失敗：FALSE</returns>
    ''' <remarks></remarks>
    Private Function GetOldData( _
         ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND, _
         ByVal IntVal_MaxIndex As Integer, _
         ByRef ClsRef_Old As NSD_OLD_DATA, _
         ByRef ClsRef_OldAll() As NSD_OLD_ALL_DATA_LAYOUT_TYPE, _
         ByRef ClsRef_OldAll2() As NSD_OLD_DATA_LAYOUT_TYPE_2_2 _
     ) As Boolean

        ' False is the starting value, so every path that does not complete version-2 handling,
        ' including a caught exception, returns False.
        Dim BlnRtn As Boolean = False
        Try
            Dim IntStartIndex As Integer = 0
            ' The header read must succeed before anything else; if it fails, the method returns
            ' False at once and no block is read. The file version and file kind tested below are
            ' the ones in ClsRef_Old after this call.
            If Not GetOldDataHeader(IntVal_Kind, ClsRef_Old, IntStartIndex) Then Return False
            ' Only file version 2 is read further; any other version leaves BlnRtn False, although
            ' ClsRef_Old still holds whatever the header read placed in it.
            Select Case ClsRef_Old.Int32_FileVersion
                Case 2
                    ' Before the first block is read, the start position is advanced by the value
                    ' of the constant Cst_Prn_D_Gyousai.
                    IntStartIndex += Cst_Prn_D_Gyousai
                    ' The four reads run in a fixed order, alternating the full layout and the
                    ' type 2_2 layout, first for slot 0 and then for slot 1, and all four are
                    ' given the same IntStartIndex variable. Both ClsRef_OldAll and ClsRef_OldAll2
                    ' must have elements 0 and 1, or the resulting exception is swallowed and
                    ' False is returned.
                    GetOldDataAllDataLayOutType(IntVal_MaxIndex, ClsRef_OldAll(0), IntStartIndex)
                    GetOldDataLayOutType2_2(ClsRef_OldAll2(0), IntStartIndex)
                    GetOldDataAllDataLayOutType(IntVal_MaxIndex, ClsRef_OldAll(1), IntStartIndex)
                    GetOldDataLayOutType2_2(ClsRef_OldAll2(1), IntStartIndex)

                    ' With file kind 0, slot 0's type 2_2 data is assigned over slot 1, and kind 1
                    ' does the reverse, so both slots then carry the same block; any other kind
                    ' keeps both as read. ClsRef_OldAll is not changed by this step.
                    If ClsRef_Old.Int32_FileKind = 0 Then
                        ClsRef_OldAll2(1) = ClsRef_OldAll2(0)
                    ElseIf ClsRef_Old.Int32_FileKind = 1 Then
                        ClsRef_OldAll2(0) = ClsRef_OldAll2(1)
                    End If
                    ' For version 2 the method reports success whatever the block reads produced,
                    ' because no result from them is checked here.
                    BlnRtn = True

                Case Else


            End Select

        Catch ex As Exception
        Finally
        End Try
        Return BlnRtn

    End Function


#End Region


End Class
