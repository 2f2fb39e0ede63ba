' Builds the default layout of a billing statement and loads or regenerates that layout from a
' saved file. Init_Customer and Init_SeikyuMoney fill the customer-address and amount grids of an
' NSD_Seikyu_LayoutInfo, one title cell and one data cell per row, with positions, fonts,
' before/after strings and number formats. Set_Meisai_DataArea later sizes the per-line buffers of
' the detail grid to the number of detail lines. Init_LayoutReadOrSetting reads the stored layout
' named for the given print object and, when the read fails, the data looks short or reading is
' skipped, has that object's own Init_SeikyuLayOut rebuild the defaults, carries over fixed
' company texts from an _OLD file, and writes the result back. The Init and Set methods catch and
' discard every exception, so callers get partly filled state rather than an error.
Imports System.Xml.Serialization
Imports System.Drawing.Printing

Partial Public Class NSD_SeikyuPrint 'インプリメント(Implements IDisposable)
    Implements IDisposable


    ''' <summary>
    ''' Fills ClsRef_Info's customer block as a grid of rows Index_ZipCode to Index_CodeNo by a
    ''' title column and a data column. Every cell gets a new NSDPPI_Seikyu_ItemInfo, so earlier
    ''' contents of both arrays are discarded. Only data cells get coordinates and decorations;
    ''' title cells get just a print flag and a name, plus the fallback font at the end of the loop.
    ''' If anything throws, the empty Catch discards it and the arrays stay partly filled.
    ''' </summary>
    Public Sub Init_Customer(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
        Try

            ' The upper bounds are the enum values themselves, so the grid has Index_CodeNo+1 rows
            ' and Style_Data+1 columns. A customer item added after Index_CodeNo needs this bound
            ' and the next one widened, or its row is never allocated.
            ReDim ClsRef_Info.CustomerAddress_EntryItems(CYRIBEX_Customer_Index.Index_CodeNo, NSD_Item_Index2Style.Style_Data)

            ' One used-style entry per row, sized with the same bound as the first dimension above
            ' so the two arrays stay index-aligned.
            ReDim ClsRef_Info.Int_CustomerAddressItemsStyle(CYRIBEX_Customer_Index.Index_CodeNo)

            With ClsRef_Info
                ' Starts at Index_ZipCode and ends at the array's real bound; any row index below
                ' Index_ZipCode would stay Nothing.
                For Int_LP1 As Integer = CYRIBEX_Customer_Index.Index_ZipCode To UBound(.CustomerAddress_EntryItems, 1)
                    For Int_LP2 As Integer = NSD_Item_Index2Style.Style_Title To UBound(.CustomerAddress_EntryItems, 2)

                        .CustomerAddress_EntryItems(Int_LP1, Int_LP2) = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
                        With .CustomerAddress_EntryItems(Int_LP1, Int_LP2)
                            ' Cleared first so that a row no case below matches stays
                            ' non-printing.
                            .Bln_Print = False             '無効
                            '印刷スタイル設定
                            Select Case Int_LP2
                                Case NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleName
                                Case NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
                            End Select

                            'ItemStyle初期設定
                            ClsRef_Info.Int_CustomerAddressItemsStyle(Int_LP1) = NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_DataOnly
                            ' Every row is marked Style_DataOnly by the assignment above, which
                            ' repeats once per column with the same value. Each known row then
                            ' turns printing on for both of its cells, but only the data column
                            ' receives coordinates.
                            Select Case Int_LP1
                                Case CYRIBEX_Customer_Index.Index_ZipCode
                                    .Bln_Print = True
                                    .Str_ItemName = "郵便番号"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title

                                        Case NSD_Item_Index2Style.Style_Data
                                            ' All four customer data cells share X 10.0 and differ
                                            ' only in Y: zip 5.0, address 7.0, name 10.0, code
                                            ' 11.0. Moving one line means changing its Y here.
                                            .Sng_Print_X = 10.0#
                                            .Sng_Print_Y = 5.0#
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            ' The zip data cell is the only customer cell with a
                                            ' before-string only. The name cell has only an
                                            ' after-string, ' 様', and the code cell has both
                                            ' parentheses.
                                            .Str_Add_BeforeString = "〒"

                                    End Select

                                Case CYRIBEX_Customer_Index.Index_Address
                                    .Bln_Print = True
                                    .Str_ItemName = "住所"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title

                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 10.0#
                                            .Sng_Print_Y = 7.0#
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                    End Select


                                Case CYRIBEX_Customer_Index.Index_Name
                                    .Bln_Print = True
                                    .Str_ItemName = "名称"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title

                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 10.0#
                                            .Sng_Print_Y = 10.0#
                                            ' The name is the only customer item given the
                                            ' bold-underline font.
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11_BOLD_UNDERLINE.Clone
                                            .Str_Add_AfterString = " 様"
                                    End Select


                                Case CYRIBEX_Customer_Index.Index_CodeNo
                                    .Bln_Print = True
                                    .Str_ItemName = "取引先№"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title

                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 10.0#
                                            .Sng_Print_Y = 11.0#
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_10.Clone
                                            .Str_Add_BeforeString = "("
                                            .Str_Add_AfterString = ")"
                                            ' The code cell is the only customer cell given a
                                            ' Str_SampleCheckData1 value.
                                            .Str_SampleCheckData1 = "99999999"
                                        Case Else

                                    End Select
                            End Select

                            'フォント設定
                            If .Cls_Font Is Nothing Then
                                ' This fallback runs after the per-row Select, so it only fills
                                ' cells that no case gave a font. In this method every title cell
                                ' lands here and gets MS_GOSIKKU_11, and a data cell gets
                                ' MS_MINTYOU_11 only if its row matched no case.
                                Select Case Int_LP2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                    Case Else
                                End Select
                            End If

                        End With
                    Next Int_LP2
                Next Int_LP1
            End With

        Catch ex As Exception
        End Try
    End Sub



    ''' <summary>
    ''' Builds the amounts grid the same way as Init_Customer, for rows Index_BeforeSeikyuMoney to
    ''' Index_TaxMoney3, but every row is marked Style_TitleAndData. Title cells carry a fixed
    ''' caption in Str_FixData and their own coordinates. Six rows print both cells, with titles at
    ''' Y 16.9 and values near 19.9. The three trailing rows print only their data cell, placed in
    ''' the columns of the 10% amount and tax. The method ends by calling
    ''' Copy_SeikyuMoney_EntryItems_Tmp.
    ''' </summary>
    Public Sub Init_SeikyuMoney(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
        Try
            ' The bound is the last row used, Index_TaxMoney3; a row added after it needs this
            ' ReDim and the next one widened.
            ReDim ClsRef_Info.SeikyuMoney_EntryItems(CYRIBEX_SeikyuMoney_Index.Index_TaxMoney3, NSD_Item_Index2Style.Style_Data)

            ReDim ClsRef_Info.Int_SeikyuMoneyItemsStyle(CYRIBEX_SeikyuMoney_Index.Index_TaxMoney3)

            With ClsRef_Info
                For Int_LP1 As Integer = CYRIBEX_SeikyuMoney_Index.Index_BeforeSeikyuMoney To UBound(.SeikyuMoney_EntryItems, 1)
                    For Int_LP2 As Integer = NSD_Item_Index2Style.Style_Title To UBound(.SeikyuMoney_EntryItems, 2)

                        .SeikyuMoney_EntryItems(Int_LP1, Int_LP2) = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
                        With .SeikyuMoney_EntryItems(Int_LP1, Int_LP2)
                            .Bln_Print = False             '無効
                            '印刷スタイル設定
                            Select Case Int_LP2
                                Case NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleName
                                Case NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
                            End Select

                            'ItemStyle初期設定
                            ClsRef_Info.Int_SeikyuMoneyItemsStyle(Int_LP1) = NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                            ' Every row gets Style_TitleAndData, including the rows from
                            ' Index_UriageMoney2 on whose title cells are switched off below.
                            Select Case Int_LP1
                                Case CYRIBEX_SeikyuMoney_Index.Index_BeforeSeikyuMoney
                                    .Bln_Print = True
                                    .Str_ItemName = "前回請求額"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "前回請求額"
                                            ' Title X and value X differ per row (9.8 against 9.2
                                            ' here). Every data cell uses width-based horizontal
                                            ' setting with right alignment, so only the width and
                                            ' X change from row to row.
                                            .Sng_Print_X = 9.8#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 9.2#
                                            .Sng_Print_Y = 19.9#
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            ' .NET numeric format with thousands separators and no
                                            ' decimals: 1234567 becomes 1,234,567 and 0 becomes 0.
                                            ' All ten amount rows use this same pattern.
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            ' The widths are 8 for the previous-bill, received and
                                            ' carried-forward amounts, 13 for the three rate
                                            ' amounts, 12 for the three taxes and 15 for the
                                            ' total.
                                            .Sng_Print_Width_Count = 8.0#
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select

                                Case CYRIBEX_SeikyuMoney_Index.Index_NyuukinMoney
                                    .Bln_Print = True
                                    .Str_ItemName = "御入金額"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "御入金額"
                                            .Sng_Print_X = 19.8#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 18.0#
                                            .Sng_Print_Y = 19.9#
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 8.0#
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right

                                    End Select

                                Case CYRIBEX_SeikyuMoney_Index.Index_KurikosiMoney
                                    .Bln_Print = True
                                    .Str_ItemName = "繰越金額"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "繰越金額"
                                            .Sng_Print_X = 28.3#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 26.5#
                                            .Sng_Print_Y = 19.9#
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 8.0#
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select

                                Case CYRIBEX_SeikyuMoney_Index.Index_UriageMoney
                                    .Bln_Print = True
                                    .Str_ItemName = "今回金額"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "今回金額"
                                            .Sng_Print_X = 42.0#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 35.5#
                                            .Sng_Print_Y = 19.9#
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            ' The three rate amounts (10%, 8% and non-taxable)
                                            ' share X 35.5 and width 13, and their after-strings
                                            ' differ, so their values line up in one column.
                                            .Sng_Print_Width_Count = 13
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                            .Str_Add_AfterString = "(10%対象)"
                                            ' Bln_DataZeroNotOut is set on the 10%, 8% and
                                            ' non-taxable amounts and on the 10% and 8% taxes. It
                                            ' is not set on the previous-bill, received,
                                            ' carried-forward or total rows, or on TaxMoney3.
                                            .Bln_DataZeroNotOut = True
                                    End Select

                                Case CYRIBEX_SeikyuMoney_Index.Index_TaxMoney
                                    .Bln_Print = True
                                    .Str_ItemName = "消費税額"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "消費税額"
                                            .Sng_Print_X = 54.0#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 48.5#
                                            .Sng_Print_Y = 19.9#
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 12.0#
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                            .Str_Add_AfterString = "(税率10%)"
                                            ' The 10% and 8% taxes use eight nines as
                                            ' Str_SampleCheckData1, while TaxMoney3 uses "0".
                                            .Str_SampleCheckData1 = "99999999"
                                            .Bln_DataZeroNotOut = True
                                    End Select

                                Case CYRIBEX_SeikyuMoney_Index.Index_SeikyuMoney
                                    .Bln_Print = True
                                    .Str_ItemName = "今回御請求額"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            ' The spaced caption, bold fonts (11 for the title, 17
                                            ' for the value), Y 19.5 instead of 19.9 and width 15,
                                            ' the widest, set the total apart from the other
                                            ' amounts.
                                            .Str_FixData = "今 回 御 請 求 額"
                                            .Sng_Print_X = 63.0#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_11_BOLD.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 62.0#
                                            .Sng_Print_Y = 19.5#
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_17_BOLD.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 15.0#
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select

                                ' There is no row-level Bln_Print here, so the reset to False at
                                ' the top of the loop stands and only the data case turns it on.
                                ' The title '今回金額2' is configured but not printed.
                                Case CYRIBEX_SeikyuMoney_Index.Index_UriageMoney2
                                    .Str_ItemName = "今回金額2"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Bln_Print = False
                                            .Str_FixData = "今回金額2"
                                            .Sng_Print_X = 42.0#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Bln_Print = True
                                            .Sng_Print_X = 35.5#
                                            ' Y 18.95 falls between the 10% line at 19.9 and the
                                            ' non-taxable line at 18.0, so the three rate lines
                                            ' stack at distinct heights in the same X columns. The
                                            ' taxes use the same three Y values at X 48.5.
                                            .Sng_Print_Y = 18.95#                'Y補正
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 13
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                            .Str_Add_AfterString = "( 8%対象)"
                                            .Bln_DataZeroNotOut = True

                                    End Select

                                Case CYRIBEX_SeikyuMoney_Index.Index_TaxMoney2
                                    .Str_ItemName = "消費税額2"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Bln_Print = False
                                            .Str_FixData = "消費税額2"
                                            .Sng_Print_X = 54.0#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Bln_Print = True
                                            .Sng_Print_X = 48.5#
                                            .Sng_Print_Y = 18.95#                'Y補正
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 12.0#
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                            .Str_Add_AfterString = "(税率 8%)"
                                            .Str_SampleCheckData1 = "99999999"
                                            .Bln_DataZeroNotOut = True

                                    End Select

                                ' Same pattern as UriageMoney2, with the title off, the data on
                                ' and Y 18.0 for the non-taxable amount.
                                Case CYRIBEX_SeikyuMoney_Index.Index_UriageMoney3
                                    .Str_ItemName = "今回金額3"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Bln_Print = False
                                            .Str_FixData = "今回金額3"
                                            .Sng_Print_X = 42.0#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Bln_Print = True
                                            .Sng_Print_X = 35.5#
                                            .Sng_Print_Y = 18.0#                'Y補正
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 13
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                            .Str_Add_AfterString = "(非課税対象)"
                                            .Bln_DataZeroNotOut = True

                                    End Select

                                ' Unlike the other two trailing rows, this one sets row-level
                                ' Bln_Print True, and the title case then turns it off again. The
                                ' data case keeps it, so the net effect is the same title-off,
                                ' data-on pattern.
                                Case CYRIBEX_SeikyuMoney_Index.Index_TaxMoney3
                                    .Bln_Print = True
                                    .Str_ItemName = "消費税額3"
                                    Select Case Int_LP2
                                        Case NSD_Item_Index2Style.Style_Title
                                            .Bln_Print = False
                                            .Str_FixData = "消費税額3"
                                            .Sng_Print_X = 54.0#
                                            .Sng_Print_Y = 16.9#
                                            .Cls_Font = Cls_StdFont.MS_GOSIKKU_10.Clone
                                        Case NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 48.5#
                                            .Sng_Print_Y = 18.0#                'Y補正
                                            .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 12.0#
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                            .Str_Add_AfterString = "(非課税 )"
                                            .Str_SampleCheckData1 = "0"

                                    End Select

                                Case Else

                            End Select
                            'フォント設定
                            If .Cls_Font Is Nothing Then
                                ' Every case above sets a font for both cells, so this fallback
                                ' only applies to an index in the loop range that no case matches.
                                Select Case Int_LP2
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                    Case NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                    Case Else
                                End Select
                            End If

                        End With
                    Next Int_LP2
                Next Int_LP1
            End With

            ' Runs after the whole grid is built, so it sees the final defaults. An exception
            ' inside the loops jumps to the Catch and skips this call.
            ClsRef_Info.Copy_SeikyuMoney_EntryItems_Tmp()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Gives each data-column cell of the detail grid new print buffers of IntVal_MaxMeisaiCount
    ''' entries, so one cell can hold a value for each detail line. ReDim without Preserve replaces
    ''' any buffers already there and drops their content. Call it after the detail grid exists and
    ''' before the lines are filled.
    ''' </summary>
    Public Sub Set_Meisai_DataArea(ByRef ClsRef_LayoutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, _
                              ByVal IntVal_MaxMeisaiCount As Integer)

        Try
            Dim ClsTmp_Meisai_EntryItems(,) As NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
            ClsTmp_Meisai_EntryItems = ClsRef_LayoutInfo.Meisai_EntryItems

            ' A detail grid that is Nothing is left alone and raises no error.
            If ClsTmp_Meisai_EntryItems Is Nothing = False Then
                ' UBound with no dimension argument gives the first dimension, the last row. Only
                ' the Style_Data column is touched, and title cells keep their buffers. If a row's
                ' data cell is Nothing, the member access throws and the Catch ends the loop with
                ' the later rows unsized.
                For Int_Loop As Integer = 0 To UBound(ClsTmp_Meisai_EntryItems)
                    With ClsTmp_Meisai_EntryItems(Int_Loop, NSD_Item_Index2Style.Style_Data)
                        'データエリアが存在する場合はItemINfoのﾃﾞｰﾀｴﾘｱを拡張する
                        ReDim .Str_PrintData(0 To (IntVal_MaxMeisaiCount - 1))
                        ' Sized like Str_PrintData so that both arrays share one index per detail
                        ' line.
                        ReDim .Int_PrintDataKbn(0 To (IntVal_MaxMeisaiCount - 1))
                    End With
                Next Int_Loop

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both overloads pass straight through to Cls_HColor.GetColor, one for a string value and one
    ''' for an integer value.
    ''' </summary>
    Public Function ChangeColor(ByVal StrVal_Color As String) As System.Drawing.Color
        Return Cls_HColor.GetColor(StrVal_Color)
    End Function

    Public Function ChangeColor(ByVal IntVal_Color As Integer) As System.Drawing.Color
        Return Cls_HColor.GetColor(IntVal_Color)
    End Function

    ''' <summary>
    ''' Default overload that always reads the saved file first by passing True for the read check.
    ''' </summary>
    Public Function Init_LayoutReadOrSetting(ByVal StrVal_Folder As String, _
                                             ByVal ClsVal_SeikyuPrint As Object, _
                                             ByRef ClsRef_LayOutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo) As Boolean
        Return Init_LayoutReadOrSetting(StrVal_Folder, ClsVal_SeikyuPrint, ClsRef_LayOutInfo, True)
    End Function

	''' <summary>
	''' Loads the saved layout for ClsVal_SeikyuPrint into ClsRef_LayOutInfo, or rebuilds the
	''' defaults and saves them. Returns True when a rebuild was started for one of the nine handled
	''' print types. False means the file was accepted, the type is not handled, or an exception
	''' occurred before the flag was set. The flag is set before the rebuild, so a failure in a
	''' later step still returns True.
	''' </summary>
	Public Function Init_LayoutReadOrSetting(ByVal StrVal_Folder As String, _
                                             ByVal ClsVal_SeikyuPrint As Object, _
                                             ByRef ClsRef_LayOutInfo As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo, _
                                             ByVal BlnVal_ReadCheck As Boolean) As Boolean

        Dim BlnVal_WriteConfig As Boolean = False

        Try
            Dim StrVal_SaveFolder As String = StrVal_Folder
            ' This one name is used for the read, for the _OLD lookup and for the write.
            Dim StrVal_FileName As String = GetSeikyuLayoutFileName(StrVal_SaveFolder, ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSD_Layout_Type.Layout_Seikyu)
            Dim BlnVal_SettingNeeded As Boolean = False

            '読み込み(古いデータ.xml_OLD)はRead時は判断のみ
            'ファイルが無い事、あった場合のバージョン判断を行う

            If BlnVal_ReadCheck = True Then
                ' A failed read falls through to a rebuild.
                If Read_SeikyuLayout(StrVal_FileName, ClsRef_LayOutInfo, True) = False Then
                    BlnVal_SettingNeeded = True
                Else
                    ' Length counts every element across all dimensions, so a read that gives
                    ' fewer than 10 leads to a rebuild. If the array is Nothing, the Length access
                    ' throws and the Catch returns False with no rebuild.
                    If ClsRef_LayOutInfo.SeikyuMoney_EntryItems0.Length < 10 Then
                        BlnVal_SettingNeeded = True                 '元ファイルデータの不足はセッティングをやり直す
                    End If
                End If
            Else
                ' With the read check off, the file is not read at all, and the defaults are
                ' rebuilt and written whenever the type is handled.
                BlnVal_SettingNeeded = True
            End If

            If BlnVal_SettingNeeded = True Then
                ' Set before the dispatch so that the Else branch can clear it for an unhandled
                ' type.
                BlnVal_WriteConfig = True                           'ライトが必要

                ' Dispatches on the runtime type to the matching Init_SeikyuLayOut, which receives
                ' ClsRef_LayOutInfo. The types are tested in this order, and a new print class
                ' must be added to this chain or it falls to Else.
                If TypeOf ClsVal_SeikyuPrint Is NSD_SeikyuPrint.NSDSeikyu_Hyakaten01 Then
                    CType(ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSDSeikyu_Hyakaten01).Init_SeikyuLayOut(ClsRef_LayOutInfo)
                ElseIf TypeOf ClsVal_SeikyuPrint Is NSD_SeikyuPrint.NSDSeikyu_Hyakaten02 Then
                    CType(ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSDSeikyu_Hyakaten02).Init_SeikyuLayOut(ClsRef_LayOutInfo)
                ElseIf TypeOf ClsVal_SeikyuPrint Is NSD_SeikyuPrint.NSDSeikyu_Kagu Then
                    CType(ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSDSeikyu_Kagu).Init_SeikyuLayOut(ClsRef_LayOutInfo)
                ElseIf TypeOf ClsVal_SeikyuPrint Is NSD_SeikyuPrint.NSDSeikyu_Kashi Then
                    CType(ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSDSeikyu_Kashi).Init_SeikyuLayOut(ClsRef_LayOutInfo)
                ElseIf TypeOf ClsVal_SeikyuPrint Is NSD_SeikyuPrint.NSDSeikyu_Gyousai Then
                    CType(ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSDSeikyu_Gyousai).Init_SeikyuLayOut(ClsRef_LayOutInfo)
                ElseIf TypeOf ClsVal_SeikyuPrint Is NSD_SeikyuPrint.NSDSeikyu_TypeC Then
                    CType(ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSDSeikyu_TypeC).Init_SeikyuLayOut(ClsRef_LayOutInfo)
                ElseIf TypeOf ClsVal_SeikyuPrint Is NSD_SeikyuPrint.NSDSeikyu_TypeE Then
                    CType(ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSDSeikyu_TypeE).Init_SeikyuLayOut(ClsRef_LayOutInfo)
                ElseIf TypeOf ClsVal_SeikyuPrint Is NSD_SeikyuPrint.NSDSeikyu_Sports Then
                    CType(ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSDSeikyu_Sports).Init_SeikyuLayOut(ClsRef_LayOutInfo)
                ElseIf TypeOf ClsVal_SeikyuPrint Is NSD_SeikyuPrint.NSDSeikyu_Turnaround Then
                    CType(ClsVal_SeikyuPrint, NSD_SeikyuPrint.NSDSeikyu_Turnaround).Init_SeikyuLayOut(ClsRef_LayOutInfo)
                Else
                    ' For an unhandled type nothing is initialised or written, but the _OLD merge
                    ' below still runs when the read check is on.
                    BlnVal_WriteConfig = False
                End If

                'ライトのチェック
                If BlnVal_ReadCheck = True Then
                    'BlnVal_ReadCheck情報がTrueの場合だけ'Oldファイルのチェック
                    'InitがV1の更新のために
                    Dim StrVal_OLDFileName As String = StrVal_FileName & "_OLD"
                    ' The backup name is the layout name with '_OLD' appended, so Layout.xml
                    ' becomes Layout.xml_OLD. The NSDFile is disposed when the Using block ends.
                    Using ClsVal_File As New NSDFile
                        If ClsVal_File.IsFile(StrVal_OLDFileName) = True Then
                            '旧ファイルが存在のチェックあり
                            Dim ClsVal_TmpLayoutInfo As New NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo
                            ' The backup is read into a separate LayoutInfo, and only a successful
                            ' read is merged.
                            If Read_SeikyuLayout(StrVal_OLDFileName, ClsVal_TmpLayoutInfo, True) = True Then
                                'デフォルト設定を旧ファイルの値に置き換え
                                With ClsRef_LayOutInfo
                                    ' Copies only column 0's Str_FixData for each company row from
                                    ' the backup onto the new defaults, so positions and fonts
                                    ' keep their new values. The loop runs to the backup's bound,
                                    ' so a backup with more rows than the new layout goes out of
                                    ' range. The Catch then skips the write below while the
                                    ' function still returns True.
                                    For Int_LP1 As Integer = 0 To UBound(ClsVal_TmpLayoutInfo.MyCompany_EntryItems)
                                        .MyCompany_EntryItems(Int_LP1, 0).Str_FixData = ClsVal_TmpLayoutInfo.MyCompany_EntryItems(Int_LP1, 0).Str_FixData
                                    Next Int_LP1
                                End With

                            End If
                        End If
                    End Using
                End If
                '規定の新レイアウト設定値書き込み(イニシャル更新1月25日以降)
                If BlnVal_WriteConfig = True Then
                    ' The write happens only for a handled type, after the defaults and any backup
                    ' texts are in place.
                    Write_SeikyuLayout(StrVal_FileName, ClsRef_LayOutInfo)
                    ' Set only after Write_SeikyuLayout returns, so a write that throws leaves
                    ' Str_FileName as it was. When the file is accepted, this method does not set
                    ' it.
                    ClsRef_LayOutInfo.Str_FileName = StrVal_FileName            '完全な保存ファイル名設定
                End If
            End If

        Catch ex As Exception

        End Try

        ' True only if a rebuild was started for a handled type, whether or not the write
        ' finished.
        Return BlnVal_WriteConfig

    End Function
End Class
