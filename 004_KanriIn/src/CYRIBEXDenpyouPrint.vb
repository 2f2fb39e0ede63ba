Option Strict On
Option Explicit On

Imports SyneLin

Partial Public Class CYRIBEXDenpyouPrint
    Implements IDisposable

    '--------------------------------------------------------------------------------
    '   入金伝票のデータをセットする関数
    '
    '   戻り値  bool    false=Err , True= OK
    Public Function Set_Print_Seikyuusyo_Nyuukin(ByRef ClsRef_SeikyuLayoutInfo As CYRIBEXPrinterPrintInfo.CYRIBEX_Seikyu_LayoutInfo, _
                                                 ByVal ClsVal_Info As CYRIBEX_NYUKIN_DENPYOU_INFO) As Boolean
        ' Fills one print slot of the layout's detail rows with either a single payment slip
        ' (Style_Meisai) or the payment total (Style_Total), chosen by Int_SetStyle. Returns True
        ' on success or when the layout has no detail rows, and False on any exception.
        Dim bln_Return As Boolean
        ' Declared as Nothing up front so the Finally block can test it on every exit path,
        ' including the early exit for a layout without detail rows, where no CYRIBEXDate is ever
        ' created.
        Dim clsV_Date As SyneLin.CYRIBEXDate : clsV_Date = Nothing

        ' Row numbers of the detail block for one payment slip, shared by all nine layouts.
        Const C_HIZUKE_INDEX As Integer = 0
        ' C_HIZUKE_INDEX is row 0, so in detail mode the date always lands on the first row of the
        ' block; these constants are compared against the loop counter i, not against any layout
        ' enum.
        Const C_DENPYOUNO_INDEX As Integer = 1
        Const C_KBN_INDEX As Integer = 2
        Const C_KINGAKU_INDEX As Integer = 3
        ' These five numbers are consulted only in detail mode. Total mode ignores them and takes
        ' its single row from the layout's own Index_NyuukinTotal value, so moving a detail row
        ' here does not move the total row.
        Const C_BIKOU_INDEX As Integer = 4

        ' Starting at False means that an exception thrown anywhere in the Try block, before the
        ' final assignment, leaves False as the result.
        bln_Return = False

        ' Any exception is swallowed and reported only as False. Rows written before the failure
        ' keep their new values, so a False result can leave the layout partly filled.
        Try
            ' Meisai_EntryItems is read once and indexed as (row, column). This method never
            ' replaces the array or reassigns ClsRef_SeikyuLayoutInfo, so the ByRef parameter is
            ' only read here.
            Dim arrCls_MeisaiItem(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo : arrCls_MeisaiItem = ClsRef_SeikyuLayoutInfo.Meisai_EntryItems

            ' A layout with no detail rows counts as success: nothing is written and True is
            ' returned.
            If arrCls_MeisaiItem Is Nothing Then
                ' Setting True before Exit Try matters, because no later line on this path assigns
                ' the return value.
                bln_Return = True
                ' Exit Try skips the loop but still passes through Finally, where clsV_Date is
                ' still Nothing, so the cleanup check does nothing.
                Exit Try
            End If
            ' One CYRIBEXDate serves every row of the loop. It is created whenever detail rows
            ' exist, even in total mode, where no branch calls it.
            clsV_Date = New SyneLin.CYRIBEXDate

            ' UBound without a dimension argument gives the upper bound of the first dimension, so
            ' i walks the rows of the two-dimensional array. Arrays are reference types, so writes
            ' through arrCls_MeisaiItem land in the caller's Meisai_EntryItems.
            For i As Integer = 0 To UBound(arrCls_MeisaiItem)
                ' True only for the detail and total set styles, and set to False by the branches
                ' for rows this mode or layout does not fill, so those rows are not touched.
                Dim bln_EnableSettingProc As Boolean : bln_EnableSettingProc = (ClsVal_Info.Int_SetStyle = CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai OrElse ClsVal_Info.Int_SetStyle = CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total)
                ' Reset to Nothing for every row, so a value from the previous row never carries
                ' over.
                Dim strV_SettingData As String : strV_SettingData = Nothing

                ' The nine layouts share the same detail mapping and differ only in which layout
                ' class supplies the total-row enum. A new layout needs a block mirroring these
                ' with its own enum.
                Select Case ClsRef_SeikyuLayoutInfo.Int_StyleNo
                    ' Int_StyleNo chooses among layouts 1 to 9, and each case holds the same
                    ' two-mode logic. Layout 1 takes its total row from the index enum of
                    ' CYRIBEXSeikyu_Hyakaten01.
                    Case 1
                        ' Int_SetStyle is checked again inside each layout so that a mode other
                        ' than detail or total reaches no row; such a mode falls to the empty Case
                        ' Else below.
                        Select Case ClsVal_Info.Int_SetStyle
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai
                                ' In detail mode rows 0 to 4 take date, slip number, category,
                                ' amount and note in that order, the same for every layout. Rows
                                ' past 4 are left untouched.
                                Select Case i
                                    ' Row 0 holds the slip date. IsDateNothing is asked first, so
                                    ' GetDay_DateFormat is called only with a date that is
                                    ' present.
                                    Case C_HIZUKE_INDEX
                                        ' With an empty date strV_SettingData stays Nothing and is
                                        ' still written, so the date slot is cleared rather than
                                        ' kept from an earlier call.
                                        If clsV_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            ' The pattern "yyyy/MM/dd" is written out separately
                                            ' in all nine layouts, so a change to the printed date
                                            ' format has to be made in each of them.
                                            strV_SettingData = clsV_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case C_DENPYOUNO_INDEX
                                        ' The slip number string is copied as it stands, with no
                                        ' trimming or padding; a Nothing value reaches the slot as
                                        ' Nothing and clears it.
                                        strV_SettingData = ClsVal_Info.Str_DenpyouNo
                                    Case C_KBN_INDEX
                                        ' Str_KbnName is passed through unchanged in the same way
                                        ' as the slip number.
                                        strV_SettingData = ClsVal_Info.Str_KbnName
                                    Case C_KINGAKU_INDEX
                                        ' Plain ToString with no format string adds no thousands
                                        ' separators, so 12500 prints as "12500".
                                        strV_SettingData = ClsVal_Info.Int_Money.ToString
                                    Case C_BIKOU_INDEX
                                        ' Row 4 holds the note. As with the other text rows, an
                                        ' empty or Nothing note overwrites what the slot held
                                        ' before.
                                        strV_SettingData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        ' For example, in a layout with eight rows, i = 5, 6 and 7
                                        ' land here, the flag turns False, and those rows keep
                                        ' their earlier content in detail mode.
                                        bln_EnableSettingProc = False
                                End Select
                            ' Total mode writes at most one row per call, because each i converts
                            ' to a different enum value and only one of them can equal
                            ' Index_NyuukinTotal.
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total
                                ' In total mode the row number is read as this layout's own index
                                ' enum. Only the row equal to Index_NyuukinTotal receives the
                                ' payment total, and every other row keeps its content.
                                Select Case CType(i, CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Hyakaten01.CYRIBEX_Meisai_Index)
                                    ' If Index_NyuukinTotal is larger than the upper bound of the
                                    ' row dimension, no row ever matches. Nothing is written, and
                                    ' the method still returns True.
                                    Case CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Hyakaten01.CYRIBEX_Meisai_Index.Index_NyuukinTotal
                                        ' The total is formatted like the slip amount, without
                                        ' separators.
                                        strV_SettingData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        ' For instance, with Index_NyuukinTotal equal to 7, rows 0
                                        ' to 6 and any row after 7 reach this line and are left as
                                        ' they were.
                                        bln_EnableSettingProc = False
                                End Select
                            ' This case is reached for any Int_SetStyle other than detail or
                            ' total. bln_EnableSettingProc was already False from its initial
                            ' test, so the row is skipped without further action here.
                            Case Else
                        End Select
                    ' Layout 2 repeats layout 1 exactly in detail mode. Only the total row
                    ' differs, because it is read from the enum of CYRIBEXSeikyu_Hyakaten02.
                    Case 2
                        Select Case ClsVal_Info.Int_SetStyle
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai
                                Select Case i
                                    Case C_HIZUKE_INDEX
                                        If clsV_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            strV_SettingData = clsV_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case C_DENPYOUNO_INDEX
                                        strV_SettingData = ClsVal_Info.Str_DenpyouNo
                                    Case C_KBN_INDEX
                                        strV_SettingData = ClsVal_Info.Str_KbnName
                                    Case C_KINGAKU_INDEX
                                        strV_SettingData = ClsVal_Info.Int_Money.ToString
                                    Case C_BIKOU_INDEX
                                        strV_SettingData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total
                                ' Each layout casts i to its own enum type, so the same i can be
                                ' the total row in one layout and an untouched row in another.
                                Select Case CType(i, CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Hyakaten02.CYRIBEX_Meisai_Index)
                                    Case CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Hyakaten02.CYRIBEX_Meisai_Index.Index_NyuukinTotal
                                        strV_SettingData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case Else
                        End Select
                    ' Layout 3 takes its total position from CYRIBEXSeikyu_Kagu; its detail
                    ' mapping is the shared one.
                    Case 3
                        Select Case ClsVal_Info.Int_SetStyle
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai
                                Select Case i
                                    Case C_HIZUKE_INDEX
                                        If clsV_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            strV_SettingData = clsV_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case C_DENPYOUNO_INDEX
                                        strV_SettingData = ClsVal_Info.Str_DenpyouNo
                                    Case C_KBN_INDEX
                                        strV_SettingData = ClsVal_Info.Str_KbnName
                                    Case C_KINGAKU_INDEX
                                        strV_SettingData = ClsVal_Info.Int_Money.ToString
                                    Case C_BIKOU_INDEX
                                        strV_SettingData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total
                                Select Case CType(i, CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Kagu.CYRIBEX_Meisai_Index)
                                    Case CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Kagu.CYRIBEX_Meisai_Index.Index_NyuukinTotal
                                        strV_SettingData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case Else
                        End Select
                    ' Layout 4 uses CYRIBEXSeikyu_Kashi for the total row. The detail branch below
                    ' is a line-for-line copy of layout 1's, so any change to the detail mapping
                    ' must be repeated here.
                    Case 4
                        Select Case ClsVal_Info.Int_SetStyle
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai
                                Select Case i
                                    Case C_HIZUKE_INDEX
                                        If clsV_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            strV_SettingData = clsV_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case C_DENPYOUNO_INDEX
                                        strV_SettingData = ClsVal_Info.Str_DenpyouNo
                                    Case C_KBN_INDEX
                                        strV_SettingData = ClsVal_Info.Str_KbnName
                                    Case C_KINGAKU_INDEX
                                        strV_SettingData = ClsVal_Info.Int_Money.ToString
                                    Case C_BIKOU_INDEX
                                        strV_SettingData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total
                                Select Case CType(i, CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Kashi.CYRIBEX_Meisai_Index)
                                    Case CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Kashi.CYRIBEX_Meisai_Index.Index_NyuukinTotal
                                        strV_SettingData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case Else
                        End Select
                    ' Layout 5 resolves the total row through the enum of CYRIBEXSeikyu_Gyousai.
                    Case 5
                        Select Case ClsVal_Info.Int_SetStyle
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai
                                Select Case i
                                    Case C_HIZUKE_INDEX
                                        If clsV_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            strV_SettingData = clsV_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case C_DENPYOUNO_INDEX
                                        strV_SettingData = ClsVal_Info.Str_DenpyouNo
                                    Case C_KBN_INDEX
                                        strV_SettingData = ClsVal_Info.Str_KbnName
                                    Case C_KINGAKU_INDEX
                                        strV_SettingData = ClsVal_Info.Int_Money.ToString
                                    Case C_BIKOU_INDEX
                                        strV_SettingData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total
                                Select Case CType(i, CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Gyousai.CYRIBEX_Meisai_Index)
                                    Case CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Gyousai.CYRIBEX_Meisai_Index.Index_NyuukinTotal
                                        strV_SettingData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case Else
                        End Select
                    ' Layout 6 uses Index_NyuukinTotal from CYRIBEXSeikyu_TypeC to place the
                    ' total.
                    Case 6
                        Select Case ClsVal_Info.Int_SetStyle
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai
                                Select Case i
                                    Case C_HIZUKE_INDEX
                                        If clsV_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            strV_SettingData = clsV_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case C_DENPYOUNO_INDEX
                                        strV_SettingData = ClsVal_Info.Str_DenpyouNo
                                    Case C_KBN_INDEX
                                        strV_SettingData = ClsVal_Info.Str_KbnName
                                    Case C_KINGAKU_INDEX
                                        strV_SettingData = ClsVal_Info.Int_Money.ToString
                                    Case C_BIKOU_INDEX
                                        strV_SettingData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total
                                Select Case CType(i, CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_TypeC.CYRIBEX_Meisai_Index)
                                    Case CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_TypeC.CYRIBEX_Meisai_Index.Index_NyuukinTotal
                                        strV_SettingData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case Else
                        End Select
                    ' Layout 7 places the total with the enum of CYRIBEXSeikyu_TypeE; its detail
                    ' rows follow the shared mapping.
                    Case 7
                        Select Case ClsVal_Info.Int_SetStyle
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai
                                Select Case i
                                    Case C_HIZUKE_INDEX
                                        If clsV_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            strV_SettingData = clsV_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case C_DENPYOUNO_INDEX
                                        strV_SettingData = ClsVal_Info.Str_DenpyouNo
                                    Case C_KBN_INDEX
                                        strV_SettingData = ClsVal_Info.Str_KbnName
                                    Case C_KINGAKU_INDEX
                                        strV_SettingData = ClsVal_Info.Int_Money.ToString
                                    Case C_BIKOU_INDEX
                                        strV_SettingData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total
                                Select Case CType(i, CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_TypeE.CYRIBEX_Meisai_Index)
                                    Case CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_TypeE.CYRIBEX_Meisai_Index.Index_NyuukinTotal
                                        strV_SettingData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case Else
                        End Select

                    ' Layout 8 places the total with the enum of CYRIBEXSeikyu_Sports.
                    Case 8
                        Select Case ClsVal_Info.Int_SetStyle
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai
                                Select Case i
                                    Case C_HIZUKE_INDEX
                                        If clsV_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            strV_SettingData = clsV_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case C_DENPYOUNO_INDEX
                                        strV_SettingData = ClsVal_Info.Str_DenpyouNo
                                    Case C_KBN_INDEX
                                        strV_SettingData = ClsVal_Info.Str_KbnName
                                    Case C_KINGAKU_INDEX
                                        strV_SettingData = ClsVal_Info.Int_Money.ToString
                                    Case C_BIKOU_INDEX
                                        strV_SettingData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total
                                Select Case CType(i, CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Sports.CYRIBEX_Meisai_Index)
                                    Case CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Sports.CYRIBEX_Meisai_Index.Index_NyuukinTotal
                                        strV_SettingData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case Else
                        End Select

                    ' Layout 9 is the last value handled, and it resolves the total row through
                    ' CYRIBEXSeikyu_Turnaround.
                    Case 9
                        Select Case ClsVal_Info.Int_SetStyle
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Meisai
                                Select Case i
                                    Case C_HIZUKE_INDEX
                                        If clsV_Date.IsDateNothing(ClsVal_Info.Date_Day) = False Then
                                            strV_SettingData = clsV_Date.GetDay_DateFormat("yyyy/MM/dd", ClsVal_Info.Date_Day)
                                        End If
                                    Case C_DENPYOUNO_INDEX
                                        strV_SettingData = ClsVal_Info.Str_DenpyouNo
                                    Case C_KBN_INDEX
                                        strV_SettingData = ClsVal_Info.Str_KbnName
                                    Case C_KINGAKU_INDEX
                                        strV_SettingData = ClsVal_Info.Int_Money.ToString
                                    Case C_BIKOU_INDEX
                                        strV_SettingData = ClsVal_Info.Str_Bikou
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case CYRIBEX_NYUKIN_DENPYOU_INFO.CYRIBEX_SettingStyle.Style_Total
                                Select Case CType(i, CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Turnaround.CYRIBEX_Meisai_Index)
                                    Case CYRIBEX_SeikyuPrint.CYRIBEXSeikyu_Turnaround.CYRIBEX_Meisai_Index.Index_NyuukinTotal
                                        strV_SettingData = ClsVal_Info.Int_TotalMoney.ToString
                                    Case Else
                                        bln_EnableSettingProc = False
                                End Select
                            Case Else
                        End Select
                    ' Any Int_StyleNo outside 1 to 9, such as 0 or 10, writes nothing on any row.
                    ' The loop still runs to the end and the method returns True, so an unknown
                    ' layout is not reported through the return value.
                    Case Else
                        bln_EnableSettingProc = False
                End Select

                ' The flag is the only gate on writing. A row is changed exactly when its mode and
                ' row number matched a branch that set strV_SettingData, even when that value is
                ' Nothing.
                If bln_EnableSettingProc = True Then
                    ' Only column 1 of each row receives data, and only slot Int_SettingIndex of
                    ' its Str_PrintData, so other slots keep whatever earlier calls wrote there.
                    ' An Int_SettingIndex outside Str_PrintData, or a row array with fewer than
                    ' two columns, throws here and the function returns False.
                    arrCls_MeisaiItem(i, 1).Str_PrintData(ClsVal_Info.Int_SettingIndex) = strV_SettingData
                End If
            Next

            ' Reached only when every row was processed without an exception.
            bln_Return = True
        Catch ex As Exception
        Finally
            ' The reference is dropped on every exit path, whether the loop finished, the early
            ' exit was taken or an exception was caught. No Dispose or other cleanup call is made
            ' on the object.
            If clsV_Date Is Nothing = False Then : clsV_Date = Nothing : End If
        End Try
        ' True means that all rows were visited without an exception, not that any row was
        ' written. An unknown mode or layout also yields True.
        Return bln_Return

    End Function

End Class
