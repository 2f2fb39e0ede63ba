' Translates a control position on a slip form into field numbers of the old file layout, with one
' method for the Kashi form and one for the Gyousai form. Each method takes the row style and a
' control index. It writes three fixed data-check positions into IntRef_DataCheckIndex, and for a
' mapped control it writes one to three OldData_DataLayoutSetNo values into IntRef_OldIndex. Both
' arrays reach the caller through ByRef, and neither method reads or changes class state. Before
' calling, the caller must allocate a data-check array of at least three elements and an old-index
' array of at least one element, because most cases write element 0 without resizing.
Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable
#Region "旧バージョンの電票データINDEX取得"
    ''' <summary>
    ''' Header and footer rows share one mapping table, and detail rows use another. Any other style
    ''' value, or an index with no Case, changes only the data-check array. A control whose Case has
    ''' no body keeps whatever IntRef_OldIndex already held, so a caller that reuses one array
    ''' across calls sees the previous call's values for unmapped controls. IntRef_OldIndex is
    ''' filled in as output, not only read.
    ''' </summary>
    Private Sub GetOldAndNewDataIndex_Kashi(ByVal IntVal_HMStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_CtrlIndex As Integer, ByRef IntRef_DataCheckIndex() As Integer, ByRef IntRef_OldIndex() As NSD_DataLayout_Kagu.OldData_DataLayoutSetNo)
        '-------------------------------------------------------------------------------
        '   機能：旧バージョンの電票データINDEX取得関数
        '   引数：IntVal_HMStyle      : (INT )   入力 - 行の区分（ヘッダー、フッター、明細）
        '         IntVal_CtrlIndex    : (INT )   入力 - コントロールのINDEX
        '         IntRef_OldIndex()   : (STR())  入力 - 旧バージョンのファイル記載項目
        '   戻値：なし
        '-------------------------------------------------------------------------------
        Try
            ' The Kashi form's data-check positions are fixed at 0, 48 and 49 whatever the style
            ' or control index. They are written into the caller's existing array. If that array
            ' has one element, element 0 is set and the write to element 1 throws. The empty Catch
            ' then discards the exception, the method returns normally, and IntRef_OldIndex is
            ' left untouched.
            IntRef_DataCheckIndex(0) = 0   'index: 0
            IntRef_DataCheckIndex(1) = 48  'index: 48
            IntRef_DataCheckIndex(2) = 49  'index: 49
            '旧バージョンのファイル記載項目が仮設
            Select Case IntVal_HMStyle
                ' Header and footer are matched by one Case, so a footer control at index n gets
                ' exactly the same old fields as a header control at index n.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                    '作業STEP
                    Select Case IntVal_CtrlIndex
                        ' Indices listed without a body, such as 0 and 1, leave the Select with no
                        ' assignment, and IntRef_OldIndex keeps its incoming length and contents.
                        Case 0 'lblToutyakuDay
                        Case 1 'msktoutyakuDay
                        Case 2 'msktxtTokuisaki_Code
                            ' ReDim without Preserve replaces the caller's array with a new
                            ' three-element array (bounds 0 to 2), so any values passed in are
                            ' dropped and this one control receives three old fields. Because the
                            ' parameter is ByRef, the caller's variable now refers to the new
                            ' array, whose length equals the number of fields mapped.
                            ReDim IntRef_OldIndex(2)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_2
                        Case 3 ' NSCtrlLine2
                        Case 4
                        Case 5 ' 合計数量
                            ' Single-field cases write only element 0 of the array as passed in.
                            ' If the caller's array is longer, elements 1 and up keep their
                            ' earlier values. If the array is empty, the write throws and the
                            ' method ends through the Catch.
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GotyuumonnSya
                        Case 6
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiCode
                        Case 7 ' KOMAKURAICE2
                        Case 8
                        Case 9
                        Case 10 'lblToutyakuDay
                        Case 11 'msktoutyakuDay
                        Case 12
                        Case 13
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikiKbn
                        Case 14 'NSDKasiCtrl_2(手入力可能)
                            ReDim IntRef_OldIndex(2)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_2
                        Case 15 'msktxtTyuumonNo
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TyuumonNo
                        Case 16 'NSCtrlline1
                        Case 17
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.MeisaiBikouName
                        Case 18 'lblHakkouDay
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HakkouDay
                        Case 19 'lblTotalSuu
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalSuu
                        Case 20
                        Case 21 'msktxtTeiseiTotalSuu
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiTotalSuu
                        Case 22 'blGenkaKinGokei
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GenkaKinGoukei
                        Case 23
                        Case 24 'msktxtTeiseiGenkakingaku
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenkaKinGoukei
                        Case 25
                        Case 26 'lblBaikaKinGokei
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalBaikaKin
                        Case 27
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiMoney
                        Case 28 'msktxtJyuryouDay
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.JyuryouDay
                        Case 29
                        Case 30 'txtDataCheck1
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DataCheck1
                        Case 31
                        Case 32 'txtDataCheck2
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DataCheck2
                        Case 33 'lblExcelNaibuTantousya_0
                            ' The old field is given as a raw number converted with CType rather
                            ' than as a named enum member. A VB conversion from Integer to an enum
                            ' does not check that the number is a defined member, so the value
                            ' passes through unchanged.
                            IntRef_OldIndex(0) = CType(45, NSD_DataLayout_Kagu.OldData_DataLayoutSetNo)       'index:45
                        Case 34 'lblExcelNaibuRenrakuSaki_0
                        Case 35 'lblExcelNaibuRenrakuSaki_1
                        Case 36 'lblExcelKokyakuTantnousya_0
                            IntRef_OldIndex(0) = CType(46, NSD_DataLayout_Kagu.OldData_DataLayoutSetNo)       'index:46
                        Case 37 'lblExcelKokyakuRenrakuSaki_0
                        Case 38 'lblExcelKokyakuRenrakuSaki_1
                            ' Index 37 has no body and only 38 carries the raw value 47. In VB an
                            ' empty Case does not fall through to the next one, so index 37 maps
                            ' to nothing.
                            IntRef_OldIndex(0) = CType(47, NSD_DataLayout_Kagu.OldData_DataLayoutSetNo)       'index:47
                        Case 39 'lblExcelRenrakuSaki_0
                        Case 40 'lblExcelRenrakuSaki_1
                        Case 41 'txtDataCheck3
                        Case 42 'txtDataCheck4
                        Case 43 'txtDataCheck5
                        ' Indices 44 through 52 assign nothing, so those controls never receive an
                        ' old field from this method.
                        Case 44 'True So False Data
                        Case 45 'True So False Data
                        Case 46
                        Case 47 'True So False Data
                        Case 48 'True So False Data
                        Case 49 'True So False Data
                        Case 50 'True So False Data
                        Case 51 'True So False Data
                        Case 52 'True So False Data
                        Case 53
                            ' Tokuisaki_3 is handed out on its own here, apart from Tokuisaki_0 to
                            ' Tokuisaki_2, which index 2 returns together.
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_3
                        Case 54 'msktxtEigyousyoCode
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoCode
                        Case 55 'NSCtrlLine10
                        Case 56 'btn'NSDKasiCtrl_1(手入力可能)
                            ' The array is resized to two elements (bounds 0 to 1), so the caller
                            ' receives exactly EigyousyoName_0 and EigyousyoName_1 for this
                            ' control.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_1
                        Case 57 'lblFree_1_0
                        Case 58 'lblFree_1_1
                        Case 59 'msktxtFree_1_1
                        Case 60
                        Case 61 'lblFree_2_1
                        Case 62 'lblFree_2_2
                        Case 63 'msktxtFree_2_1
                        ' Header or footer indices above 64 match no Case and leave
                        ' IntRef_OldIndex as it was passed in.
                        Case 64 'msktxtFree_2_2
                    End Select
                ' Detail rows number their controls separately from the header table. For example,
                ' index 13 here maps to BaikaKingaku and Bikou_0, but in the header table index 13
                ' maps to TorihikiKbn.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    '作業STEP
                    Select Case IntVal_CtrlIndex
                        Case 0
                        Case 1
                        Case 2
                        Case 3
                        ' One detail control receives two old fields in a new two-element array:
                        ' DenpyouNo at element 0 and HinName at element 1.
                        Case 4 'MsktxtDenpyouNo
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DenpyouNo
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HinName
                        Case 5
                            ' Kikaku and TeiseiSuu share this control. Suu is handed out
                            ' separately at index 6, into element 0 of the caller's array.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Kikaku
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiSuu
                        Case 6 'MsktxtSuu1
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Suu
                        Case 7 'MsktxtHikiAi1
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_0
                        Case 8 'MsktxtHikiAi2
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_1
                        Case 9 'msktxtTanka
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tanka
                        Case 10 'txtTeiseiGenka
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenka
                        Case 11 'lblGenkaKin
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Genka
                        Case 12 'msktxtTeiseimoney
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaiTeiseiKingaku
                        Case 13
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaikaKingaku
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_0
                        Case 14 'MsktxtBikou2
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_1
                        Case 15 'MsktxtTeki1_1
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_1
                        ' Detail indices 16 to 18 and 20 to 40 carry no mapping, and indices above
                        ' 40 match no Case.
                        Case 16 'lblFree_1_0
                        Case 17 'lblFree_1_1
                        Case 18 'msktxtFree_1_1
                        Case 19
                            ' Index 19 maps both Teki_2 fields, while Teki_1_1 comes only from
                            ' index 15. Teki_1_0 is not assigned anywhere in the Kashi method.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_1
                        Case 20 'lblFree_2_2
                        Case 21 'msktxtFree_2_1
                        Case 22 'msktxtFree_2_2
                        Case 23 'msktxtFree_3_1
                        Case 24 'msktxtFree_3_2
                        Case 25 'msktxtFree_4_1
                        Case 26 'msktxtFree_4_2
                        Case 27 'msktxtFree_5_1
                        Case 28 'msktxtFree_5_2
                        Case 29 'msktxtFree_6_1
                        Case 30 'msktxtFree_6_2
                        Case 31 'msktxtFree_7_1
                        Case 32 'msktxtFree_7_2
                        Case 33 'msktxtFree_8_1
                        Case 34 'msktxtFree_8_2
                        Case 35 'msktxtFree_9_1
                        Case 36 'msktxtFree_9_2
                        Case 37 'msktxtFree_10_1
                        Case 38 'msktxtFree_10_2
                        Case 39 'msktxtFree_11_1
                        Case 40 'msktxtFree_11_2
                    End Select
            End Select
        Catch ex As Exception
        Finally
        End Try
    End Sub
#End Region
    '**************************************************************************************
    '--------------------------------------------------------------------------------------
    Private Sub GetOldAndNewDataIndex_Gyousai(ByVal IntVal_HMStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_CtrlIndex As Integer, ByRef IntRef_DataCheckIndex() As Integer, ByRef IntRef_OldIndex() As NSD_DataLayout_Kagu.OldData_DataLayoutSetNo)
        '-------------------------------------------------------------------------------
        '   機能：旧バージョンの電票データINDEX取得関数
        '   引数：IntVal_HMStyle      : (INT )   入力 - 行の区分（ヘッダー、フッター、明細）
        '         IntVal_CtrlIndex    : (INT )   入力 - コントロールのINDEX
        '         IntRef_OldIndex()   : (STR())  入力 - 旧バージョンのファイル記載項目
        '   戻値：なし
        '-------------------------------------------------------------------------------
        Try
            ' The Gyousai form uses fixed data-check positions 0, 38 and 39 instead of the Kashi
            ' values 0, 48 and 49. As in the Kashi method, an array too short for three elements
            ' makes the write throw, and the empty Catch returns with IntRef_OldIndex unchanged.
            IntRef_DataCheckIndex(0) = 0    'index: 00
            IntRef_DataCheckIndex(1) = 38   'index: 38
            IntRef_DataCheckIndex(2) = 39   'index: 39
            '旧バージョンのファイル記載項目が仮設
            Select Case IntVal_HMStyle
                ' Header and footer share one table here too, but its assignments differ from the
                ' Kashi table. For example, Tokuisaki_2 and Tokuisaki_3 come from indices 12 and
                ' 13 here, not from indices 2 and 53.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                    '作業STEP
                    Select Case IntVal_CtrlIndex
                        Case 0 'lblToutyakuDay
                        Case 1 'msktoutyakuDay
                        Case 2 'msktxtTokuisaki_Code
                            ' Only two elements are allocated, so index 2 yields Tokuisaki_0 and
                            ' Tokuisaki_1 alone. Tokuisaki_2 comes from index 12.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_1

                        Case 3 ' NSCtrlLine2
                        Case 4 'MSKDenpyouNo
                            ' TyuumonNo goes into element 0 of the array as passed in. With no
                            ' ReDim, the caller's array length and any higher elements stay as
                            ' they were.
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TyuumonNo
                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HakkouDay
                        Case 6 'msktxtTokuisaki_Code
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiCode
                        Case 7 ' KOMAKURAICE2
                        Case 8
                        Case 9 ' 合計数量
                        Case 10 'lblToutyakuDay
                        Case 11 'msktoutyakuDay
                        Case 12
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_2
                        Case 13
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_3
                        Case 14 'NSDKasiCtrl_2(手入力可能)
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoCode
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_0
                        Case 15 'msktxtTyuumonNo
                            ' The two EigyousyoName fields are split across neighbouring controls.
                            ' EigyousyoName_0 is the second element of index 14's pair, and
                            ' EigyousyoName_1 opens index 15's three-element array, followed by
                            ' TorihikiKbn and TorihikisakiName_0.
                            ReDim IntRef_OldIndex(2)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_1
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikiKbn
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_0
                        Case 16 'NSCtrlline1
                        Case 17
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_1
                        Case 18 'lblHakkouDay
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GotyuumonnSya
                        Case 19 'lblTotalSuu
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_2
                        Case 20
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.MeisaiBikouName
                        Case 21 'msktxtTeiseiTotalSuu
                            ' DenpyouNo, HinName and Kikaku, which the Kashi method maps in its
                            ' detail table, come from header/footer indices 21 to 23 in this
                            ' table, one field per control.
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DenpyouNo
                        Case 22 'NSCTRLLINE5
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HinName
                        Case 23 ' ice2()
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Kikaku
                        Case 24
                            ' This three-element array carries Bikou_1, Teki_1_0 and Teki_1_1 for
                            ' one control. Teki_2_0 and Teki_2_1 follow singly at indices 25 and
                            ' 26.
                            ReDim IntRef_OldIndex(2)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_1
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_0
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_1
                        Case 25
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_0
                        Case 26
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_1
                        Case 27 'lblTotalSuu
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalSuu
                        Case 28
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiTotalSuu
                        ' Indices 29 to 38 assign nothing, and any index above 38 matches no Case.
                        Case 29 'lblGoSeikyuuKin
                        Case 30
                        Case 31
                        Case 32
                        Case 33 'True So False Data
                        Case 34 'True So False Data
                        Case 35 'True So False Data
                        Case 36 'True So False Data
                        Case 37 'True So False Data
                        Case 38 'True So False Data
                    End Select
                ' The Gyousai detail table is shorter than the Kashi one, and only indices 3 to 11
                ' carry mappings.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    '作業STEP
                    Select Case IntVal_CtrlIndex
                        Case 0
                        Case 1
                        Case 2
                        Case 3 'Sktxt Su
                            'msktxtSuu_0_Shousi
                            ReDim IntRef_OldIndex(1)
                            ' Both quantity fields come from one control here, TeiseiSuu at
                            ' element 0 and Suu at element 1. The Kashi detail table instead
                            ' spreads them over indices 5 and 6.
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiSuu
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Suu
                        Case 4 'MsktxtHikiAi1
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_0
                        Case 5 'MsktxtHikiAi2
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_1
                        Case 6 'msktxtTanka
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tanka
                        Case 7 'msktxtTeiseigenka
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenka
                        Case 8 'lblGenkakin
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Genka
                        Case 9 'txtBaitanka
                            ' Baikatanka is mapped only here. Neither table of the Kashi method
                            ' assigns it.
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Baikatanka
                        Case 10 'msktxtTeiseimoney
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaiTeiseiKingaku

                        Case 11
                            ReDim IntRef_OldIndex(1)
                            ' BaikaKingaku and Bikou_0 share a new two-element array, as in the
                            ' Kashi detail table, but at index 11 instead of 13.
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaikaKingaku
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_0

                        ' From index 12 on, no detail control gets an old field. Bikou_1 and the
                        ' Teki fields are supplied only through the header/footer table at indices
                        ' 24 to 26.
                        Case 12 'MsktxtBikou2
                        Case 13 'MsktxtTeki1_1
                        Case 14 'lblTeki_1_219
                        Case 15 'msktxtTeki_2_1
                        Case 16 'lblTeki_2_2
                        Case 17 'msktxtTeki_2_2
                        Case 18
                        Case 19 'msktxtGroup_2_2
                    End Select
            End Select
        Catch ex As Exception
        Finally
        End Try
    End Sub
End Class
