' Builds the print layouts for a department-store invoice form, and declares a small invoice class
' for interior goods that owns a few helper objects. In the form class, Init_Meisai fills a
' two-dimensional array of item descriptors: one row per detail column and one slot each for title
' and data. Init_PageTotal does the same for a one-row page-total block. Both write into the
' layout object passed ByRef, and their ReDim calls replace whatever it held before. Each
' descriptor starts as not printed with a default source and style, then gets column-specific
' text, position, font clone, number format and field width. The interior-goods class creates its
' print, date and string helpers in its constructor, releases them in Dispose, and reports a fixed
' class name.
Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

#Region "定型帳票専用構造体分"

#Region "顧客台帳(百貨店版)に関する定義"

    Partial Public Class NSDSeikyu_Hyakaten02
        Implements IDisposable

        ''' <summary>
        ''' 明細項目位置情報に対する列挙体
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_Meisai_Index As Integer
            ''' <summary>
            ''' Values start at 0 and run consecutively, so each member is also a row index into
            ''' Meisai_EntryItems. Day1 is 0, NDenpyouNo 1, the four payment columns 2 to 5,
            ''' DenpyouNo 6, GoodsCode 7, HinName 8, Unit 9, Suu 10, Tanka 11, Kin 12, GoodsNo 13,
            ''' Bikou 14 and D 15.
            ''' </summary>
            Index_Day1 = 0

            ''' <summary>
            ''' Payment slip number row (1); Init_Meisai gives it the same coordinates as the
            ''' DenpyouNo row.
            ''' </summary>
            Index_NDenpyouNo

            Index_NyuukinKbn    '入金区分
            Index_NyuukinKin    '入金金額
            Index_NyuukinBikou  '入金備考
            Index_NyuukinTotal  'ご入金額

            Index_DenpyouNo
            Index_GoodsCode     '商品コード
            Index_HinName       '品名
            Index_Unit          '単位
            Index_Suu           '数量
            Index_Tanka         '単価
            Index_Kin           '金額

            Index_GoodsNo
            Index_Bikou

            Index_D             'D欄(△欄追加)

            ''' <summary>
            ''' Used as the upper bound of both ReDim calls in Init_Meisai, giving 16 rows, 0 to 15.
            ''' It equals Index_D, so a new column appended after Index_D needs MaxIndex raised, or
            ''' its row index falls outside the arrays.
            ''' </summary>
            MaxIndex = 15
        End Enum

        ''' <summary>
        ''' 帳票に印字する為の情報を初期化します。
        ''' </summary>
        ''' <param name="ClsRef_Info">レイアウト情報クラス</param>
        ''' <remarks>印字対象外の項目がある場合に必要な処理で生成する</remarks>
        Private Sub Init_Meisai(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)
            ' Any exception inside the loops is caught and discarded, so a failure part-way leaves
            ' the layout arrays partly filled and the caller is not told.
            Try

                '明細部分を生成します。
                ReDim ClsRef_Info.Meisai_EntryItems(NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.MaxIndex, 1)
                ' Together with the entry array just above (rows 0 to MaxIndex by slots 0 to 1),
                ' this sizes the per-column usage array to 16 entries. ReDim without Preserve
                ' drops any earlier contents of the layout object.
                ReDim ClsRef_Info.Int_MeisaiItemsStyle(NSD_SeikyuPrint.NSDSeikyu_Hyakaten02.NSD_Meisai_Index.MaxIndex)

                ' Bounds are read back from the freshly sized array, so the loop follows whatever
                ' MaxIndex is; the loop variable is typed as the column enum so the Select below
                ' can match it.
                For NSD_Meisai_Index_Idx As NSD_Meisai_Index = NSD_Meisai_Index.Index_Day1 _
                        To UBound(ClsRef_Info.Meisai_EntryItems, 1)
                    ' Inner loop runs from Style_Title up to 1, the array's second bound; only the
                    ' Style_Title and Style_Data values get settings in the branches below.
                    For Style_Index As NSD_Item_Index2Style = NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title _
                            To UBound(ClsRef_Info.Meisai_EntryItems, 2)
                        '明細レイアウトの初期化を行います。
                        ClsRef_Info.Meisai_EntryItems(NSD_Meisai_Index_Idx, Style_Index) = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo


                        'レイアウトデータ(項目一つ)を参照オブジェクトにします。
                        With ClsRef_Info.Meisai_EntryItems(NSD_Meisai_Index_Idx, Style_Index)

                            'まず初期値として印字しないという事にする
                            .Bln_Print = False
                            ' Sets the default role of the slot. A column branch may still replace
                            ' it, as the payment total title does.
                            Select Case Style_Index
                                Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleName
                                Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
                            End Select
                            ' Default source for every slot. Day1, NDenpyouNo, DenpyouNo and D
                            ' change it to Style_Header after their style branch, and NyuukinTotal
                            ' changes it to Style_UnKnown; the rest keep Style_Meisai.
                            .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Meisai

                            ' Runs once per style slot, so each column's usage entry is written
                            ' twice with the same value. Every column, including the ones left
                            ' unprinted, ends up marked as title-and-data.
                            ClsRef_Info.Int_MeisaiItemsStyle(NSD_Meisai_Index_Idx) = _
                                        NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData


                            ' Each column branch sets the item name for both slots, then positions
                            ' and fonts per slot; a column with no Case here keeps the defaults
                            ' above.
                            Select Case NSD_Meisai_Index_Idx
                                ' Date column: the title is at X 10.0 and the data sits slightly
                                ' left at X 9.5, one step lower (Y 23.6 versus 22.35).
                                Case NSD_Meisai_Index.Index_Day1
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "日付"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "日付"

                                            ' Title slots of most columns share Y 22.35 and data
                                            ' slots mostly share Y 23.6, which keeps headers and
                                            ' first data lines on two common rows.
                                            .Sng_Print_X = 10.0F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data

                                            .Sng_Print_X = 9.5F
                                            .Sng_Print_Y = 23.6F
                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                            ' The data value is flagged for date conversion; under
                                            ' .NET custom date formatting, MM/dd gives two-digit
                                            ' month and day, so the fifth of March prints as
                                            ' 03/05.
                                            .Bln_DayChange = True                                   '日付変換を行う
                                            .Str_DayChangeFormat = "MM/dd"                          'なので変換形式を指定する。

                                            .Bln_CheckDenpyouKbn = True                             '⑧A欄以降に対して伝票区分を判定
                                    End Select
                                    ' Placed after the style Select so it overrides the
                                    ' Style_Meisai default for both the title and data slots of
                                    ' this column.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Payment slip number column: the title text is empty, so only the
                                ' data prints. The coordinates (14.0, 22.35 and 23.6) and the
                                ' eleven-digit sample match the DenpyouNo column below.
                                Case NSD_Meisai_Index.Index_NDenpyouNo
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "入金伝票番号"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""

                                            .Sng_Print_X = 14.0F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data

                                            .Sng_Print_X = 14.0F
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                            ' An eleven-character sample value, the same one the
                                            ' DenpyouNo column uses.
                                            .Str_SampleCheckData1 = "99999999999"               'サンプルデータ
                                            .Bln_CheckDenpyouKbn = True                         'A欄以降に対して伝票区分を判定
                                    End Select
                                    ' Like the date column, both slots read from the header source
                                    ' rather than detail data.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header


                                ' Payment category: the title text is empty and the data uses
                                ' plain default settings, with no format or width, at X 59.0 on
                                ' both slots.
                                Case NSD_Meisai_Index.Index_NyuukinKbn
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "入金区分"  'その項目の名称を設定する

                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""

                                            .Sng_Print_X = 59.0F    '正確には未定
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 59.0F  '正確には未定
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                    End Select
                                ' Payment amount: the data sits at Y 24.5, one step below the 23.6
                                ' used by the slip number. It shares X 66.5, the 11-unit width and
                                ' right alignment with the Kin column.
                                Case NSD_Meisai_Index.Index_NyuukinKin
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "入金金額"   'その項目の名称を設定する

                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""

                                            .Sng_Print_X = 66.5F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                            ' The title slot gets the same width style, count and
                                            ' alignment as the data slot, so both are laid out in
                                            ' an 11-unit right-aligned field.
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.5F
                                            .Sng_Print_Y = 24.5F    '伝票番号印字位置から「1」行ずらします

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                            ' Thousands-grouped integer format: 1234567 becomes
                                            ' "1,234,567".
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select
                                ' Payment remark: the title is at X 27.0, while the data is at X
                                ' 22.75, the same X the GoodsCode column uses.
                                Case NSD_Meisai_Index.Index_NyuukinBikou
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "入金備考"  'その項目の名称を設定する

                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""

                                            .Sng_Print_X = 27.0F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 22.75F   'メモリ2行目
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                    End Select
                                ' Payment total: unlike the other payment columns, its title has
                                ' visible text and its source is Style_UnKnown instead of detail
                                ' data.
                                Case NSD_Meisai_Index.Index_NyuukinTotal
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "ご入金額"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "ご入金額"

                                            .Sng_Print_X = 59.0F
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone
                                            ' Overrides the Style_TitleName set before the column
                                            ' Select, marking this title as carrying both a name
                                            ' and data, and links it to ruled line number 1.
                                            .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleNameAndData
                                            .Int_DataConnectedKeisenNo = 1

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 66.5F
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone
                                            ' Same format as the payment amount, so a total of
                                            ' 50000 prints as "50,000" in an 11-unit right-aligned
                                            ' field.
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select
                                    ' Applied to both slots after the style Select; this is the
                                    ' only column given Style_UnKnown.
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_UnKnown
                                ' Slip number for sales lines: it uses the same coordinates as
                                ' NDenpyouNo, but with the visible title "伝票番号"; both slots read
                                ' from the header source.
                                Case NSD_Meisai_Index.Index_DenpyouNo
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "伝票番号"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "伝票番号"

                                            .Sng_Print_X = 14.0F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 14.0F
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                            .Str_SampleCheckData1 = "99999999999"               'サンプルデータ
                                            .Bln_CheckDenpyouKbn = True                         'A欄以降に対して伝票区分を判定
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                                ' Product code column: the title and data share X 22.75; it keeps
                                ' the Style_Meisai source.
                                Case NSD_Meisai_Index.Index_GoodsCode
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "商品コード欄"  'その項目の名称を設定する

                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "商品コード"

                                            .Sng_Print_X = 22.75F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data

                                            .Sng_Print_X = 22.75F
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                    End Select
                                ' Product name column at X 41.0, with default formatting and the
                                ' detail source.
                                Case NSD_Meisai_Index.Index_HinName
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "品名"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "品名"

                                            .Sng_Print_X = 41.0F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                            .Sng_Print_X = 41.0F
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。

                                    End Select
                                ' The title text "単位/数量" covers both unit and quantity, so the Suu
                                ' title below is left empty. The title uses an 8-point font, Y
                                ' 22.5 and a 5-unit left-aligned field.
                                Case NSD_Meisai_Index.Index_Unit
                                    '8pフォント。
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "単位"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "単位/数量"

                                            .Sng_Print_X = 53.0F
                                            .Sng_Print_Y = 22.5F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_8.Clone

                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 5
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Left

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data

                                            .Sng_Print_X = 53.0F
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。

                                    End Select
                                ' Quantity: the data drops to Y 24.5 and is placed at X 51.0, left
                                ' of the unit data at X 53.0.
                                Case NSD_Meisai_Index.Index_Suu
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "数量"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""

                                            .Sng_Print_X = 51.5F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_8.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data

                                            .Sng_Print_X = 51.0F
                                            .Sng_Print_Y = 24.5F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                            ' One decimal place: 12.34 becomes "12.3" and 5
                                            ' becomes "5.0". The 7-unit width matches the seven
                                            ' characters of the sample value 99999.9.
                                            .Str_ChangeFormat = "{0:##0.0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 7
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right

                                            .Str_SampleCheckData1 = "99999.9"
                                    End Select
                                ' Unit price column at X 55.0: the title and data slots share a
                                ' 13-unit right-aligned field.
                                Case NSD_Meisai_Index.Index_Tanka
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "単価"
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = "単価"

                                            .Sng_Print_X = 55.0F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 13
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data

                                            .Sng_Print_X = 55.0F
                                            .Sng_Print_Y = 24.5F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                            ' Two decimals with grouping: 1234.5 becomes
                                            ' "1,234.50". The sample 99999999.99 formats to
                                            ' "99,999,999.99", thirteen characters, which is the
                                            ' field width set here.
                                            .Str_ChangeFormat = "{0:#,##0.00}"

                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 13
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right

                                            .Str_SampleCheckData1 = "99999999.99"
                                    End Select
                                ' Line amount column: its X 66.5, 11-unit width, alignment and
                                ' integer format are the same as the payment amount and the page
                                ' total.
                                Case NSD_Meisai_Index.Index_Kin
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "金額"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title

                                            .Str_FixData = "金額"

                                            .Sng_Print_X = 66.5F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data

                                            .Sng_Print_X = 66.5F
                                            .Sng_Print_Y = 24.5F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone   '10ポイントのフォントを採用する。
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select

                                ' Remark column: it is kept unprinted but still given positions.
                                ' Its source stays Style_Meisai because no override follows.
                                Case NSD_Meisai_Index.Index_Bikou
                                    .Bln_Print = False   '印字しない事にする
                                    .Str_ItemName = "明細備考欄"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""

                                            .Sng_Print_X = 48.25F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                            '３行目
                                            .Sng_Print_X = 49.5F
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone   '10ポイントのフォントを採用する。
                                    End Select
                                ' D column: also unprinted and positioned like the remark column,
                                ' but switched to the header source after the style Select.
                                Case NSD_Meisai_Index.Index_D
                                    .Bln_Print = False   '印字しない事にする
                                    .Str_ItemName = "D欄"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            .Str_FixData = ""

                                            .Sng_Print_X = 48.25F
                                            .Sng_Print_Y = 22.35F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                            '３行目
                                            .Sng_Print_X = 49.5F
                                            .Sng_Print_Y = 23.6F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone   '10ポイントのフォントを採用する。
                                    End Select
                                    .Int_SourceDataStyle = NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo.NSD_PrintData_SouceDataStyle.Style_Header
                            End Select

                            'フォントが設定されていない場合に
                            If .Cls_Font Is Nothing Then
                                '設定するデフォルトフォントの初期化。
                                Select Case Style_Index
                                    ' Every column branch above sets a font on both slots, so this
                                    ' fallback only fills slots that no Case matched.
                                    ' Index_GoodsNo is such a row and gets its fonts here.
                                    Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone  '10ポイントのフォントを採用する。
                                    Case (NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data)
                                        .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                    ' A style value other than title or data leaves the font as
                                    ' Nothing.
                                    Case Else
                                End Select
                            End If

                        End With
                    Next
                Next

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' 帳票に印字する為の情報を初期化します。
        ''' </summary>
        ''' <param name="ClsRef_Info">レイアウト情報クラス</param>
        ''' <remarks>印字対象外の項目がある場合に必要な処理で生成する</remarks>
        Private Sub Init_PageTotal(ByRef ClsRef_Info As NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo)

            ' As in Init_Meisai, exceptions are swallowed, and the page-total arrays may be left
            ' partly built.
            Try

                '頁計部分を生成します。
                ReDim ClsRef_Info.PageTotal_EntryItems(0, 1)
                ' Only one page-total row exists: the entry array is one row by two style slots (0
                ' to 0, 0 to 1), and the usage array has a single entry.
                ReDim ClsRef_Info.Int_PageTotalItemsStyle(0)


                ' Runs from Index_PageTotal up to the first bound, 0, mirroring the detail loop.
                For NSD_PageTotal_Index_Idx As NSD_SeikyuPrint.NSD_PageTotal_Index = NSD_SeikyuPrint.NSD_PageTotal_Index.Index_PageTotal _
                    To UBound(ClsRef_Info.PageTotal_EntryItems, 1)

                    ' Same title/data slot loop as the detail layout.
                    For Style_Index As NSD_SeikyuPrint.NSD_Item_Index2Style = NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title _
                        To UBound(ClsRef_Info.PageTotal_EntryItems, 2)
                        '明細レイアウトの初期化を行います。
                        ClsRef_Info.PageTotal_EntryItems(NSD_PageTotal_Index_Idx, Style_Index) = New NSDPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo


                        'レイアウトデータ(項目一つ)を参照オブジェクトにします。
                        With ClsRef_Info.PageTotal_EntryItems(NSD_PageTotal_Index_Idx, Style_Index)

                            'まず初期値として印字しないという事にする
                            .Bln_Print = False
                            Select Case Style_Index
                                Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_TitleName
                                Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                    .Int_ItemStyle = NSDClass.NSD_PrintOutItem_Style.Style_Data
                            End Select

                            ' The enum value is converted explicitly to an integer before indexing
                            ' the usage array; it is written once per style slot.
                            ClsRef_Info.Int_PageTotalItemsStyle(CInt(NSD_PageTotal_Index_Idx)) = NSDPrinterPrintInfo.NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData


                            ' Only Index_PageTotal has settings; any other row value falls to Case
                            ' Else and stays unprinted, with default fonts from the fallback
                            ' below.
                            Select Case NSD_PageTotal_Index_Idx
                                Case NSD_SeikyuPrint.NSD_PageTotal_Index.Index_PageTotal
                                    .Bln_Print = True   '印字する事にする
                                    .Str_ItemName = "頁計"  'その項目の名称を設定する
                                    Select Case Style_Index
                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                            ' The title and data share Y 61.75, so the label at X
                                            ' 54.0 and the amount at X 66.5 print on one line,
                                            ' below the detail rows.
                                            .Str_FixData = "頁計(御買上額)"

                                            .Sng_Print_X = 54.0F
                                            .Sng_Print_Y = 61.75F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone

                                        Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data

                                            .Sng_Print_X = 66.5F
                                            .Sng_Print_Y = 61.75F

                                            .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone   '10ポイントのフォントを採用する。
                                            ' Same 11-unit right-aligned integer format as the Kin
                                            ' column, so a page sum of 123456 prints as "123,456".
                                            .Str_ChangeFormat = "{0:#,##0}"
                                            .Int_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                                            .Sng_Print_Width_Count = 11
                                            .Int_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Right
                                    End Select
                                ' Leaves any row other than the page total unprinted.
                                Case Else
                            End Select

                            'フォントが設定されていない場合に
                            If .Cls_Font Is Nothing Then
                                '設定するデフォルトフォントの初期化。
                                Select Case Style_Index
                                    ' Reached only when no branch set a font, which for the
                                    ' page-total row cannot happen on title or data slots.
                                    Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Title
                                        .Cls_Font = Cls_SPrint.StdFont.MS_GOSIKKU_10.Clone  '10ポイントのフォントを採用する。
                                    Case NSD_SeikyuPrint.NSD_Item_Index2Style.Style_Data
                                        .Cls_Font = Cls_SPrint.StdFont.MS_MINTYOU_10.Clone  '10ポイントのフォントを採用する。
                                    Case Else
                                End Select
                            End If

                        End With
                    Next
                Next

            Catch ex As Exception
            End Try

        End Sub

    End Class

#End Region

#End Region

#Region "インテリア用帳票(NSDSeikyu_Kagu)"

    Partial Public Class NSDSeikyu_Kagu
        Implements IDisposable

        ''' <summary>
        ''' Print helper owned by this instance; it is created in New and disposed in Dispose.
        ''' </summary>
        Private Cls_SPrint As NSD_SeikyuPrint = Nothing

        ''' <summary>
        ''' Date helper; Dispose only drops the reference.
        ''' </summary>
        Private Cls_OneDate As NSDDate = Nothing

        ''' <summary>
        ''' String helper; it is created in New and disposed in Dispose.
        ''' </summary>
        Private Cls_NSDString As NSDClass.NSD_StringInfo = Nothing

#Region "定数定義"


#End Region


#Region "初期化処理"

        ''' <summary>
        ''' The helpers are created in field order.
        ''' </summary>
        Public Sub New()
            ' If one helper's constructor throws, the later fields stay Nothing and the error is
            ' discarded; Dispose checks each field for Nothing, so it still works after such a
            ' partial construction.
            Try
                ' A separate instance of the enclosing class, owned by this object and not shared.
                Cls_SPrint = New NSD_SeikyuPrint
                Cls_OneDate = New NSDDate
                Cls_NSDString = New NSDClass.NSD_StringInfo
            Catch ex As Exception
                'エラー
            End Try
        End Sub
        ''' <summary>
        ''' Cls_SPrint and Cls_NSDString are disposed. Cls_OneDate is just released, and any
        ''' exception during cleanup is swallowed.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Each field is set to Nothing after release, so a second Dispose call finds nothing
            ' left to do.
            Try
                If Cls_SPrint IsNot Nothing Then
                    Cls_SPrint.Dispose()
                    Cls_SPrint = Nothing
                End If
                If Cls_OneDate IsNot Nothing Then
                    Cls_OneDate = Nothing
                End If
                ' Checked independently of the fields above, so this helper is still released when
                ' the print helper was never created.
                If Cls_NSDString IsNot Nothing Then
                    Cls_NSDString.Dispose()
                    Cls_NSDString = Nothing
                End If

            Catch ex As Exception
                'エラー
            End Try
        End Sub

#End Region


        ''' <summary>
        ''' クラス名称を他のクラス側から取得するための関数
        ''' </summary>
        ''' <value></value>
        ''' <returns>
        ''' クラス名称(Kagu)を返す値
        ''' </returns>
        ''' <remarks>
        ''' クラス名称を返す場合に使用します。
        ''' </remarks>
        Public ReadOnly Property MyName() As String
            Get
                ' Returns the private constant declared below, so the name stays fixed for every
                ' instance.
                Return StrCstCls_MyName
            End Get
        End Property

        ''' <summary>クラス名称を定義する定数</summary>
        Private Const StrCstCls_MyName As String = "Kagu"

    End Class


#End Region


End Class
