' Builds the page layout for the NSDSeikyu_Kagu printout. Init_SeikyuLayOut fills one
' NSD_Seikyu_LayoutInfo with a top margin, a fixed set of ruled boxes and lines, one
' data-connected box, and the sections that Cls_SPrint, Init_Meisai and Init_PageTotal set up.
' Init_Keisen and Init_DataConnectedKeisen each list their shapes as a numbered Select Case, pack
' each shape into a ten-value Object array for the NSDPPI_Seikyu_LineInfo constructor, and copy
' the collected list into the ByRef array. Set_Meisai_Sample is separate and needs
' Meisai_EntryItems to exist already; it sizes each detail item's print arrays and fills them with
' sample values. Every method here catches and discards its own exceptions, so a failure shows
' only as an unfilled or partly filled layout.
Option Strict On

Imports System.Drawing.Drawing2D
Imports NSD

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable
    Partial Public Class NSDSeikyu_Kagu
        Implements IDisposable


        ''' <summary>
        ''' Entry point for the whole layout. All steps share one Try, so an exception in any step
        ''' skips every later step, and the caller gets a partly filled object with no error.
        ''' </summary>
        Public Sub Init_SeikyuLayOut(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            Try

                ' Because the parameter is ByRef, a Nothing argument is replaced here and the new
                ' object reaches the caller. An existing object is reused and its fields are
                ' overwritten.
                If ClsRef_Info Is Nothing Then
                    ClsRef_Info = New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo
                End If

                ClsRef_Info.Sng_Margin_Top = 8

                ' Both shape arrays are rebuilt from scratch by ReDim inside these calls, so
                ' calling Init_SeikyuLayOut again replaces the shapes rather than adding
                ' duplicates.
                Init_Keisen(ClsRef_Info.LineEntryItems)
                Init_DataConnectedKeisen(ClsRef_Info.LineEntryDCItems)

                ' The three Cls_SPrint sections run in this fixed order, before the detail and
                ' page-total sections that follow.
                Cls_SPrint.Init_MyCompany(ClsRef_Info)
                Cls_SPrint.Init_Customer(ClsRef_Info)
                Cls_SPrint.Init_SeikyuMoney(ClsRef_Info)

                Init_Meisai(ClsRef_Info)
                Init_PageTotal(ClsRef_Info)

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' サンプルの明細をセットします。
        ''' </summary>
        ''' <param name="ClsRef_LayoutInfo">設定参照渡し</param>
        ''' <param name="IntVal_MaxMeisaiCount">MAX(MinOnly)明細設定値</param>
        ''' <remarks></remarks>
        Public Sub Set_Meisai_Sample(ByRef ClsRef_LayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo _
                , ByVal IntVal_MaxMeisaiCount As Integer)
            ' Any exception, such as a Nothing item in the array, ends the method silently. Rows
            ' already processed keep their new arrays and sample values.
            Try
                Dim ClsList_Items(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing

                ' Only column 1 of the second dimension is used. Each row index is later cast to
                ' NSD_Meisai_Index, so the row order of this array must follow that enum.
                ClsList_Items = ClsRef_LayoutInfo.Meisai_EntryItems

                ' With no entry items, the method returns without changing anything.
                If ClsList_Items Is Nothing = False Then

                    Dim ClsRef_Items As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing

                    For Int_ForCnt As Integer = 0 To UBound(ClsList_Items, 1)
                        ClsRef_Items = ClsList_Items(Int_ForCnt, 1)

                        With ClsRef_Items
                            ' ReDim without Preserve discards any earlier print data. A count of N
                            ' gives slots 0 to N-1, so a count of 0 gives empty arrays and the
                            ' fill loop below never runs. A count below 0 raises an exception,
                            ' which the Catch swallows.
                            ReDim .Str_PrintData(IntVal_MaxMeisaiCount - 1)
                            ReDim .Int_PrintDataKbn(IntVal_MaxMeisaiCount - 1)
                        End With
                    Next

                    ' Second pass: each slot is first given a slip kind, and then sample text is
                    ' chosen from that kind and from the row's NSD_Meisai_Index.
                    For Int_ForCnt As Integer = 0 To UBound(ClsList_Items, 1)
                        ClsRef_Items = ClsList_Items(Int_ForCnt, 1)

                        With ClsRef_Items
                            For Int_ForCnt2 As Integer = 0 To .Str_PrintData.Length - 1
                                ' The first two slots are payment (Nyuukin) slots and the rest are
                                ' sales (Uriage) slots. For example, with a count of 5, slots 0
                                ' and 1 are payment and slots 2, 3 and 4 are sales. With a count
                                ' of 1, only slot 0 exists, so no sales sample is produced.
                                If Int_ForCnt2 <= 1 Then
                                    ClsRef_Items.Int_PrintDataKbn(Int_ForCnt2) = _
                                        NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                Else
                                    ClsRef_Items.Int_PrintDataKbn(Int_ForCnt2) = _
                                        NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                End If
                                ' Items styled Style_TitleNameAndData fall into the empty Case and
                                ' get no date. For every other style, the Index_Day1 row gets
                                ' today's date in every slot, whatever the slip kind.
                                Select Case .Int_ItemStyle
                                    Case NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                    Case Else
                                        Select Case CType(Int_ForCnt, NSDSeikyu_Kagu.NSD_Meisai_Index)
                                            Case NSD_Meisai_Index.Index_Day1
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = Cls_OneDate.GetDay_DateFormat("yyyy/MM/dd", Now)
                                        End Select
                                End Select

                                ' Payment slot 0 fills the slip number, payment kind, amount and
                                ' remark rows. Payment slot 1 fills only the total row. Any row
                                ' not matched here keeps the Nothing that the ReDim left in that
                                ' slot, unless the date step above filled it.
                                Select Case ClsRef_Items.Int_PrintDataKbn(Int_ForCnt2)
                                    Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                        Select Case Int_ForCnt2
                                            Case 0
                                                Select Case CType(Int_ForCnt, NSDSeikyu_Kagu.NSD_Meisai_Index)
                                                    ' Str_SampleCheckData1 belongs to each item, so the
                                                    ' sample value for numeric and code rows comes from
                                                    ' that item's own settings.
                                                    Case NSD_Meisai_Index.Index_NDenpyouNo
                                                        ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                            = ClsRef_Items.Str_SampleCheckData1
                                                    Case NSD_Meisai_Index.Index_NyuukinKbn
                                                        ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                            = "銀行振込"
                                                    Case NSD_Meisai_Index.Index_NyuukinKin
                                                        ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                            = ClsRef_Items.Str_SampleCheckData1
                                                    Case NSD_Meisai_Index.Index_NyuukinBikou
                                                        ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                            = "* - 入金伝票明細の備考 - *"
                                                End Select
                                            Case 1
                                                Select Case CType(Int_ForCnt, NSDSeikyu_Kagu.NSD_Meisai_Index)
                                                    Case NSD_Meisai_Index.Index_NyuukinTotal
                                                        ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                            = ClsRef_Items.Str_SampleCheckData1
                                                End Select
                                        End Select
                                    Case NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                        ' Every sales slot gets the same samples, selected only by
                                        ' row, so all slots from 2 upward show identical sales
                                        ' lines.
                                        Select Case CType(Int_ForCnt, NSDSeikyu_Kagu.NSD_Meisai_Index)
                                            Case NSD_Meisai_Index.Index_DenpyouNo
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = ClsRef_Items.Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_GoodsCode
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = ClsRef_Items.Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_HinName
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = "* -------- 品名 --------- *"
                                            Case NSD_Meisai_Index.Index_Kikaku
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = "* ------------- 規格 ------------- *"
                                            Case NSD_Meisai_Index.Index_Suu
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = ClsRef_Items.Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Tanka
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = ClsRef_Items.Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Kin
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = ClsRef_Items.Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Bikou
                                                ' NSDJoin receives a comma-separated literal and
                                                ' vbCrLf. The text it actually produces depends on
                                                ' Cls_NSDString.
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = Cls_NSDString.NSDJoin("M1-----------1,M2-----------2", vbCrLf)
                                            Case NSD_Meisai_Index.Index_Tekiyo1
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = Cls_NSDString.NSDJoin("* ---------- 摘要1-1 ----------- *,* ---------- 摘要1-2 ----------- *", vbCrLf)
                                            Case NSD_Meisai_Index.Index_Tekiyo2
                                                ClsRef_Items.Str_PrintData(Int_ForCnt2) _
                                                    = Cls_NSDString.NSDJoin("* ---------- 摘要2-1 ----------- *,* ---------- 摘要2-2 ----------- *", vbCrLf)
                                        End Select
                                End Select
                            Next Int_ForCnt2
                        End With
                    Next Int_ForCnt
                Else
                    '処理なし
                End If
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Builds the fixed ruled shapes of the page into ClsRef_LEntryItems. The previous array is
        ''' replaced only if the whole list is built; an exception leaves the caller's array as it
        ''' was.
        ''' </summary>
        Public Sub Init_Keisen(ByRef ClsRef_LEntryItems() As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
            Dim ClsAList As ArrayList = Nothing

            Try
                ClsAList = New ArrayList

                ' Int_ForCnt is both the Select Case selector and, when the loop ends, the number
                ' of shapes built.
                Dim Int_ForCnt As Integer = 0
                Do
                    Dim Obj_Item() As Object = Nothing
                    ' These defaults apply to every case that does not override them: an outlined
                    ' box, line size 0, width 1, solid, no arrow caps, black.
                    Dim Uni_Kind As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind _
                        = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim Int_LineSize As Int32 = 0
                    Dim Sng_ItemLeft As Single = 0
                    Dim Sng_ItemTop As Single = 0
                    Dim Sng_ItemRight As Single = 0
                    Dim Sng_ItemBottom As Single = 0
                    Dim Sng_LineWidth As Single = 1
                    Dim Dash_Style As DashStyle = DashStyle.Solid
                    Dim Arrow_Style As NSDPrintOut.ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
                    Dim ColorVal_Color As Color = Color.Black

                    Select Case Int_ForCnt
                        ' Cases 0 to 2 form one header cell spanning x 9 to 60.5. Case 0 is a
                        ' filled band from y 16.5 to 18, case 1 is a width-5 frame from y 16.5 to
                        ' 21, and case 2 is a rule at y 18 under the band. Cases 3 and 4 add inner
                        ' boxes at x 17.5 to 26 and x 34.5 to 48.5 within the same height.
                        Case 0
                            Uni_Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ColorVal_Color = Cls_SPrint.ChangeColor(13421772)
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 60.5
                            Sng_ItemTop = 16.5
                            Sng_ItemBottom = 18
                        Case 1
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 60.5
                            Sng_ItemTop = 16.5
                            Sng_ItemBottom = 21
                            Sng_LineWidth = 5
                        Case 2
                            Uni_Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 60.5
                            Sng_ItemTop = 18
                            Sng_ItemBottom = 18
                        Case 3
                            Sng_ItemLeft = 17.5
                            Sng_ItemRight = 26
                            Sng_ItemTop = 16.5
                            Sng_ItemBottom = 21
                        Case 4
                            Sng_ItemLeft = 34.5
                            Sng_ItemRight = 48.5
                            Sng_ItemTop = 16.5
                            Sng_ItemBottom = 21
                        ' Cases 5 to 7 repeat the filled band, width-5 frame and rule pattern of
                        ' cases 0 to 2 for a second cell at x 62 to 78.
                        Case 5
                            Uni_Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ColorVal_Color = Cls_SPrint.ChangeColor(13421772)
                            Sng_ItemLeft = 62
                            Sng_ItemRight = 78
                            Sng_ItemTop = 16.5
                            Sng_ItemBottom = 18
                        Case 6
                            Sng_ItemLeft = 62
                            Sng_ItemRight = 78
                            Sng_ItemTop = 16.5
                            Sng_ItemBottom = 21
                            Sng_LineWidth = 5
                        Case 7
                            Uni_Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_ItemLeft = 62
                            Sng_ItemRight = 78
                            Sng_ItemTop = 18
                            Sng_ItemBottom = 18

                        ' Cases 8 and 9 are a filled heading band across the full width, x 9 to 78
                        ' and y 22 to 23.5, with a rule along its bottom edge at y 23.5.
                        Case 8
                            Uni_Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ColorVal_Color = Cls_SPrint.ChangeColor(13421772)
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 22
                            Sng_ItemBottom = 23.5
                        Case 9
                            Uni_Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 23.5
                            Sng_ItemBottom = 23.5

                        ' Case 10 is the width-5 outer frame of the table from y 22 to 61.5. Case
                        ' 11 is a width-5 box hanging below it at x 50 to 78 and y 61.5 to 63.
                        Case 10
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 22
                            Sng_ItemBottom = 61.5
                            Sng_LineWidth = 5
                        Case 11
                            Sng_ItemLeft = 50
                            Sng_ItemRight = 78
                            Sng_ItemTop = 61.5
                            Sng_ItemBottom = 63
                            Sng_LineWidth = 5
                        ' Cases 12 and 13 are full-height boxes whose sides act as column
                        ' dividers. Case 14 is a vertical rule at x 68 that runs from y 22 down to
                        ' 63, through the box of case 11.
                        Case 12
                            Sng_ItemLeft = 13.75
                            Sng_ItemRight = 22.5
                            Sng_ItemTop = 22
                            Sng_ItemBottom = 61.5
                        Case 13
                            Sng_ItemLeft = 50
                            Sng_ItemRight = 55.5
                            Sng_ItemTop = 22
                            Sng_ItemBottom = 61.5
                        Case 14
                            Uni_Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_ItemLeft = 68
                            Sng_ItemRight = 68
                            Sng_ItemTop = 22
                            Sng_ItemBottom = 63

                        ' Cases 15 to 23 are nine full-width boxes, each 2 high, placed every 4
                        ' units. Their tops are 25.5, 29.5 and so on up to 57.5, and the last one
                        ' ends at 59.5, inside the frame that ends at 61.5.
                        Case 15
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 25.5
                            Sng_ItemBottom = 27.5
                        Case 16
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 29.5
                            Sng_ItemBottom = 31.5
                        Case 17
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 33.5
                            Sng_ItemBottom = 35.5
                        Case 18
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 37.5
                            Sng_ItemBottom = 39.5
                        Case 19
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 41.5
                            Sng_ItemBottom = 43.5
                        Case 20
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 45.5
                            Sng_ItemBottom = 47.5
                        Case 21
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 49.5
                            Sng_ItemBottom = 51.5
                        Case 22
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 53.5
                            Sng_ItemBottom = 55.5
                        Case 23
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 57.5
                            Sng_ItemBottom = 59.5


                        ' The first number without a case ends the list. Cases must therefore stay
                        ' consecutive from 0; a gap would drop every case after it.
                        Case Else
                            Exit Do
                    End Select

                    ' The order of these ten values must match what the NSDPPI_Seikyu_LineInfo
                    ' constructor expects for an Object array.
                    Obj_Item = New Object() {Uni_Kind, Int_LineSize, Sng_ItemLeft, Sng_ItemTop, Sng_ItemRight, Sng_ItemBottom, Sng_LineWidth, Dash_Style, Arrow_Style, ColorVal_Color}
                    ClsAList.Add(New NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(Obj_Item))

                    Int_ForCnt += 1
                Loop

                ' After case 23, Int_ForCnt is 24, so ReDim (23) gives exactly 24 entries, one for
                ' each ArrayList item.
                ReDim ClsRef_LEntryItems(Int_ForCnt - 1)

                For Int_ForCnt = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(Int_ForCnt) = CType(ClsAList.Item(Int_ForCnt), NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                Next

            Catch ex As Exception
            Finally
                ' Runs on success and on failure alike, emptying the temporary list once its items
                ' have been copied, or once the method gives up.
                If ClsAList Is Nothing = False Then
                    ClsAList.Clear()
                    ClsAList = Nothing
                End If
            End Try
        End Sub


        ''' <summary>
        ''' Builds the data-connected shapes into their own array, using the same Select Case and
        ''' ArrayList pattern as Init_Keisen. Currently it yields a one-element array.
        ''' </summary>
        Public Sub Init_DataConnectedKeisen(ByRef ClsRef_LEntryItems() As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
            Dim ClsAList As ArrayList = Nothing

            Try
                ClsAList = New ArrayList

                Dim Int_ForCnt As Integer = 0
                Do
                    Dim Obj_Item() As Object = Nothing
                    Dim Uni_Kind As NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind _
                        = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim Int_LineSize As Int32 = 0
                    Dim Sng_ItemLeft As Single = 0
                    Dim Sng_ItemTop As Single = 0
                    Dim Sng_ItemRight As Single = 0
                    Dim Sng_ItemBottom As Single = 0
                    Dim Sng_LineWidth As Single = 1
                    Dim Dash_Style As DashStyle = DashStyle.Solid
                    Dim Arrow_Style As NSDPrintOut.ArrowCapStyle = NSDPrintOut.ArrowCapStyle.NoStyle
                    Dim ColorVal_Color As Color = Color.Black

                    Select Case Int_ForCnt
                        ' The only shape is a width-3 box at x 9 to 78 and y 23.5 to 25.5. It lies
                        ' between the heading rule at y 23.5 and the first row box of Init_Keisen
                        ' at y 25.5. It is also the only entry in this file with Int_LineSize set
                        ' to 1.
                        Case 0
                            Uni_Kind = NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                            Sng_ItemLeft = 9
                            Sng_ItemRight = 78
                            Sng_ItemTop = 23.5
                            Sng_ItemBottom = 25.5
                            Sng_LineWidth = 3
                            Int_LineSize = 1
                        Case Else
                            Exit Do
                    End Select

                    Obj_Item = New Object() {Uni_Kind, Int_LineSize, Sng_ItemLeft, Sng_ItemTop, Sng_ItemRight, Sng_ItemBottom, Sng_LineWidth, Dash_Style, Arrow_Style, ColorVal_Color}
                    ClsAList.Add(New NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(Obj_Item))

                    Int_ForCnt += 1
                Loop

                ' One case means Int_ForCnt is 1 here, so ReDim (0) gives a single entry.
                ReDim ClsRef_LEntryItems(Int_ForCnt - 1)

                For Int_ForCnt = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(Int_ForCnt) = CType(ClsAList.Item(Int_ForCnt), NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
                Next

            Catch ex As Exception
            Finally
                If ClsAList Is Nothing = False Then
                    ClsAList.Clear()
                    ClsAList = Nothing
                End If
            End Try
        End Sub


    End Class
End Class
