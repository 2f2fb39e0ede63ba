' Builds the fixed layout table for the issuing company's block on an invoice print, and owns the
' helper objects that the layout draws from. The constructor creates an HTML color helper and a
' standard font set. Dispose releases both, and StdFont hands the font set to callers.
' Init_MyCompany fills a caller-supplied NSD_Seikyu_LayoutInfo with a grid of item descriptors, 35
' rows by 2 columns: one row per company field and one column each for title and data. It also
' records a per-row style saying whether the row uses the title alone or both title and data.
' Every descriptor takes its font from the standard font set, so Init_MyCompany must run after
' construction and before Dispose.
Imports SyneLin.CYRIBEXPrinterPrintInfo

Partial Public Class NSD_SeikyuPrint
    Implements IDisposable

    ''' <summary>印刷 HTML色用の色クラス</summary>
    Dim Cls_HColor As CYRIBEXHtmlColor = Nothing

    ''' <summary>フォント定型クラス</summary>
    ''' <remarks>フォントは定型を使用する</remarks>
    Private Cls_StdFont As NSDSeikyu_Std_Font = Nothing

    ''' <summary>
    ''' Creates the two helper objects that the class owns and later releases in Dispose. On a new
    ''' instance both fields start as Nothing, so both Is Nothing checks pass and both objects are
    ''' created.
    ''' </summary>
    Public Sub New()
        ' An exception from either creation is caught and discarded. A field that was not created
        ' stays Nothing, and any later Cls_StdFont member access in Init_MyCompany then throws
        ' inside that method's own Try.
        Try
            If Cls_HColor Is Nothing Then
                Cls_HColor = New CYRIBEXHtmlColor
            End If
            If Cls_StdFont Is Nothing Then
                Cls_StdFont = New NSDSeikyu_Std_Font
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 終了します
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        ' Each helper is disposed and then set to Nothing. A second Dispose call therefore finds
        ' both fields empty and does nothing. After Dispose, StdFont returns Nothing.
        Try
            If Cls_HColor IsNot Nothing Then
                Cls_HColor.Dispose()
                Cls_HColor = Nothing
            End If
            If Cls_StdFont IsNot Nothing Then
                Cls_StdFont.Dispose()
                Cls_StdFont = Nothing
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' 定型フォントクラス
    ''' </summary>
    Public ReadOnly Property StdFont() As NSDSeikyu_Std_Font
        Get
            ' Returns the field itself, the same instance this class disposes. Callers must not
            ' keep using it after Dispose.
            Return Cls_StdFont
        End Get
    End Property

    ''' <summary>
    ''' プリントする項目のすべてを初期化します
    ''' </summary>
    ''' <param name="ClsRef_Info">レイアウトに渡す項目情報</param>
    Public Sub Init_MyCompany(ByRef ClsRef_Info As NSD_Seikyu_LayoutInfo)
        ' An exception thrown while filling the grid is caught here, and the method returns
        ' normally. Cells from the failing one onward are left as ReDim created them, as Nothing,
        ' with a zero style entry.
        Try

            ' ReDim without Preserve discards whatever the arrays held, so calling this method
            ' again resets the whole company block to the defaults below. The first dimension, 0
            ' to 34, gives 35 rows, one for each company item. The second dimension, 0 to 1, gives
            ' the title column and the data column.
            ReDim ClsRef_Info.MyCompany_EntryItems(34, 1)
            ' Holds one style entry per row, indexed the same way as the first dimension of
            ' MyCompany_EntryItems. The layout reads this style to tell title-only rows from
            ' title-and-data rows.
            ReDim ClsRef_Info.Int_MyCompanyItemsStyle(34)
            ' The bounds come from UBound, so the row count stays tied to the ReDim above. The
            ' loop variable is typed as the row enum so that each value can be matched against the
            ' named cases below.
            For i_Index As CYRIBEX_MyCompanyInfo_Index = 0 To UBound(ClsRef_Info.MyCompany_EntryItems, 1)
                ' The inner loop covers both columns of the current row before moving to the next
                ' row. The row case below therefore runs twice per row, once for each column.
                For i_I2index As NSD_Item_Index2Style = 0 To UBound(ClsRef_Info.MyCompany_EntryItems, 2)
                    ' Every cell gets a fresh descriptor before any setting is applied, so no cell
                    ' carries state over from an earlier call.
                    ClsRef_Info.MyCompany_EntryItems(i_Index, i_I2index) = New NSDPPI_Seikyu_ItemInfo
                    With ClsRef_Info.MyCompany_EntryItems(i_Index, i_I2index)
                        ' Printing is off by default. A row case turns it on for both of its cells
                        ' by setting True before its column Select, and a column branch can then
                        ' override one cell. Rows whose case never sets it stay unprinted: Bank4,
                        ' Bank5, Msg3 to Msg10 and After_Msg2 to After_Msg10.
                        .Bln_Print = False
                        ' Marks each cell as a title cell or a data cell by its column alone,
                        ' whatever row it is in.
                        Select Case i_I2index
                            Case NSD_Item_Index2Style.Style_Title
                                .Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_TitleName
                            Case NSD_Item_Index2Style.Style_Data
                                .Int_ItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data
                        End Select
                        ' Applies the row-specific settings. In rows with a column Select, the
                        ' title cell gets fixed text, an X/Y position and a font. The data cell
                        ' gets a date or page format, or nothing at all.
                        Select Case i_Index
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Title
                                ' In a title-only row, only the title cell gets text and a
                                ' position. The data cell gets nothing here and takes the default
                                ' data font at the end of the loop.
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True 'True
                                .Str_ItemName = "請求書文字"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "ご請求書"
                                        ' This heading at X 38 shares row Y 1 with the page number
                                        ' at X 71, so the two print on the same line.
                                        .Sng_Print_X = 38
                                        .Sng_Print_Y = 1
                                        ' The font is assigned with Clone rather than by direct
                                        ' reference to the Cls_StdFont member. Every font
                                        ' assignment in this method follows the same pattern.
                                        .Cls_Font = Cls_StdFont.MS_MINTYOU_18_BOLD.Clone
                                End Select
                                '請求締め
                            Case CYRIBEX_MyCompanyInfo_Index.Index_PrintSimeDay
                                ' In this title-and-data row, the label at X 59 and the value at X
                                ' 67 share row Y 3, so the value prints to the right of its label.
                                ' The issue date below repeats the same layout one row lower, at Y
                                ' 4.
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                                .Bln_Print = True 'True
                                .Str_ItemName = "請求締日"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "請求締日"
                                        .Sng_Print_X = 59
                                        .Sng_Print_Y = 3
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                    Case NSD_Item_Index2Style.Style_Data
                                        ' Bln_DayChange is set together with the date pattern in
                                        ' Str_DayChangeFormat. In .NET custom date formats, yyyy
                                        ' is the four-digit year, and MM and dd are zero-padded
                                        ' two-digit month and day, so month 3 and day 5 appear as
                                        ' 03月05日.
                                        .Bln_DayChange = True
                                        .Str_DayChangeFormat = "yyyy年MM月dd日"
                                        .Sng_Print_X = 67
                                        .Sng_Print_Y = 3
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select
                                '発行日
                            Case CYRIBEX_MyCompanyInfo_Index.Index_PrintDay
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                                .Bln_Print = True 'True
                                .Str_ItemName = "発行日"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "発行日"
                                        .Sng_Print_X = 59
                                        .Sng_Print_Y = 4
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                    Case NSD_Item_Index2Style.Style_Data
                                        ' Uses the same date pattern and the same X 67 as the
                                        ' closing-date value, so the two dates line up in one
                                        ' column.
                                        .Bln_DayChange = True
                                        .Str_DayChangeFormat = "yyyy年MM月dd日"
                                        .Sng_Print_X = 67
                                        .Sng_Print_Y = 4
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select
                                '頁No
                            Case CYRIBEX_MyCompanyInfo_Index.Index_PageNo
                                ' This row is marked title-and-data, yet only its data cell
                                ' prints. The row level sets Bln_Print True, and the title branch
                                ' then turns it back off.
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleAndData
                                .Bln_Print = True 'True
                                .Str_ItemName = "頁番号"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Title
                                        ' The title cell gets no text or position. It only
                                        ' receives the default title font at the end of the loop.
                                        .Bln_Print = False
                                    Case NSD_Item_Index2Style.Style_Data
                                        ' In .NET composite formatting, {0,3} right-aligns the
                                        ' first argument in a field three characters wide. Page 7
                                        ' becomes 頁№ followed by two spaces and 7, and page 123
                                        ' fills the field exactly. Wider values are not cut off.
                                        .Str_ChangeFormat = "頁№ {0,3}"
                                        .Sng_Print_X = 71
                                        .Sng_Print_Y = 1
                                        .Cls_Font = Cls_StdFont.MS_MINTYOU_11_UNDERLINE.Clone
                                End Select
                                '郵便番号 
                            Case CYRIBEX_MyCompanyInfo_Index.Index_ZipCode
                                ' The company's fixed details print as title-only text in one
                                ' column at X 59, one per row: zip code at Y 6, address at 7, name
                                ' at 8, registration number at 9. TEL and FAX move right to X 65,
                                ' at Y 10 and 11.
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True 'True
                                .Str_ItemName = "郵便番号"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        ' The whole text, label included, is fixed in Str_FixData.
                                        ' A title-only row prints this string as it stands and
                                        ' reads no data value.
                                        .Str_FixData = "〒 000-0000"
                                        .Sng_Print_X = 59
                                        .Sng_Print_Y = 6
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select
                                '住所 
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Address
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True
                                .Str_ItemName = "住所"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "東京都見本区架空町1-2-3"
                                        .Sng_Print_X = 59
                                        .Sng_Print_Y = 7
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select
                                '名前 
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Name
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True 'True
                                .Str_ItemName = "名前"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "サンプル商事"
                                        .Sng_Print_X = 59
                                        .Sng_Print_Y = 8
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select
                                '電話番号
                            Case CYRIBEX_MyCompanyInfo_Index.Index_TEL
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True 'True
                                .Str_ItemName = "電話番号"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "TEL:000-000-0000"
                                        .Sng_Print_X = 65
                                        .Sng_Print_Y = 10
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select
                                'ファックス番号
                            Case CYRIBEX_MyCompanyInfo_Index.Index_FAX
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True 'True
                                .Str_ItemName = "FAX番号"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "FAX:xxx-xxx-xxxx"
                                        .Sng_Print_X = 65
                                        .Sng_Print_Y = 11
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select

                                '取引銀行1
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Bank1
                                ' Bank1 prints at X 48, Y 13.5, as the leftmost text of the bank
                                ' lines. Bank2 and Bank3 stack to its right at X 58, on Y 13.5 and
                                ' 14.5.
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True 'True
                                .Str_ItemName = "取引銀行1"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "取引先銀行"
                                        .Sng_Print_X = 48
                                        .Sng_Print_Y = 13.5
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select
                                '取引銀行2
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Bank2
                                ' Bank2 shares Bank1's row Y 13.5, starting 10 units further
                                ' right.
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True
                                .Str_ItemName = "取引銀行2"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "銀行名　口座種類　口座番号"
                                        .Sng_Print_X = 58
                                        .Sng_Print_Y = 13.5
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select

                            ' Bank3 keeps Bank2's X 58 one row lower at Y 14.5, so the second
                            ' account lines up under the first.
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Bank3
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True
                                .Str_ItemName = "取引銀行3"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "銀行名　口座種類　口座番号"
                                        .Sng_Print_X = 58
                                        .Sng_Print_Y = 14.5
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select
                            ' Bank4 and Bank5 get a name and fixed text, but no position and no
                            ' Bln_Print, so both stay off. Their fonts come from the defaults at
                            ' the end of the loop.
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Bank4
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "取引銀行4"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "　　　　　　銀行名　口座種類　口座番号"
                                End Select
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Bank5
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "取引銀行5"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "　　　　　　銀行名　口座種類　口座番号"
                                End Select

                                'メッセージ１
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg1
                                ' Msg1 and Msg2 print at X 9 on Y 13.5 and 14.5. These are the
                                ' same rows as the bank lines, further to the left.
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True 'True
                                .Str_ItemName = "メッセージ1(1枚目)"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "毎度ありがとうございます｡"
                                        ' Msg1 and Msg2 share X 9, so the two sentences align as
                                        ' one left-justified block.
                                        .Sng_Print_X = 9
                                        .Sng_Print_Y = 13.5
                                        .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                End Select
                                'メッセージ2
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg2
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True
                                .Str_ItemName = "メッセージ2(1枚目)"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        .Str_FixData = "下記の通り御請求申し上げます｡"
                                        .Sng_Print_X = 9
                                        .Sng_Print_Y = 14.5
                                        .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                End Select
                                'メッセージ3
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg3
                                ' Msg3 to Msg10 receive only a name. Both of their cells keep
                                ' Bln_Print False, with no text or position and the default fonts.
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ3(1枚目)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg4
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ4(1枚目)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg5
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ5(1枚目)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg6
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ6(1枚目)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg7
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ7(1枚目)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg8
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ8(1枚目)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg9
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ9(1枚目)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_Msg10
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ10(1枚目)"

                            ' After_Msg1 is the only After_Msg row that is enabled. It prints at X
                            ' 10, Y 19.5, below every other company item set here.
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg1
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Bln_Print = True
                                .Str_ItemName = "メッセージ1(2枚目以降)"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        ' The text, asterisks and spaces included, is stored and
                                        ' positioned as one fixed string. Any change to its length
                                        ' changes how far it extends to the right of X 10.
                                        .Str_FixData = "*******************    請求金額は1頁目に表示しています。          *******************"
                                        .Sng_Print_X = 10
                                        .Sng_Print_Y = 19.5
                                        .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                                End Select
                            ' After_Msg2 to After_Msg10 mirror Msg3 to Msg10. They get a name
                            ' only, stay unprinted, and take the default fonts.
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg2
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ2(2枚目以降)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg3
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ3(2枚目以降)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg4
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ4(2枚目以降)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg5
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ5(2枚目以降)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg6
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ6(2枚目以降)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg7
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ7(2枚目以降)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg8
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ8(2枚目以降)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg9
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ9(2枚目以降)"
                            Case CYRIBEX_MyCompanyInfo_Index.Index_After_Msg10
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "メッセージ10(2枚目以降)"

                                '登録番号 
                            Case CYRIBEX_MyCompanyInfo_Index.Index_RegistrationNumber
                                ' This row sets Bln_Print inside the title branch rather than at
                                ' row level. Only the title cell prints, and the data cell keeps
                                ' False.
                                ClsRef_Info.Int_MyCompanyItemsStyle(i_Index) = NSD_Seikyu_LayoutInfo.NSD_ItemUsed_Style.Style_TitleOnly
                                .Str_ItemName = "登録番号"
                                Select Case i_I2index
                                    Case NSD_Item_Index2Style.Style_Data
                                        '表示しない')
                                    Case NSD_Item_Index2Style.Style_Title
                                        ' This True applies to the title cell alone, because it is
                                        ' set inside the title branch.
                                        .Bln_Print = True
                                        .Str_FixData = "登録番号　T1234567890123"
                                        .Sng_Print_X = 59
                                        .Sng_Print_Y = 9
                                        .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                End Select
                        End Select
                        ' This is the fallback for any cell whose Cls_Font is still Nothing after
                        ' its row case. Examples are the data cells of title-only rows, the
                        ' page-number title, Bank4 and Bank5, and the message rows without
                        ' settings. It runs for all 70 cells, so every cell ends with a font,
                        ' printed or not.
                        If .Cls_Font Is Nothing Then
                            Select Case i_I2index
                                Case NSD_Item_Index2Style.Style_Title
                                    ' Unset title cells get MS_GOSIKKU_11, the font most of the
                                    ' printed titles above already use.
                                    .Cls_Font = Cls_StdFont.MS_GOSIKKU_11.Clone
                                Case NSD_Item_Index2Style.Style_Data
                                    ' Unset data cells get MS_MINTYOU_11 instead, so the default
                                    ' depends on the column and not on the row.
                                    .Cls_Font = Cls_StdFont.MS_MINTYOU_11.Clone
                            End Select
                        End If
                    End With
                Next
            Next


        Catch ex As Exception

        End Try
    End Sub

End Class
