' Builds the print layout of an invoice variant. The nested NSDSeikyu_Kashi class sets up the
' page-total item and the NSD_Meisai_Index enum, which maps detail columns to positions. The
' nested NSDSeikyu_Gyousai class creates its helper objects in New and releases them in Dispose.
' Its Init_SeikyuLayOut fills one layout object step by step: ruled lines, then company, customer
' and money items through Cls_SPrint, then details and page total. Set_Meisai_Sample fills the
' detail data slots with sample rows. Every method catches and ignores exceptions, so a failure
' leaves the layout partly built and gives no error.
Option Strict Off
Option Explicit On


Imports CYRIBEXClass
Imports CYRIBEXPrinterPrintInfo

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

    Partial Class NSDSeikyu_Kashi
        Implements IDisposable

#Region "初期化"
        ''' <summary>
        ''' 頁計項目を定義する
        ''' </summary>
        ''' <param name="ClsRef_Info"></param>
        ''' <remarks></remarks>
        Private Sub Init_PageTotal(ByRef ClsRef_Info As NSD_Seikyu_LayoutInfo)
            ' The Catch below is empty, so any exception stops the loop without a signal. Slots
            ' set before it stay filled and later slots stay Nothing.
            Try

                ' There is one page-total entry (first index 0) with two slots on the second
                ' index: 0 for the title and 1 for the data, matching CYRIBEX_Item_Index2Style.
                ReDim ClsRef_Info.PageTotal_EntryItems(0, 1)
                ' The style array has one element per first-index entry. For each entry it records
                ' whether the title slot, the data slot or both are used.
                ReDim ClsRef_Info.Int_PageTotalItemsStyle(0)

                ' Both loops end at the UBound of the arrays that were just ReDim'd. Adding a
                ' page-total entry means widening the ReDim and adding a matching branch at the
                ' index check below.
                For i1 As NSD_PageTotal_Index = NSD_PageTotal_Index.Index_PageTotal To UBound(ClsRef_Info.PageTotal_EntryItems, 1)
                    For i2 As NSD_Item_Index2Style = NSD_Item_Index2Style.Style_Title To UBound(ClsRef_Info.PageTotal_EntryItems, 2)
                        ClsRef_Info.PageTotal_EntryItems(i1, i2) = New NSDPPI_Seikyu_ItemInfo

                        With ClsRef_Info.PageTotal_EntryItems(i1, i2)
                            ' Every slot starts out not printing. Only entries matched by the
                            ' index check further down are switched on.
                            .Bln_Print = False
                            Select Case i2
                                Case NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_TitleName
                                Case NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Data
                            End Select
                            ' This runs once per slot, so for the same i1 it is written twice with
                            ' the same value.
                            ClsRef_Info.Int_PageTotalItemsStyle(i1) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData

                            ' Only entry 0 is configured. With the current (0, 1) sizing, that is
                            ' the only entry there is.
                            If CInt(i1) = 0 Then
                                .Bln_Print = True

                                .Str_ItemName = "頁計"
                                Select Case i2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "頁計(御買上額)"
                                        ' The title sits at X 58 and the data at X 66.5, both at Y
                                        ' 61.75. That is inside the strip Y 61.5 to 63 that
                                        ' Init_Keisen case 11 boxes from X 53 to 78.
                                        .Sng_Print_X = 58
                                        .Sng_Print_Y = 61.75

                                        .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                    Case NSD_Item_Index2Style.Style_Data
                                        .Sng_Print_X = 66.5
                                        .Sng_Print_Y = 61.75

                                        .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone

                                        ' This format groups thousands and drops the fraction. For
                                        ' example, 1234567 prints as "1,234,567".
                                        .Str_ChangeFormat = "{0:#,##0}"
                                        ' Horizontal placement uses the width style, with a width
                                        ' count of 11 and right alignment.
                                        .Int_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                                        .Sng_Print_Width_Count = 11
                                        .Int_Print_Width_Align = CYRIBEX_HorizontalAlignment.Right

                                End Select
                            End If

                            ' This is a fallback for slots the branch above left without a font,
                            ' so that no slot ends up with Cls_Font as Nothing.
                            If .Cls_Font Is Nothing Then
                                Select Case i2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                End Select
                            End If
                        End With
                    Next
                Next

            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Members count up from 0 without gaps. Set_Meisai_Sample converts the first index of
        ''' Meisai_EntryItems to this enum with CType, so each member's position decides which
        ''' column it stands for. Reordering the members changes which column gets which sample
        ''' data.
        ''' </summary>
        Public Enum NSD_Meisai_Index
            Index_Day1 = 0
            Index_NDenpyouNo
            Index_NyuukinKbn
            Index_NyuukinKin
            Index_NyuukinBikou
            Index_NyuukinTotal
            Index_DenpyouNo
            Index_HinName
            Index_CommonCode
            Index_Contents1
            Index_Contents2
            Index_Suu
            Index_Tanka
            Index_Kin

            Index_SiireDenpyouNo    '仕入明細データ
            Index_OroshiDenpyouNo   '卸伝票番号
            Index_Bikou             '備考
            Index_TorihikiKbn       '取引区分
            Index_SenyouDenpyouNo   '専用伝票区分
            Index_TeibanTokubaiKbn  '定番特売区分
            Index_MakerTeiseiDenpyouNo  'メーカー帳方調整伝票番号
            Index_OroshiTeiseiDenpyouNo 'Oroshi ChouseiBangou
            Index_Tekiyo1               '摘要
            Index_Tekiyo2
            Index_TokuisakiName         '得意先名　TokuisakiName 
            Index_3JitenName            '3次店名　3JitenNa
            Index_OtodokesakiName       '御届先名　Otodokesakimei
            Index_ChainName             'Chain Name

            ''' <summary>
            ''' Index_ChainName works out to 27 (Day1 is 0 and there are 27 members after it), so
            ''' MaxIndex has the same value as the last column. Inserting a member without raising
            ''' MaxIndex makes the two differ.
            ''' </summary>
            MaxIndex = 27
        End Enum

#End Region

    End Class

    ''' <summary>
    ''' 行細印刷内付替伝票級
    ''' </summary>
    ''' <remarks></remarks>
    Partial Class NSDSeikyu_Gyousai
        Implements IDisposable

        ''' <summary>
        ''' Returned unchanged by the MyName property.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "Gyousai"

        ''' <summary>
        ''' Created in New and disposed in Dispose. Init_SeikyuLayOut uses it for the company,
        ''' customer and money items, and Init_Keisen uses its ChangeColor.
        ''' </summary>
        Private Cls_SPrint As CYRIBEX_SeikyuPrint
        Private Cls_OneDate As CYRIBEXDate
        Private Cls_CYRIBEXString As CYRIBEX_StringInfo

#Region "初期化"
        Public Sub New()
            ' If any creation below throws, the remaining fields stay Nothing. Calls that use them
            ' later fail inside their own empty Catch blocks.
            Try

                Cls_SPrint = New CYRIBEX_SeikyuPrint
                Cls_OneDate = New CYRIBEXDate
                ' The object created is an NSD_StringInfo held through the field's declared type.
                ' Set_Meisai_Sample calls its NSDJoin.
                Cls_CYRIBEXString = New CYRIBEXClass.NSD_StringInfo

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Cls_SPrint and Cls_CYRIBEXString are disposed. Cls_OneDate is just released.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Each field is tested before use and then set to Nothing, so a second call to Dispose
            ' finds nothing left to release.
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

        Public ReadOnly Property MyName As String
            Get
                Return StrCstCls_MyName
            End Get
        End Property

        ''' <summary>
        ''' 請求書の項目を初期化する
        ''' </summary>
        ''' <param name="ClsRef_Info"></param>
        ''' <remarks></remarks>
        Public Sub Init_SeikyuLayOut(ByRef ClsRef_Info As NSD_Seikyu_LayoutInfo)
            Try

                ' The parameter is ByRef, so when the caller passes Nothing, the new layout
                ' created here replaces it on the caller's side.
                If ClsRef_Info Is Nothing = True Then ClsRef_Info = New NSD_Seikyu_LayoutInfo

                ClsRef_Info.Sng_Margin_Top = 8

                ' All steps share one Try. An exception in any of them skips every step after it,
                ' and the layout is returned half filled.
                Init_Keisen(ClsRef_Info.LineEntryItems)
                Init_DataConnectedKeisen(ClsRef_Info.LineEntryDCItems)

                Cls_SPrint.Init_MyCompany(ClsRef_Info)
                Cls_SPrint.Init_Customer(ClsRef_Info)

                Cls_SPrint.Init_SeikyuMoney(ClsRef_Info)
                Init_Meisai(ClsRef_Info)
                Init_PageTotal(ClsRef_Info)

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Sizes and fills the data slot (second index 1) of every detail item with
        ''' IntVal_MaxMeisaiCount sample rows. Meisai_EntryItems must already be built, for example
        ''' by Init_SeikyuLayOut, with every (i, 1) slot present. A missing slot throws, and the
        ''' empty Catch ends the fill. A count of 0 gives empty arrays, and no rows are filled.
        ''' </summary>
        Public Sub Set_Meisai_Sample(ByRef ClsRef_LayoutInfo As NSD_Seikyu_LayoutInfo, ByVal IntVal_MaxMeisaiCount As Integer)
            Try

                With ClsRef_LayoutInfo
                    Dim ClsRef_MeisaiItems(,) As NSDPPI_Seikyu_ItemInfo = Nothing
                    ClsRef_MeisaiItems = .Meisai_EntryItems

                    ' Returns with no change when the detail items have not been built yet.
                    If ClsRef_MeisaiItems Is Nothing = True Then Exit Sub

                    ' The first pass reallocates both arrays for every item before any filling
                    ' starts. Any data held from an earlier call is discarded.
                    For i = 0 To UBound(ClsRef_MeisaiItems, 1)
                        With ClsRef_MeisaiItems(i, 1)
                            ReDim .Str_PrintData(IntVal_MaxMeisaiCount - 1)
                            ReDim .Int_PrintDataKbn(IntVal_MaxMeisaiCount - 1)
                        End With
                    Next

                    For i = 0 To UBound(ClsRef_MeisaiItems, 1)
                        With ClsRef_MeisaiItems(i, 1)
                            ' Rows 0 and 1 become deposit rows and the rest become sales rows. For
                            ' example, a count of 5 gives rows 0–1 as Kbn_Nyuukin and rows 2–4 as
                            ' Kbn_Uriage.
                            For ii = 0 To .Str_PrintData.Length - 1
                                If ii <= 1 Then
                                    .Int_PrintDataKbn(ii) = NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                Else
                                    .Int_PrintDataKbn(ii) = NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                End If

                                ' Items styled as title and data are skipped here. For all other
                                ' items, the Day1 column gets today's date as yyyy/MM/dd on every
                                ' row, deposit and sales alike.
                                Select Case .Int_ItemStyle
                                    Case CYRIBEX_PrintOutItem_Style.Style_TitleNameAndData
                                        '何もしない
                                    Case Else
                                        Select Case CType(i, NSD_Meisai_Index)
                                            Case NSD_Meisai_Index.Index_Day1
                                                .Str_PrintData(ii) = Cls_OneDate.GetDay_DateFormat("yyyy/MM/dd", Now)
                                        End Select
                                End Select

                                ' Deposit row 0 fills the slip number, deposit type, amount and
                                ' note. Deposit row 1 fills only the deposit total. Sales rows
                                ' fill the sales columns. Any column not named in a branch keeps
                                ' Nothing for that row.
                                Select Case .Int_PrintDataKbn(ii)
                                    Case NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Nyuukin
                                        Select Case ii
                                            Case 0
                                                Select Case CType(i, NSD_Meisai_Index)
                                                    Case NSD_Meisai_Index.Index_NDenpyouNo
                                                        ' Most code and numeric columns take the item's own
                                                        ' Str_SampleCheckData1 as their sample value.
                                                        .Str_PrintData(ii) = .Str_SampleCheckData1
                                                    Case NSD_Meisai_Index.Index_NyuukinKbn
                                                        .Str_PrintData(ii) = "銀行振込"
                                                    Case NSD_Meisai_Index.Index_NyuukinKin
                                                        .Str_PrintData(ii) = .Str_SampleCheckData1
                                                    Case NSD_Meisai_Index.Index_NyuukinBikou
                                                        .Str_PrintData(ii) = "* - 入金伝票明細の備考 - *"
                                                End Select
                                            Case 1
                                                Select Case CType(i, NSD_Meisai_Index)
                                                    Case NSD_Meisai_Index.Index_NyuukinTotal
                                                        .Str_PrintData(ii) = .Str_SampleCheckData1
                                                End Select
                                        End Select
                                    Case NSDPPI_Seikyu_ItemInfo.NSD_PrintDataDenpyouKbn.Kbn_Uriage
                                        Select Case CType(i, NSD_Meisai_Index)
                                            Case NSD_Meisai_Index.Index_DenpyouNo
                                                .Str_PrintData(ii) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_GoodsNo
                                                .Str_PrintData(ii) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_HinName
                                                ' Product name, remarks and description samples are
                                                ' built by passing a comma-separated string and
                                                ' vbCrLf to NSDJoin.
                                                .Str_PrintData(ii) = Cls_CYRIBEXString.NSDJoin("* ---------- 品名1 --------- *,* -------------- 品名2 --------------- *", vbCrLf)
                                            Case NSD_Meisai_Index.Index_Suu
                                                .Str_PrintData(ii) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Tanka
                                                .Str_PrintData(ii) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Kin
                                                .Str_PrintData(ii) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Bikou
                                                .Str_PrintData(ii) = Cls_CYRIBEXString.NSDJoin("M1---------------1,M2---------------2", vbCrLf)

                                            Case NSD_Meisai_Index.Index_OderNo

                                                .Str_PrintData(ii) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_OderDay

                                                ' The order-date sample is fixed text. Unlike Day1,
                                                ' it is not produced by Cls_OneDate.
                                                .Str_PrintData(ii) = "9999/99/99"
                                            Case NSD_Meisai_Index.Index_DenpyouKbn
                                                .Str_PrintData(ii) = .Str_SampleCheckData1
                                            Case NSD_Meisai_Index.Index_Tekiyo
                                                .Str_PrintData(ii) = Cls_CYRIBEXString.NSDJoin("* --------------- 摘要1 -------------- *,* --------------- 摘要2 -------------- *,* --------------- 摘要3 -------------- *", vbCrLf)
                                        End Select
                                End Select

                            Next
                        End With
                    Next
                End With
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' 請求書の罫線を初期化する
        ''' </summary>
        ''' <param name="ClsRef_LEntryItems"></param>
        ''' <remarks></remarks>
        Public Sub Init_Keisen(ByRef ClsRef_LEntryItems() As NSDPPI_Seikyu_LineInfo)

            ' Line definitions are collected in this list, one per case, and then copied into the
            ' ByRef array. The Finally block clears the list whether or not the copy finished.
            Dim ClsAL_LineInfo As ArrayList = Nothing
            Try

                ClsAL_LineInfo = New ArrayList

                Dim ParamArray_LineInfo() As Object = Nothing

                Dim EnumIni_Kind As NSDPPI_Seikyu_LineInfo.NSD_ImageKind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                Dim IntIni_KeisenGroup As Integer = 0
                Dim SngIni_Row1Y As Single = Nothing
                Dim SngIni_Row2Y As Single = Nothing
                Dim SngIni_Row1X As Single = Nothing
                Dim SngIni_Row2X As Single = Nothing

                Dim SngIni_LineWidth As Single = 1
                Dim EnumIni_LineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
                Dim EnumIni_CapType As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle

                Dim ColorIni_LineColor As Color = Color.Black

                ' i is declared outside the loop so its value stays available after Exit For.
                ' Cases 0–23 add 24 entries, and i = 24 reaches Case Else, so the later ReDim to i
                ' - 1 = 23 gives exactly 24 elements. The bound 999 only caps the loop.
                Dim i As Integer = 0
                '罫線情報
                For i = 0 To 999
                    ' Width, colour and kind go back to their defaults on each pass. Coordinates
                    ' and group are not reset, so every case must set all four coordinates or it
                    ' inherits the previous case's values.
                    Erase ParamArray_LineInfo
                    SngIni_LineWidth = 1
                    ColorIni_LineColor = Color.Black
                    EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box

                    Select Case i
                        ' Cases 0–2 build one header cell over X 9–60.5: a filled band at Y
                        ' 16.5–18 in the ChangeColor(&HCCCCCC) colour, a width-5 box down to Y 21,
                        ' and a line at Y 18. Cases 5–7 repeat the same pattern over X 62–78.
                        Case 0

                            EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ColorIni_LineColor = Cls_SPrint.ChangeColor(&HCCCCCC)
                            SngIni_Row1X = 9
                            SngIni_Row2X = 60.5
                            SngIni_Row1Y = 16.5
                            SngIni_Row2Y = 18
                        Case 1

                            SngIni_Row1X = 9
                            SngIni_Row2X = 60.5
                            SngIni_Row1Y = 16.5
                            SngIni_Row2Y = 21
                            SngIni_LineWidth = 5
                        Case 2

                            EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            SngIni_Row1X = 9
                            SngIni_Row2X = 60.5
                            SngIni_Row1Y = 18
                            SngIni_Row2Y = 18
                        Case 3
                            '←　内付替の場合 3行目～5行目の2,3の縦線追加

                            SngIni_Row1X = 17.5
                            ' Cases 3 and 4 add width-1 boxes at X 17.5–26 and 34.5–48.5 over the
                            ' same Y 16.5–21 range as case 1's box.
                            SngIni_Row2X = 26
                            SngIni_Row1Y = 16.5
                            SngIni_Row2Y = 21

                        Case 4
                            SngIni_Row1X = 34.5
                            SngIni_Row2X = 48.5
                            SngIni_Row1Y = 16.5
                            SngIni_Row2Y = 21

                        Case 5

                            EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ColorIni_LineColor = Cls_SPrint.ChangeColor(&HCCCCCC)
                            SngIni_Row1X = 62
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 16.5
                            SngIni_Row2Y = 18
                        Case 6

                            SngIni_Row1X = 62
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 16.5
                            SngIni_Row2Y = 21
                            SngIni_LineWidth = 5
                        Case 7

                            EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            SngIni_Row1X = 62
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 18
                            SngIni_Row2Y = 18

                        Case 8

                            '御買上額の下の行上
                            EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_BoxFull
                            ColorIni_LineColor = Cls_SPrint.ChangeColor(&HCCCCCC)
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 22
                            SngIni_Row2Y = 23.5
                        Case 9

                            EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 23.5
                            SngIni_Row2Y = 23.5
                        Case 10
                            '詳細区切り
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            ' Case 10's width-5 box spans Y 22–61.5, enclosing the detail area
                            ' that cases 12–23 divide.
                            SngIni_Row1Y = 22
                            SngIni_Row2Y = 61.5
                            SngIni_LineWidth = 5
                        Case 11
                            '税率区切り　縦線（詳細）
                            SngIni_Row1X = 53
                            ' This box, at X 53–78 and Y 61.5–63, frames the page-total strip that
                            ' Init_PageTotal fills at Y 61.75.
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 61.5
                            SngIni_Row2Y = 63
                            SngIni_LineWidth = 5
                        Case 12
                            '型番
                            SngIni_Row1X = 13.75
                            SngIni_Row2X = 22.5
                            SngIni_Row1Y = 22
                            SngIni_Row2Y = 61.5
                        Case 13

                            SngIni_Row1X = 53
                            SngIni_Row2X = 60
                            SngIni_Row1Y = 22
                            SngIni_Row2Y = 61.5
                        Case 14
                            '数量の外枠左
                            EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Line
                            ' This single vertical line at X 69 runs from Y 22 to 63, crossing
                            ' both the detail area and the page-total strip.
                            SngIni_Row1X = 69
                            SngIni_Row2X = 69
                            SngIni_Row1Y = 22
                            SngIni_Row2Y = 63

                        Case 15
                            ' Cases 15–23 draw nine full-width boxes, each 2 tall, starting every
                            ' 4 units: 25.5–27.5, 29.5–31.5, and so on up to 57.5–59.5. A 2-unit
                            ' gap is left between them.
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 25.5
                            SngIni_Row2Y = 27.5
                        Case 16
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 29.5
                            SngIni_Row2Y = 31.5
                        Case 17
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 33.5
                            SngIni_Row2Y = 35.5
                        Case 18
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 37.5
                            SngIni_Row2Y = 39.5

                        Case 19
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 41.5
                            SngIni_Row2Y = 43.5
                        Case 20
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 45.5
                            SngIni_Row2Y = 47.5
                        Case 21
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 49.5
                            SngIni_Row2Y = 51.5
                        Case 22
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 53.5
                            SngIni_Row2Y = 55.5
                        Case 23
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 57.5
                            SngIni_Row2Y = 59.5


                        Case Else
                            ' Any index without a case ends the loop, so cases must stay
                            ' consecutive from 0. A gap in the numbering would drop every case
                            ' after it.
                            Exit For
                    End Select

                    ' The element order is the argument order the NSDPPI_Seikyu_LineInfo
                    ' constructor receives: kind, group, X1, Y1, X2, Y2, width, dash style, cap
                    ' and colour. Each point gives X before Y.
                    ParamArray_LineInfo = New Object() { _
                        EnumIni_Kind, _
                        IntIni_KeisenGroup, _
                        SngIni_Row1X, _
                        SngIni_Row1Y, _
                        SngIni_Row2X, _
                        SngIni_Row2Y, _
                        SngIni_LineWidth, _
                        EnumIni_LineStyle, _
                        EnumIni_CapType, _
                        ColorIni_LineColor}
                    ClsAL_LineInfo.Add(New NSDPPI_Seikyu_LineInfo(ParamArray_LineInfo))
                Next

                ' If the loop threw, control jumps past this line and the caller's array keeps
                ' whatever it held before.
                ReDim ClsRef_LEntryItems(i - 1)

                For ii As Integer = 0 To ClsRef_LEntryItems.Length - 1
                    ' ArrayList items come back as Object, so each one is cast back to the line
                    ' info type.
                    ClsRef_LEntryItems(ii) = CType(ClsAL_LineInfo.Item(ii), NSDPPI_Seikyu_LineInfo)
                Next

            Catch ex As Exception

            Finally
                If ClsAL_LineInfo Is Nothing = False Then
                    ClsAL_LineInfo.Clear()
                    ClsAL_LineInfo = Nothing
                End If
            End Try
        End Sub

        ''' <summary>
        ''' 明細の連続罫線を作成する
        ''' </summary>
        ''' <param name="ClsRef_LEntryItems"></param>
        ''' <remarks></remarks>
        Public Sub Init_DataConnectedKeisen(ByRef ClsRef_LEntryItems() As NSDPPI_Seikyu_LineInfo)
            ' Uses the same collect-then-copy pattern as Init_Keisen, but produces one entry: a
            ' width-3 box at X 9–78, Y 23.5–25.5, in group 1. Group 1 is distinct from the group 0
            ' used by every Init_Keisen line.
            Dim ClsAL_LineInfo As ArrayList = Nothing
            Try

                ClsAL_LineInfo = New ArrayList

                Dim ParamArray_LineInfo() As Object = Nothing

                Dim EnumIni_Kind As NSDPPI_Seikyu_LineInfo.NSD_ImageKind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                Dim IntIni_KeisenGroup As Integer = 0
                Dim SngIni_Row1Y As Single = Nothing
                Dim SngIni_Row2Y As Single = Nothing
                Dim SngIni_Row1X As Single = Nothing
                Dim SngIni_Row2X As Single = Nothing

                Dim SngIni_LineWidth As Single = 1
                Dim EnumIni_LineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
                Dim EnumIni_CapType As CYRIBEXPrintOut.ArrowCapStyle = CYRIBEXPrintOut.ArrowCapStyle.NoStyle

                Dim ColorIni_LineColor As Color = Color.Black

                Dim i As Integer = 0
                '罫線情報
                For i = 0 To 999
                    ' IntIni_KeisenGroup is not reset per pass. Only case 0 sets it, so any case
                    ' added later inherits group 1 unless it sets its own.
                    Erase ParamArray_LineInfo
                    SngIni_LineWidth = 1
                    ColorIni_LineColor = Color.Black
                    EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box

                    Select Case i
                        Case 0
                            EnumIni_Kind = NSDPPI_Seikyu_LineInfo.NSD_ImageKind.Kind_Box
                            SngIni_Row1X = 9
                            SngIni_Row2X = 78
                            SngIni_Row1Y = 23.5
                            SngIni_Row2Y = 25.5
                            SngIni_LineWidth = 3
                            IntIni_KeisenGroup = 1

                        Case Else
                            Exit For
                    End Select

                    ParamArray_LineInfo = New Object() { _
                        EnumIni_Kind, _
                        IntIni_KeisenGroup, _
                        SngIni_Row1X, _
                        SngIni_Row1Y, _
                        SngIni_Row2X, _
                        SngIni_Row2Y, _
                        SngIni_LineWidth, _
                        EnumIni_LineStyle, _
                        EnumIni_CapType, _
                        ColorIni_LineColor}
                    ClsAL_LineInfo.Add(New NSDPPI_Seikyu_LineInfo(ParamArray_LineInfo))
                Next

                ' The loop leaves at i = 1, so the array gets exactly one element.
                ReDim ClsRef_LEntryItems(i - 1)

                For ii As Integer = 0 To ClsRef_LEntryItems.Length - 1
                    ClsRef_LEntryItems(ii) = CType(ClsAL_LineInfo.Item(ii), NSDPPI_Seikyu_LineInfo)
                Next

            Catch ex As Exception

            Finally
                If ClsAL_LineInfo Is Nothing = False Then
                    ClsAL_LineInfo.Clear()
                    ClsAL_LineInfo = Nothing
                End If
            End Try
        End Sub
#End Region

    End Class

End Class
