' Builds the default layout data for an invoice print: the page-total entry, the detail-row index
' enum, and, in NSDSeikyu_TypeC, the line and box set plus sample detail data for a preview.
' Init_SeikyuLayOut is the entry point: it creates the layout object when the caller passes
' Nothing, then fills it in a fixed order, namely margin, rule lines, connected frames, the
' company, customer and amount sections through Cls_SPrint, the detail rows, and finally the page
' total. The helper fields are created in the constructor and released in Dispose, so layout calls
' only work between the two. Every method swallows its exceptions, so a failure leaves the layout
' partly filled instead of reaching the caller.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Drawing
Imports CYRIBEXClass
Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

    Partial Public Class NSDSeikyu_Gyousai
        Implements IDisposable
#Region "--- 一頁目　頁計部分 ---"
        ''' <summary>
        ''' Fills the page-total table as a two-dimensional array: the first index is the total row
        ''' and the second is title (0) or value (1). Each cell gets a style, a position, a font
        ''' and, for the value, a number format.
        ''' </summary>
        Private Sub Init_PageTotal(ByRef ClsRef_Info As Menu.NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            Try
                '頁計部分
                '項目数
                ReDim ClsRef_Info.PageTotal_EntryItems(CType(NSD_PageTotal_Index.Index_PageTotal, Integer), 1)
                ' The first dimension's upper bound is the Index_PageTotal value itself, so that
                ' index is a valid row. Int_PageTotalItemsStyle is sized to the same bound.
                ReDim ClsRef_Info.Int_PageTotalItemsStyle(CInt(NSD_PageTotal_Index.Index_PageTotal))

                ' The loop starts at Index_PageTotal and runs to the array's upper bound, which
                ' equals it, so only that one row is filled. Any lower rows stay Nothing.
                For Cnt1 As NSD_PageTotal_Index = NSD_PageTotal_Index.Index_PageTotal To CType(UBound(ClsRef_Info.PageTotal_EntryItems, 1), NSD_PageTotal_Index)
                    ' The inner bound comes from the array rather than from the enum, so the title
                    ' and value cells are both visited as long as the ReDim above uses 1 as the
                    ' second bound.
                    For Cnt2 As NSD_Item_Index2Style = NSD_Item_Index2Style.Style_Title To CType(UBound(ClsRef_Info.PageTotal_EntryItems, 2), NSD_Item_Index2Style)
                        '項目情報　個別設定
                        ClsRef_Info.PageTotal_EntryItems(CType(Cnt1, Integer), CType(Cnt2, Integer)) = New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
                        ' Every cell starts unprinted, and only the branch below turns printing
                        ' on. A cell that matches no branch therefore stays hidden but still gets
                        ' a style and a font.
                        With ClsRef_Info.PageTotal_EntryItems(CType(Cnt1, Integer), CType(Cnt2, Integer))
                            .Bln_Print = False
                            Select Case Cnt2
                                Case NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleName
                                Case NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data
                            End Select
                            '↓Add 20180427
                            ClsRef_Info.Int_PageTotalItemsStyle(Cnt1) = CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                            ' Only the page-total row gets printable text and a position. Any
                            ' other row keeps only its defaults.
                            If Cnt1 = NSD_PageTotal_Index.Index_PageTotal Then '頁計
                                .Bln_Print = True
                                .Str_ItemName = "頁計"
                                Select Case Cnt2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "頁計(御買上額)"
                                        ' The title and the value share Y 61.75, so they print on
                                        ' one line. The title starts at X 56 and the value at X
                                        ' 66.5, and this row falls inside the box that Init_Keisen
                                        ' draws from Y 61.5 to 63 between X 53 and X 78.
                                        .Sng_Print_X = 56
                                        .Sng_Print_Y = 61.75

                                        ' Each cell gets its own Clone of the standard font
                                        ' object. Font changes on one item are then made on that
                                        ' copy rather than on the shared StdFont entry.
                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Sng_Print_X = 66.5
                                        .Sng_Print_Y = 61.75

                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                                        ' Thousands-separated integer format; for example, 1234567
                                        ' is printed as "1,234,567", and 0 prints as "0" because
                                        ' of the final 0 placeholder.
                                        .Str_ChangeFormat = "{0:#,##0}"
                                        ' Width-based placement: the value is laid out in a field
                                        ' 11 units wide and right-aligned within it. Large totals
                                        ' therefore grow to the left from the same right edge.
                                        .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                        .Sng_Print_Width_Count = 11
                                        .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                                End Select
                            End If
                            ' Fallback so that every cell ends with a font: the gothic font for
                            ' titles and the Mincho font for data, the same choice as the explicit
                            ' branch above.
                            If .Cls_Font Is Nothing = True Then
                                Select Case Cnt2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = CType(Cls_SPrint.StdFont.MS_MINTYOU_10.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                                End Select
                            End If
                        End With
                    Next
                Next
            Catch ex As Exception

            End Try
        End Sub
#End Region

#Region "クラス定数設定"
        ''' <summary>
        ''' Row indexes into the first dimension of Meisai_EntryItems. Set_Meisai_Sample casts its
        ''' loop counter to this type to pick each row's sample text, so reordering members changes
        ''' which row receives which data.
        ''' </summary>
        Enum NSD_Meisai_Index
            ''' <summary>
            ''' The values run from 0 upward with no gaps: Index_Day1 is 0 and Index_Tekiyo is 16.
            ''' That gives 17 detail rows in all.
            ''' </summary>
            Index_Day1 = 0                  '年月日1
            Index_NDenpyouNo                '入金伝票№
            Index_NyuukinKbn               '入金区分
            Index_NyuukinKin
            Index_NyuukinBikou
            Index_NyuukinTotal              '入金計
            Index_DenpyouNo                 '伝票No
            Index_GoodsNo                   '商品№
            Index_HinName                   '品名
            Index_Suu                       '数量
            Index_Tanka                     '単価
            Index_Kin                       '金額
            Index_Bikou
            Index_OderNo
            Index_OderDay
            Index_DenpyouKbn
            Index_Tekiyo

            ''' <summary>
            ''' MaxIndex is an alias equal to Index_Tekiyo (16), not a separate row. It must be
            ''' moved if a member is added after Index_Tekiyo.
            ''' </summary>
            MaxIndex = Index_Tekiyo
        End Enum
#End Region
    End Class

    ''' <summary>
    ''' 請求書(明細行綴り)用印刷クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDSeikyu_TypeC : Implements IDisposable
#Region "クラス定数設定"
        ''' <summary>
        ''' Module name returned by the MyName property.
        ''' </summary>
        Const StrCstCls_MyName As String = "TypeC"
        ''' <summary>
        ''' Print helper used for the shared section setup (company, customer, amount) and for
        ''' ChangeColor when building the filled boxes.
        ''' </summary>
        Dim Cls_SPrint As CYRIBEX_SeikyuPrint = Nothing
        ''' <summary>
        ''' Date helper used only to format today's date for the sample detail rows.
        ''' </summary>
        Dim Cls_OneDate As CYRIBEXDate = Nothing
        ''' <summary>
        ''' String helper used to build the multi-line sample texts through NSDJoin.
        ''' </summary>
        Dim Cls_CYRIBEXString As CYRIBEX_StringInfo = Nothing
        Public Sub New()
            ' All three helpers are created together. If one constructor throws, the exception is
            ' swallowed and the later helpers stay Nothing, so later layout calls fail inside
            ' their own Try blocks.
            Try
                Cls_SPrint = New CYRIBEX_SeikyuPrint
                Cls_OneDate = New CYRIBEXDate
                Cls_CYRIBEXString = New CYRIBEX_StringInfo
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' The print and string helpers are disposed; the date field is just released.
        ''' </summary>
        Public Overridable Overloads Sub Dispose() Implements IDisposable.Dispose
            ' Each field is checked for Nothing before it is released, so calling Dispose a second
            ' time does nothing.
            Try
                If Cls_SPrint Is Nothing = False Then
                    Cls_SPrint.Dispose()
                    Cls_SPrint = Nothing
                End If
                If Cls_OneDate Is Nothing = False Then
                    Cls_OneDate = Nothing
                End If
                If Cls_CYRIBEXString Is Nothing = False Then
                    Cls_CYRIBEXString.Dispose()
                    Cls_CYRIBEXString = Nothing
                End If
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' クラスのモジュール名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MyName() As String
            Get
                ' The name is returned by assigning to the property name, which sets the return
                ' value in Visual Basic.
                MyName = StrCstCls_MyName
            End Get
        End Property
        ''' <summary>
        ''' 請求書レイアウトをデフォルトで設定
        ''' </summary>
        ''' <param name="ClsRef_Info">レイアウト情報オブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Init_SeikyuLayOut(ByRef ClsRef_Info As Menu.NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            ' The layout object is passed ByRef, so when the caller passes Nothing, the object
            ' created here is handed back to them.
            Try
                ' A new layout object is created only when none is supplied. Otherwise the
                ' caller's object is overwritten section by section.
                If ClsRef_Info Is Nothing Then
                    ClsRef_Info = New CYRIBEXPrinterPrintInfo.NSD_Seikyu_LayoutInfo
                End If

                '-----------------------------------
                '頁全体
                ClsRef_Info.Sng_Margin_Top = 8
                '-----------------------------------
                Init_Keisen(ClsRef_Info.LineEntryItems)
                ' Both rule-line arrays are rebuilt from scratch through ByRef, replacing whatever
                ' the layout object held before.
                Init_DataConnectedKeisen(ClsRef_Info.LineEntryDCItems)
                '-----------------------------------
                '左上部　自社情報

                Cls_SPrint.Init_MyCompany(ClsRef_Info)

                '-----------------------------------
                '右上部　得意先情報

                Cls_SPrint.Init_Customer(ClsRef_Info)

                '-----------------------------------
                'ご請求金額部分

                Cls_SPrint.Init_SeikyuMoney(ClsRef_Info)

                '-----------------------------------
                '明細部分

                Init_Meisai(ClsRef_Info)

                '-----------------------------------
                '一頁目　頁計

                Init_PageTotal(ClsRef_Info)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Fills the value column (second index 1) of each detail row with sample text for
        ''' IntVal_MaxMeisaiCount lines. The first two lines are treated as payment lines and the
        ''' rest as sales lines, which gives a preview of a mixed invoice.
        ''' </summary>
        Public Sub Set_Meisai_Sample(ByRef ClsRef_LayoutInfo As Menu.NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, ByVal IntVal_MaxMeisaiCount As Integer)
            Try
                Dim ClsLoc_Entry(,) As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing

                ' The loops work directly on the layout's own array, not on a copy, so every
                ' change lands in ClsRef_LayoutInfo.
                ClsLoc_Entry = ClsRef_LayoutInfo.Meisai_EntryItems

                ' If the detail rows were never set up, nothing is filled and the layout is left
                ' unchanged.
                If ClsLoc_Entry Is Nothing = False Then
                    ' Every row's arrays are sized before any text is written, so each row has an
                    ' array of the same length. For example, a count of 5 gives indices 0 through
                    ' 4. A count of 0 gives empty arrays and no sample lines.
                    For Cnt1 As Integer = 0 To UBound(ClsLoc_Entry, 1)
                        With ClsLoc_Entry(Cnt1, 1)
                            ReDim .Str_PrintData(IntVal_MaxMeisaiCount - 1)
                            '↓↓2014/08/13 採番対応 ADD ------------------------------------------------------------------
                            ReDim .Int_PrintDataKbn(IntVal_MaxMeisaiCount - 1)
                            '↑↑2014/08/13 採番対応 ADD ------------------------------------------------------------------
                        End With
                    Next
                    ' Second pass: for each row and each line, it first sets the line's kind and
                    ' then picks the text based on that kind and on the row.
                    For Cnt1 As Integer = 0 To UBound(ClsLoc_Entry, 1)
                        With ClsLoc_Entry(Cnt1, 1)
                            For Cnt2 As Integer = 0 To .Str_PrintData.Length - 1
                                '↓↓2014/08/13 採番対応 ADD ------------------------------------------------------------------
                                If Cnt2 <= 1 Then
                                    .Int_PrintDataKbn(Cnt2) = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                Else
                                    .Int_PrintDataKbn(Cnt2) = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                End If
                                '↑↑2014/08/13 採番対応 ADD ------------------------------------------------------------------
                                Select Case .Int_ItemStyle
                                    ' Rows whose style combines title and data are skipped here.
                                    ' Otherwise the date row gets today's date as yyyy/MM/dd on
                                    ' every line, payment and sales alike, and nothing below
                                    ' overwrites it.
                                    Case Is <> CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                        Select Case CType(Cnt1, NSD_Meisai_Index)
                                            Case NSD_Meisai_Index.Index_Day1
                                                '↓↓2014/08/13 採番対応 UPD ------------------------------------------------------------------
                                                .Str_PrintData(Cnt2) = Cls_OneDate.GetDay_DateFormat("yyyy/MM/dd", Now)
                                                '↑↑2014/08/13 採番対応 UPD ------------------------------------------------------------------
                                        End Select
                                End Select
                                '↓↓2014/08/13 採番対応 ADD ------------------------------------------------------------------
                                'NyuukinKbn
                                Select Case .Int_PrintDataKbn(Cnt2)
                                    Case CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                        Select Case Cnt2
                                            Case 0
                                                Select Case CType(Cnt1, NSD_Meisai_Index)
                                                    Case NSD_Meisai_Index.Index_NDenpyouNo
                                                        ' Str_SampleCheckData1 is the item's own sample
                                                        ' value, so the field shows sample text taken from
                                                        ' its own settings instead of a fixed string.
                                                        .Str_PrintData(Cnt2) = .Str_SampleCheckData1
                                                    Case NSD_Meisai_Index.Index_NyuukinKbn
                                                        .Str_PrintData(Cnt2) = "銀行振込"
                                                    Case NSD_Meisai_Index.Index_NyuukinKin
                                                        .Str_PrintData(Cnt2) = .Str_SampleCheckData1
                                                    Case NSD_Meisai_Index.Index_NyuukinBikou
                                                        .Str_PrintData(Cnt2) = "* - 入金伝票明細の備考 - *"
                                                End Select
                                            Case 1
                                                Select Case CType(Cnt1, NSD_Meisai_Index)
                                                    Case NSD_Meisai_Index.Index_NyuukinTotal
                                                        .Str_PrintData(Cnt2) = .Str_SampleCheckData1
                                                End Select
                                            Case Else
                                        End Select
                                    ' Sales lines fill the slip, goods, name, quantity, price,
                                    ' amount, remark and summary rows. Any row without a case here
                                    ' stays empty on those lines.
                                    Case CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                        Select Case CType(Cnt1, NSD_Meisai_Index)
                                            Case NSD_Meisai_Index.Index_DenpyouNo
                                                .Str_PrintData(Cnt2) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_GoodsNo
                                                .Str_PrintData(Cnt2) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_HinName
                                                ' The two product-name pieces are passed to NSDJoin
                                                ' with vbCrLf as the separator argument, which gives
                                                ' a two-line sample name.
                                                .Str_PrintData(Cnt2) = Cls_CYRIBEXString.NSDJoin("* --------- 品名1 ---------- *,* -------------- 品名2 --------------- *", vbCrLf)
                                            Case NSD_Meisai_Index.Index_Suu
                                                .Str_PrintData(Cnt2) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Tanka
                                                .Str_PrintData(Cnt2) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Kin
                                                .Str_PrintData(Cnt2) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Bikou
                                                .Str_PrintData(Cnt2) = Cls_CYRIBEXString.NSDJoin("M1---------------------1,M2-----2", vbCrLf)
                                            Case NSD_Meisai_Index.Index_BunruiA
                                                .Str_PrintData(Cnt2) = "* 分類コードA *"
                                            Case NSD_Meisai_Index.Index_BunruiB
                                                .Str_PrintData(Cnt2) = "* 分類コードB *"
                                            Case NSD_Meisai_Index.Index_Tekiyo
                                                ' Four summary pieces are joined with vbCrLf into
                                                ' one sample value, which exercises a multi-line
                                                ' summary field.
                                                .Str_PrintData(Cnt2) = Cls_CYRIBEXString.NSDJoin("* ------------- 摘要1 ------------- *,* ------------- 摘要2 ------------- *,* ------------- 摘要3 ------------- *,* ------------- 摘要4 ------------- *", vbCrLf)
                                        End Select
                                End Select
                                'Denpyoukbn
                                '↑↑2014/08/13 採番対応 ADD ------------------------------------------------------------------
                            Next
                        End With
                    Next
                End If
            Catch ex As Exception

            End Try
        End Sub


        ''' <summary>
        ''' 罫線初期設定
        ''' </summary>
        ''' <param name="ClsRef_LEntryItems">罫線セットオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Init_Keisen(ByRef ClsRef_LEntryItems() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
            ' Holds the ten settings of one line item, in the positional order that the
            ' NSDPPI_Seikyu_LineInfo constructor reads.
            Dim AryLoc_Items() As Object = Nothing
            Dim ClsLoc_LEntryItems As System.Collections.ArrayList = Nothing

            Try
                ' The items are first gathered in a growable list, because their number is known
                ' only when the Select runs out of cases. They are then copied into the caller's
                ' typed array.
                ClsLoc_LEntryItems = New System.Collections.ArrayList
                Dim IntLoc_ItemCount As Integer = 0
                ' Each pass builds one item. The counter chooses the case, and the first counter
                ' with no case ends the loop, so the cases 0 to 23 produce 24 items. To add an
                ' item, add the next case number before Case Else.
                Do
                    'Reset
                    Dim Int_PrintKind As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim Int_Width As Integer = 0
                    Dim Sng_StartX As Single = 0
                    Dim Sng_EndX As Single = 0
                    Dim Sng_StartY As Single = 0
                    Dim Sng_EndY As Single = 0
                    Dim Sng_Line_Width As Single = 1
                    Dim Int_DashStyle As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
                    Dim Int_ArrowCapStyle As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle
                    Dim Color As Color = Color.Black
                    Select Case IntLoc_ItemCount
                        ' The filled header band and the frame below share X 9 to 60.5. The fill
                        ' covers Y 16.5 to 18, the frame covers Y 16.5 to 21, and the line at Y 18
                        ' in case 2 separates the band from the body.
                        Case 0 '⑥項目行 品名範囲塗りつぶし
                            Int_PrintKind = Menu.NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull

                            ' Fill colour for the header bands, converted through ChangeColor.
                            ' Cases 5 and 8 use the same value, so all the shaded headers match.
                            Color = Cls_SPrint.ChangeColor(&HCCCCCC)
                            Sng_StartX = 9
                            Sng_EndX = 60.5
                            Sng_StartY = 16.5
                            Sng_EndY = 18
                        Case 1 '⑥枠 品名範囲
                            Sng_StartX = 9
                            Sng_EndX = 60.5
                            Sng_StartY = 16.5
                            Sng_EndY = 21
                            ' The heavier line width (5) marks the outer frames. Inner dividers
                            ' keep the default width of 1.
                            Sng_Line_Width = 5
                        Case 2 '⑥枠 品名内 横
                            Int_PrintKind = Menu.NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_StartX = 9
                            Sng_EndX = 60.5
                            Sng_StartY = 18
                            Sng_EndY = 18
                        ' Cases 3 and 4 are outline boxes that share the frame's top and bottom.
                        ' Their left and right sides draw the column dividers at X 17.5/26 and
                        ' 34.5/48.5.
                        Case 3 '⑥枠 品名区分
                            Sng_StartX = 17.5
                            Sng_EndX = 26
                            Sng_StartY = 16.5
                            Sng_EndY = 21
                        Case 4 '⑥枠 品名区分
                            Sng_StartX = 34.5
                            Sng_EndX = 48.5
                            Sng_StartY = 16.5
                            Sng_EndY = 21
                        ' Cases 5 to 7 repeat the header pattern of cases 0 to 2 for the block
                        ' from X 62 to 78: a fill over Y 16.5 to 18, a heavy frame down to 21, and
                        ' a divider at 18.
                        Case 5 '⑥項目行 数量範囲塗りつぶし
                            Int_PrintKind = Menu.NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull

                            Color = Cls_SPrint.ChangeColor(&HCCCCCC)
                            Sng_StartX = 62
                            Sng_EndX = 78
                            Sng_StartY = 16.5
                            Sng_EndY = 18
                        Case 6 '⑥枠 数量
                            Sng_StartX = 62
                            Sng_EndX = 78
                            Sng_StartY = 16.5
                            Sng_EndY = 21
                            Sng_Line_Width = 5
                        Case 7 '⑥枠 数量 横
                            Int_PrintKind = Menu.NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_StartX = 62
                            Sng_EndX = 78
                            Sng_StartY = 18
                            Sng_EndY = 18
                        ' The large frame runs from Y 22 to 61.5 under a shaded header band from
                        ' 22 to 23.5. The connected box from Init_DataConnectedKeisen fills the
                        ' gap between Y 23.5 and the first row box at 25.5.
                        Case 8 '⑦項目行 摘要範囲塗りつぶし
                            Int_PrintKind = Menu.NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull

                            Color = Cls_SPrint.ChangeColor(&HCCCCCC)
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 22
                            Sng_EndY = 23.5
                        Case 9 '⑦枠 摘要範囲 横
                            Int_PrintKind = Menu.NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 23.5
                            Sng_EndY = 23.5
                        Case 10 '⑦枠 摘要範囲
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 22
                            Sng_EndY = 61.5
                            Sng_Line_Width = 5
                        ' This small frame sits directly below the large one, at Y 61.5 to 63, and
                        ' holds the page-total line that Init_PageTotal places at Y 61.75.
                        Case 11 '⑩枠 摘要範囲
                            Sng_StartX = 53
                            Sng_EndX = 78
                            Sng_StartY = 61.5
                            Sng_EndY = 63
                            Sng_Line_Width = 5
                        ' Cases 12 and 13 are outline boxes running the full height of the large
                        ' frame. Their sides give vertical column dividers at X 13.75/22.5 and
                        ' 53/59.
                        Case 12 '⑩枠 数量摘要
                            Sng_StartX = 13.75
                            Sng_EndX = 22.5
                            Sng_StartY = 22
                            Sng_EndY = 61.5
                        Case 13 '⑩枠 単価摘要
                            Sng_StartX = 53
                            Sng_EndX = 59
                            Sng_StartY = 22
                            Sng_EndY = 61.5
                        Case 14 '⑩枠 単価摘要
                            ' StartX equals EndX, so this draws a vertical line at X 69 from Y 22
                            ' down to 63. The line crosses both the large frame and the page-total
                            ' box below it.
                            Int_PrintKind = Menu.NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            Sng_StartX = 69
                            Sng_EndX = 69
                            Sng_StartY = 22
                            Sng_EndY = 63
                        ' Cases 15 to 23 are nine row boxes, each 2 units tall, with their tops 4
                        ' units apart: 25.5, 29.5, 33.5 and so on up to 57.5. To add a row,
                        ' continue the same step.
                        Case 15 '品名摘要1
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 25.5
                            Sng_EndY = 27.5
                        Case 16 '品名摘要2
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 29.5
                            Sng_EndY = 31.5
                        Case 17 '品名摘要3
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 33.5
                            Sng_EndY = 35.5
                        Case 18 '品名摘要4
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 37.5
                            Sng_EndY = 39.5
                        Case 19 '品名摘要5
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 41.5
                            Sng_EndY = 43.5
                        Case 20 '品名摘要6
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 45.5
                            Sng_EndY = 47.5
                        Case 21 '品名摘要7
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 49.5
                            Sng_EndY = 51.5
                        Case 22 '品名摘要8
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 53.5
                            Sng_EndY = 55.5
                        Case 23 '品名摘要9
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 57.5
                            Sng_EndY = 59.5
                        Case Else
                            Exit Do
                    End Select
                    ' The order here must match what the NSDPPI_Seikyu_LineInfo constructor
                    ' expects: kind, width, start X, start Y, end X, end Y, line width, dash,
                    ' arrow cap, colour. Note that both start values come before both end values.
                    AryLoc_Items = New Object() {Int_PrintKind, Int_Width, Sng_StartX, Sng_StartY, Sng_EndX, Sng_EndY, Sng_Line_Width, Int_DashStyle, Int_ArrowCapStyle, Color}
                    ClsLoc_LEntryItems.Add(New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(AryLoc_Items))
                    IntLoc_ItemCount += 1
                Loop

                '箱罫線
                ReDim ClsRef_LEntryItems(IntLoc_ItemCount - 1)
                For Cnt As Integer = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(Cnt) = ClsLoc_LEntryItems.Item(Cnt)
                Next
            Catch ex As Exception

            Finally
                ' The Finally block empties and drops the temporary list whether or not building
                ' succeeded. The items already copied stay referenced by the caller's array.
                If ClsLoc_LEntryItems Is Nothing = False Then
                    ClsLoc_LEntryItems.Clear()
                    ClsLoc_LEntryItems = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' データ枠連結罫線初期設定
        ''' </summary>
        ''' <param name="ClsRef_LEntryItems">罫線セットオブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Init_DataConnectedKeisen(ByRef ClsRef_LEntryItems() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo)
            ' Same build pattern as Init_Keisen, but it produces the connected-frame set that is
            ' stored in LineEntryDCItems.
            Dim AryLoc_Items() As Object = Nothing
            Dim ClsLoc_LEntryItems As System.Collections.ArrayList = Nothing

            Try
                ClsLoc_LEntryItems = New System.Collections.ArrayList
                Dim IntLoc_ItemCount As Integer = 0
                Do
                    'Reset
                    Dim Int_PrintKind As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind = CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                    Dim Int_Width As Integer = 0
                    Dim Sng_StartX As Single = 0
                    Dim Sng_EndX As Single = 0
                    Dim Sng_StartY As Single = 0
                    Dim Sng_EndY As Single = 0
                    Dim Sng_Line_Width As Single = 1
                    Dim Int_DashStyle As System.Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
                    Dim Int_ArrowCapStyle As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle
                    Dim Color As Color = Color.Black
                    ' There is a single case, so the resulting array has exactly one item.
                    Select Case IntLoc_ItemCount
                        Case 0 '品名摘要連結
                            '請求項目行
                            Int_PrintKind = Menu.NSDPrinterPrintInfo.NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                            ' This box spans the full frame width between the header divider at Y
                            ' 23.5 and the first row box at Y 25.5, which joins the header to the
                            ' rows. Unlike the other boxes, it sets line width 3 and Int_Width 1.
                            Sng_StartX = 9
                            Sng_EndX = 78
                            Sng_StartY = 23.5
                            Sng_EndY = 25.5
                            Sng_Line_Width = 3
                            Int_Width = 1
                        Case Else
                            Exit Do
                    End Select
                    ' Same positional order as in Init_Keisen, as required by the
                    ' NSDPPI_Seikyu_LineInfo constructor.
                    AryLoc_Items = New Object() {Int_PrintKind, Int_Width, Sng_StartX, Sng_StartY, Sng_EndX, Sng_EndY, Sng_Line_Width, Int_DashStyle, Int_ArrowCapStyle, Color}
                    ClsLoc_LEntryItems.Add(New CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_LineInfo(AryLoc_Items))
                    IntLoc_ItemCount += 1
                Loop

                '箱罫線
                ReDim ClsRef_LEntryItems(IntLoc_ItemCount - 1)
                For Cnt As Integer = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(Cnt) = ClsLoc_LEntryItems.Item(Cnt)
                Next
            Catch ex As Exception

            Finally
                ' The temporary list is released here on both success and failure, as in
                ' Init_Keisen.
                If ClsLoc_LEntryItems Is Nothing = False Then
                    ClsLoc_LEntryItems.Clear()
                    ClsLoc_LEntryItems = Nothing
                End If
            End Try
        End Sub
#End Region
    End Class
End Class
