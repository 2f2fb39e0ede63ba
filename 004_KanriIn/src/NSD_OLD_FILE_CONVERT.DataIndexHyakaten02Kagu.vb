' Maps the position of a control on a slip layout to the fields of an older data layout that hold
' its value, for two layouts: NSD_DataLayout_Hyakaten02 and NSD_DataLayout_Kagu. Both methods work
' the same way. They first write three fixed numbers into the caller's check-index array. They
' then pick a lookup table by item style, with header and footer sharing one table and detail rows
' using another. Finally they place one or more old-layout enum values into the caller's old-index
' array. The caller owns both arrays and reads the results after the call. No fields are touched,
' so the methods keep no state between calls and can be called in any order.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable

    ''' <summary>
    ''' Fills IntRef_OldIndex with the old Hyakaten02 fields that feed control IntVal_CtrlIndex
    ''' under style IntVal_HMStyle. IntRef_DataCheckIndex needs at least three elements, and
    ''' IntRef_OldIndex needs at least one, because single-field cases write element 0 of the
    ''' caller's array without resizing it. Multi-field cases replace the array with ReDim, which
    ''' drops its earlier contents. The caller's variable then points at a new array whose length
    ''' equals the number of fields.
    ''' </summary>
    Private Sub GetOldAndNewDataIndex_Hyakaten02(ByVal IntVal_HMStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_CtrlIndex As Integer, ByRef IntRef_DataCheckIndex() As Integer, ByRef IntRef_OldIndex() As NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo)
        ' Any exception is caught and discarded without logging, so the method returns with
        ' whatever it had written up to that point. For example, a two-element
        ' IntRef_DataCheckIndex fails on the third write below, and IntRef_OldIndex is left
        ' untouched.
        Try
            ' These are written on every call, before the style or control index is examined, so
            ' the caller receives them even for controls with no old field. If IntRef_OldIndex is
            ' Nothing or empty, a later single-field write throws and is swallowed, and only these
            ' three values reach the caller. The Kagu method writes different numbers into the
            ' same three slots, so the values belong to the layout, not to the control.
            IntRef_DataCheckIndex(0) = 0
            IntRef_DataCheckIndex(1) = 70
            IntRef_DataCheckIndex(2) = 71
            ' Header and footer controls share one table and detail (Meisai) controls use another.
            ' For any other style value, neither branch matches and only the check indexes above
            ' are set.
            Select Case IntVal_HMStyle
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                    Select Case IntVal_CtrlIndex
                        ' A control index with an empty Case, like 0 through 3 here, or an index
                        ' not listed at all assigns nothing. IntRef_OldIndex then comes back
                        ' exactly as the caller passed it, including any values left from a
                        ' previous call.
                        Case 0
                        Case 1
                        Case 2
                        Case 3
                        Case 4
                            ' Single-field cases overwrite only element 0 and leave the array
                            ' length alone. If the caller passes a two-element array, element 1
                            ' keeps its previous value and is still part of what the caller reads
                            ' back.
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.DenpyouNo
                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.HatyyuDay
                        Case 6
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.NouhinYoteiDay
                        Case 7
                        Case 8
                            ' ReDim without Preserve allocates a fresh array with upper bound 1,
                            ' so it has exactly two elements, filled in order as _0 then _1. The
                            ' same holds for every ReDim below, where the bound given is the
                            ' number of fields minus one.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.ID_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.ID_1
                        Case 9
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Hyakkaten_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Hyakkaten_1
                        Case 10
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Mise_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Mise_1
                        Case 11
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.HyakkatenName_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.HyakkatenName_1
                        Case 12
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.SiireKeitai_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.SiireKeitai_1
                        Case 13
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.HinbetuNo_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.HinbetuNo_1
                        Case 14
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.A_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.A_1
                        Case 15
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Nefuda_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Nefuda_1
                        Case 16
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Zeisyu_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Zeisyu_1
                        Case 17
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.NefudaHouhou
                        Case 18
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.CustomerCode_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.CustomerCode_1
                        Case 19
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.BR_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.BR_1
                        Case 20
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.CustomerName_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.CustomerName_1
                        Case 21
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.NouhinBasyo
                        Case 22
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.TensyutuBasyo
                        Case 23
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.UribaName
                        Case 24
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Tantousya
                        Case 25
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.NaisenNo
                        Case 26
                            ' Five fields, the most of any control in this layout: upper bound 4
                            ' gives elements 0 to 4, holding B_0 through B_4 in order. Trace:
                            ' header control 26 returns a five-element array. If the caller reuses
                            ' that array for control 28, only element 0 becomes TotalSuu, and
                            ' elements 1 to 4 still hold B_1 to B_4.
                            ReDim IntRef_OldIndex(4)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.B_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.B_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.B_2
                            IntRef_OldIndex(3) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.B_3
                            IntRef_OldIndex(4) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.B_4
                        Case 27
                            ReDim IntRef_OldIndex(2)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.C_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.C_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.C_2
                        Case 28
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.TotalSuu
                        Case 29
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.TeiseiTotalSuu
                        Case 30
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.GenkaKinGoukei
                        Case 31
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Zeigaku
                        Case 32
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.TeiseiGenkaKinGoukei
                        Case 33
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.TotalBaikaKin
                        Case 34
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.TotalTaxNuki
                        Case 35
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.TeiseiMoney
                        Case 36
                            ' Four fields from an upper bound of 3, D_0 to D_3 in elements 0 to 3.
                            ReDim IntRef_OldIndex(3)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.D_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.D_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.D_2
                            IntRef_OldIndex(3) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.D_3
                        ' Header and footer controls 37 through 46 map to no old field, like 0 to
                        ' 3 and 7, and leave IntRef_OldIndex as passed.
                        Case 37
                        Case 38
                        Case 39
                        Case 40
                        Case 41
                        Case 42
                        Case 43
                        Case 44
                        Case 45
                        Case 46
                    End Select
                ' Detail rows have their own numbering starting again at 0. Here control 3 returns
                ' a two-element array holding ShouhinCode_0 and ShouhinCode_1, while header
                ' control 3 above maps to nothing.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    Select Case IntVal_CtrlIndex
                        Case 0
                        Case 1
                        Case 2
                        Case 3
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.ShouhinCode_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.ShouhinCode_1
                        Case 4
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.HinName_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.HinName_1
                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.HattyuuSuu
                        Case 6
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Unit
                        Case 7
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.TeiseiSuu
                        Case 8
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Shougou
                        Case 9
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Gentanka
                        Case 10
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.TeiseiGenka
                        Case 11
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.GenkaKingaku
                        Case 12
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Baikatanka
                        Case 13
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.BaiTeiseiKingaku
                        Case 14
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.BaikaKingaku
                        Case 15
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Bikou_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten02.OldData_DataLayoutSetNo.Bikou_1
                        ' Detail controls 16 through 23 map to no old field.
                        Case 16
                        Case 17
                        Case 18
                        Case 19
                        Case 20
                        Case 21
                        Case 22
                        Case 23
                    End Select
            End Select
        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Same contract as the Hyakaten02 method, but it fills NSD_DataLayout_Kagu values from its own
    ''' tables and writes different check indexes. The same preconditions on array lengths apply.
    ''' ReDim replaces the caller's array for multi-field controls, and empty or unlisted cases
    ''' leave IntRef_OldIndex as passed.
    ''' </summary>
    Private Sub GetOldAndNewDataIndex_Kagu(ByVal IntVal_HMStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, ByVal IntVal_CtrlIndex As Integer, ByRef IntRef_DataCheckIndex() As Integer, ByRef IntRef_OldIndex() As NSD_DataLayout_Kagu.OldData_DataLayoutSetNo)
        ' As in the other method, exceptions are caught and discarded. A short check-index array
        ' or an empty old-index array ends the call early, with no error reported to the caller.
        Try
            ' Written before the style is examined, so these three values are returned for every
            ' control, including those with no old field.
            IntRef_DataCheckIndex(0) = 0
            IntRef_DataCheckIndex(1) = 43
            IntRef_DataCheckIndex(2) = 44
            ' Header and footer again share one table. Any style other than these and Meisai sets
            ' only the check indexes.
            Select Case IntVal_HMStyle
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                    ' The numbering is per layout, so the same control index can map to different
                    ' fields in the two methods. Header control 4 gives DenpyouNo in both, but
                    ' control 5 gives HakkouDay here and HatyyuDay in the Hyakaten02 table.
                    Select Case IntVal_CtrlIndex
                        Case 0
                        Case 1
                        Case 2
                            ' Four fields, the largest group in this layout: upper bound 3 gives
                            ' elements 0 to 3 for Tokuisaki_0 to Tokuisaki_3. Control 2 has fields
                            ' here, while controls 0 and 1 before it do not.
                            ReDim IntRef_OldIndex(3)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_2
                            IntRef_OldIndex(3) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tokuisaki_3
                        ' Controls 3, 6 and 7 map to no old field and leave IntRef_OldIndex as the
                        ' caller passed it.
                        Case 3
                        Case 4
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.DenpyouNo
                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HakkouDay
                        Case 6
                        Case 7
                        Case 8
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoCode
                        Case 9
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.EigyousyoName_1
                        Case 10
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikiKbn
                        Case 11
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TyuumonNo
                        Case 12
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GotyuumonnSya
                        Case 13
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiCode
                        Case 14
                            ' Three fields from an upper bound of 2, TorihikisakiName_0 to
                            ' TorihikisakiName_2 in elements 0 to 2.
                            ReDim IntRef_OldIndex(2)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TorihikisakiName_2
                        Case 15
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.MeisaiBikouName
                        Case 16
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_1_1
                        Case 17
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Teki_2_1
                        Case 18
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalSuu
                        Case 19
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiTotalSuu
                        Case 20
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.GenkaKinGoukei
                        Case 21
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenkaKinGoukei
                        Case 22
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TotalBaikaKin
                        Case 23
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiMoney
                        Case 24
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.JyuryouDay
                        ' Header and footer controls 25 through 34 map to no old field.
                        Case 25
                        Case 26
                        Case 27
                        Case 28
                        Case 29
                        Case 30
                        Case 31
                        Case 32
                        Case 33
                        Case 34
                    End Select
                ' Detail rows restart numbering at 0. Here control 3 is a single field, HinName,
                ' written to element 0 only. The Hyakaten02 detail control 3 instead yields a
                ' two-element array.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    Select Case IntVal_CtrlIndex
                        Case 0
                        Case 1
                        Case 2
                        Case 3
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.HinName
                        Case 4
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Kikaku
                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiSuu
                        Case 6
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Suu
                        Case 7
                            ' Besides Bikou, this is the only two-field entry in the detail table.
                            ' Trace: control 7 gives a two-element array holding Hikiai_0 and
                            ' Hikiai_1. If the next call for control 8 reuses that array, element
                            ' 0 becomes Tanka and element 1 keeps Hikiai_1.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Hikiai_1
                        Case 8
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Tanka
                        Case 9
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.TeiseiGenka
                        Case 10
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Genka
                        Case 11
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Baikatanka
                        Case 12
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaiTeiseiKingaku
                        Case 13
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.BaikaKingaku
                        Case 14
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Kagu.OldData_DataLayoutSetNo.Bikou_1
                        ' Detail controls 15 through 22 map to no old field.
                        Case 15
                        Case 16
                        Case 17
                        Case 18
                        Case 19
                        Case 20
                        Case 21
                        Case 22
                    End Select
            End Select
        Catch ex As Exception
        Finally
        End Try
    End Sub

End Class
