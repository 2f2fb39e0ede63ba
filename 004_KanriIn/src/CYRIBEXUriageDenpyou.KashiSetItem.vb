' Lays out, for a printer layer, where each field of a sales slip is printed, how wide it is, how
' it is aligned, and what sample text it shows. CYRIBEXUriage_Kagu holds only two enums, a
' per-pass state class and a sample-data method. CYRIBEXUriage_Kashi builds a settings object in
' its constructor and then answers one field index at a time through Set_Item, reusing or creating
' the caller's NSDPPI_ItemInfo. PrintStateMaxIndex reports 68, the highest index Set_Item accepts,
' and indices 0, 25, 44 and 66 return group headings rather than printable data. The properties
' and Set_Item all read through Cls_Item, so it must be built before they are used, and Dispose
' releases it.
Imports SyneLin

Partial Public Class CYRIBEXUriageDenpyou
    Implements ICloneable

#Region "CYRIBEXUriage_Kagu 販売伝票(家具  )クラス"
    Partial Public Class CYRIBEXUriage_Kagu
        Implements IDisposable

        ''' <summary>
        ''' Ordinal positions for one print pass: four group markers (HeaderInfo, MeisaiInfo,
        ''' FooterInfo, OtherInfo), each followed by its fields, numbered from 0 with no gaps.
        ''' Counting the markers, there are 13 header members, 14 detail, 10 footer and 3 other,
        ''' which is 40 values, so Other_SeikyuDay and MaxIndex are 39. Set_Item in
        ''' CYRIBEXUriage_Kashi takes a plain Integer and uses its own numbering, with markers at 0,
        ''' 25, 44 and 66, so these names do not map onto its cases.
        ''' </summary>
        Public Enum CYRIBEX_UriageDenpyou_Data_PrintState_Index
            HeaderInfo  'ヘッダー情報
            Header_TokuisakiNo  ’PAGE=1
            Header_TokuisakiName    ’PAGE=2
            Header_EigyousyoCode
            Header_EigyousyoName
            Header_TorihikiKbn
            Header_OderNo
            Header_OderName
            Header_TorihikisakiCode
            Header_TorihikisakiName
            Header_MeisaiBikouName
            Header_HakouYMD ’PAGE=3
            Header_DenpyouNo
            '明細情報
            MeisaiInfo
            Meisai_GoodsNo   ’PAGE=4
            Meisai_GoodsName
            Meisai_Kikaku
            Meisai_TeiseiSuu
            Meisai_Suu
            Meisai_Hikiai
            Meisai_GenkaTanka
            Meisai_TeiseiGenkaKin
            Meisai_GenkaKin
            Meisai_BaikaTanka
            Meisai_TeiseiBaikaKin
            Meisai_BaikaKin
            Meisai_MeisaiBikou
            'フッター情報
            FooterInfo
            Footer_Tekiyo1
            Footer_Tekiyo2
            Footer_TotalSuu
            Footer_TeiseiTotalSuu
            Footer_TotalGenkaKin
            Footer_TeiseiTotalGenkaKin
            Footer_TotalBaikaKin
            Footer_TeiseiTotalBaikaKin
            Footer_JyuryouYMD
            'その他情報
            OtherInfo   ’PAGE=0
            Other_JisyaDenpyouNo
            Other_SeikyuDay
            '----
            StartIndex = CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
            MaxIndex = CYRIBEX_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
        End Enum

        ''' <summary>
        ''' D_Kagu is the only member and has the implicit value 0, which is the value Set_Item
        ''' tests on IntCls_DenpyouStyleNo to fix the detail row count.
        ''' </summary>
        Public Enum CYRIBEX_DenpyouStyleNo
            D_Kagu
        End Enum

        ''' <summary>
        ''' Scratch state carried through one slip print: the current item position, the header
        ''' record and detail record array, the layout, the calculation info and the run flags.
        ''' Fields that New does not assign keep the language default, Nothing or zero.
        ''' </summary>
        Private Class CYRIBEX_DATA_VALUE_INFO

            '明細繰り返し情報
            Friend Bln_Exit As Boolean
            Friend Bln_NotDataSet As Boolean
            Friend Int_ItemIndex As CYRIBEX_UriageDenpyou_Data_PrintState_Index
            Friend Cls_HeaderData As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Header_Kagu_Info
            ''' <summary>
            ''' One element per detail row. New leaves this array Nothing, so it must be assigned
            ''' before any row is indexed.
            ''' </summary>
            Friend Cls_MeisaiData() As CYRIBEXSystemTable.CYRIBEXTbl_Uriage_Meisai_Kagu_Info
            Friend Cls_PPI As CYRIBEXPrinterPrintInfo.CYRIBEX_P_LayoutInfo
            Friend Bln_SampleDataSet As Boolean
            Friend Bln_Preview As Boolean
            Friend Int_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.CYRIBEX_D_CSV_FILE_CUSTOMERNAME_STYLE
            Friend Int_MyIndex As CYRIBEX_DenpyoDataInfo.CYRIBEX_EXCLUSIVE_DENPYOU_STYLE_NO
            Friend Cls_CalcInfo As CYRIBEXSystemTable.CYRIBEXCalcPrintInfo
            Friend Str_TeiseiSuu() As String
            Friend Bln_Total_Suuryou_StrikethroughLine As Boolean 'footer の総数の取消線
            Friend Bln_Total_GenkaKin_StrikethroughLine As Boolean 'footer の原価金額の取消線
            Friend Bln_Total_BykaKin_StrikethroughLine As Boolean 'footer の売価金額の取消線

            '//////////////////////////////////////////////////////////////////////////////////////////
            '----- 家具  ----
            '//////////////////////////////////////////////////////////////////////////////////////////

            Friend Cls_PrintInfo As CYRIBEXOneItemPrintInfo
            Friend OneDate As CYRIBEXDate

            ''' <summary>
            ''' Sets every Boolean field to False and Int_ItemIndex to HeaderInfo, so a pass starts
            ''' at the first group. It does not assign the header, detail, layout, calculation,
            ''' customer-style or index fields.
            ''' </summary>
            Public Sub New()
                Bln_Exit = False
                Bln_NotDataSet = False
                Int_ItemIndex = CYRIBEX_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                Bln_SampleDataSet = False
                Bln_Preview = False
                Str_TeiseiSuu = Nothing
                Bln_Total_Suuryou_StrikethroughLine = False
                Bln_Total_GenkaKin_StrikethroughLine = False
                Bln_Total_BykaKin_StrikethroughLine = False

                Cls_PrintInfo = Nothing
                OneDate = Nothing
            End Sub
        End Class

        ''' <summary>
        ''' Branches on the item header style, but no arm assigns Str_Rtn and
        ''' IntVal_HeaderStyleCtrlIndex is not read, so the result is Nothing for every input. The
        ''' Try only stops exceptions from leaving the method.
        ''' </summary>
        Public Function GetSampleData(ByVal IntVal_HeaderStyle As CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_HEADER_STYLE,
                                IntVal_HeaderStyleCtrlIndex As Integer) As String

            Dim Str_Rtn As String = Nothing

            Try

                Select Case IntVal_HeaderStyle
                    Case CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                    Case CYRIBEX_DenpyoDataInfo.CYRIBEX_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select


            Catch ex As Exception

            End Try
            Return Str_Rtn
        End Function

    End Class
#End Region

#Region "CYRIBEXUriage_Kashi 販売伝票(仮)クラス"
    Partial Public Class CYRIBEXUriage_Kashi
        Implements IDisposable

        ''' <summary>
        ''' Passed as the third argument when CYRIBEXUriageItemInfo is built in New, together with
        ''' the Kashi slip style and header kind.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "Kashi"

        ''' <summary>
        ''' Settings object that every property and Set_Item read through. It is created in New and
        ''' released in Dispose. Reading a property while it is Nothing raises
        ''' NullReferenceException, and inside Set_Item that turns into a False result.
        ''' </summary>
        Private Cls_Item As CYRIBEXUriageItemInfo = Nothing
        ''' <summary>
        ''' Second slip object created in New. Dispose clears this reference but does not dispose
        ''' the object.
        ''' </summary>
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou = Nothing
        Private IntCls_StyleNo As Integer = 0

        '顧客情報
        Private IntCls_CustomerTableFileNoList() As CYRIBEXDataFile.NSD_FILE_NO = Nothing
        Private IntCls_CustomerLinkDataIDInfo() As Integer = Nothing
        ''' <summary>
        ''' Starts at -1, which is not a valid array position, so any code that indexes with it has
        ''' to handle that value first.
        ''' </summary>
        Private IntCls_CustomerMainIndex As Integer = -1

        ''' <summary>
        ''' Builds the settings object, then the slip object, then calls Init_CustomerInfo, in that
        ''' order. Exceptions are swallowed, so a failure at any step still returns an instance
        ''' whose later fields keep their initial values. If the first step fails, Cls_Item stays
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            Try

                Cls_Item = New CYRIBEXUriageDenpyou.CYRIBEXUriageItemInfo(
                            CYRIBEXUriageDenpyou.CYRIBEXUriage_D_Style.Style_D_Kashi,
                            CYRIBEX_DenpyoDataInfo.CYRIBEX_DENPYOU_HEADER_KIND.D_Kashi,
                            StrCstCls_MyName)

                Cls_UriageDenpyou = New CYRIBEXUriageDenpyou()

                '顧客情報
                Call Init_CustomerInfo()

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Disposes the settings object and clears both references. Because the references are
        ''' cleared, a second call skips them. The whole body is inside Try, so an error while
        ''' disposing is swallowed and not passed to the caller.
        ''' </summary>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            Try
                If Not (Cls_Item Is Nothing) Then
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If
                If Not (Cls_UriageDenpyou Is Nothing) Then
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub

        '--------------------------------------------------------------------------------
        '
        '   機能:   グループNo(顧客グループ)プロパティ
        '   引数:   I/  IntVal := 値
        '   戻値:   O/  := (Integer) グループNo
        '
        '--------------------------------------------------------------------------------
        Public Property GroupNo As Integer
            Get
                ' Returns only the stored number; the group item looked up by the setter is not
                ' consulted here.
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(value As Integer)
                ' The number is stored before the lookup below runs. If that lookup throws, the
                ' item keeps the new number paired with the previous group item.
                Cls_Item.IntCls_GroupNo = value
                ' Looks up the group details in the shared customer group table by this same
                ' number, so that IntCls_GroupNo and Cls_GroupItem change together whenever the
                ' setter is used.
                Cls_Item.Cls_GroupItem = Mdl_Common.ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property

        '--------------------------------------------------------------------------------
        '
        '   機能:   プリンター情報格納フォルダ名称プロパティ
        '   引数:   I/  StrVal := 値
        '   戻値:   O/  := (String) 格納フォルダ名
        '
        '--------------------------------------------------------------------------------
        Public Property PrinterInformationFolder As String
            Get
                ' Passes straight through to the printer info held by Cls_Item. Nothing is cached
                ' here, so a value written to that object elsewhere is seen immediately.
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property

        '--------------------------------------------------------------------------------
        '
        '   機能:   伝票読み取り定型情報格納フォルダ名称プロパティ
        '   引数:   I/  StrVal := 値
        '   戻値:   O/  := (String) 格納フォルダ名
        '
        '--------------------------------------------------------------------------------
        Public Property DenpyoReadStructureInformationFolder As String
            Get
                ' Reads StdInformationFolder, the same member the setter writes.
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property

        'デフォルトの場合
        Public ReadOnly Property PrintStateMaxIndex As Integer
            Get
                ' 68 equals the last Case in Set_Item, so valid indices run from 0 to 68, and 69
                ' or above makes Set_Item return False. A new field needs a new Case and a
                ' matching increase of this number.
                Return 68
            End Get
        End Property
        ''' <summary>
        ''' Fills ClsRef_Item with the layout for one field index: position, width or fixed digit
        ''' count, alignments, row count, repeat count for detail rows, before and after strings,
        ''' date format and sample text. Each Case sets only what differs from the defaults declared
        ''' below, and the With block after the Select copies every local into the item. As a
        ''' result, even an index that sets nothing overwrites all of the listed fields. Returns
        ''' False for an index outside 0 to 68.
        ''' </summary>
        Public Function Set_Item(ByVal IntVal_Index As Integer,
                                 ByRef ClsRef_Item As CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean

            Dim Bln_Rtn As Boolean = True

            ' Any exception inside is caught and makes the return value False, and ClsRef_Item
            ' may be left partly filled.
            Try
                ' Defaults for any Case that does not override them: printed, data style,
                ' width-based horizontal layout, left and top alignment, one row, one repeat, and
                ' no offsets or corrections.
                Dim Bln_Print As Boolean = True
                Dim Str_ItemName As String = Nothing
                Dim Int_Style As CYRIBEXClass.NSD_PrintOutItem_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data
                Dim Sng_Print_X As Single = 0
                Dim Sng_Print_Y As Single = 0
                ' Style_Width lays a field out by Sng_Print_Width_Count and Int_Print_Width_Align.
                ' Cases that switch to Style_FixInputCount use Int_Print_FixCount,
                ' Int_Print_FixCount_Align and Sng_Print_Width_Space instead, and none of them
                ' sets a width count, so it stays 0.
                Dim Int_HorizontalSetting As CYRIBEXClass.NSD_Print_Horizontal_Setting_Style = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                Dim Sng_Print_Width_Count As Single = 0
                Dim Int_Print_Width_Align As CYRIBEXClass.NSD_HorizontalAlignment = CYRIBEXClass.NSD_HorizontalAlignment.Left
                Dim Int_Print_FixCount As Integer = 0
                Dim Int_Print_FixCount_Align As CYRIBEXClass.NSD_HorizontalAlignment = CYRIBEXClass.NSD_HorizontalAlignment.Left
                Dim Int_HorizontalMaxCount As Integer = 0
                Dim Sng_Print_Width_Space As Single = 0
                Dim Sng_Print_Row_Count As Single = 1
                Dim Int_Print_Row_Align As CYRIBEXClass.NSD_VerticalAlignment = CYRIBEXClass.NSD_VerticalAlignment.Top
                Dim Int_VerticalMaxCount As Integer = 0
                Dim Sng_AddX As Single = 0
                Dim Sng_AddY As Single = 0
                Dim Cls_Font As CYRIBEXClass.NSD_FontInfo.NSDFontInfo = Nothing
                ' One slot unless the field repeats per detail row. This value sizes the three
                ' arrays made by ReDim at the end and becomes Int_MaxPrintDataCount.
                Dim Int_DataMaxCount As Integer = 1
                Dim Str_SampleData As String = Nothing
                Dim Int_SampleDataStyle As CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle = CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
                Dim Sng_Print_Hosei_X As Single = 0 '補正:X軸
                Dim Sng_Print_Hosei_Y As Single = 0 '補正:Y軸
                Dim Str_AddBeforeString As String = Nothing '追記:前文字列(省略可)
                Dim Str_AddAfterString As String = Nothing '追記:後文字列(省略可)
                ' Bln_DayChange marks a date field. Str_DayChangeFormat holds its format, which
                ' may contain literal text, as in case 42. It is typed Object, but every case
                ' assigns it a String.
                Dim Bln_DayChange As Boolean = False
                Dim Str_DayChangeFormat As Object = Nothing

                '0件の条件付書式の枠(フィールド)対応
                Dim ArrayMaxMeisaiCount As Integer
                ' Detail fields repeat once per slip row. The count normally comes from the item
                ' settings, but style 0 (D_Kagu, the only member of CYRIBEX_DenpyouStyleNo) fixes
                ' it at 6 whatever IntCls_MaxMeisaiCount holds.
                ArrayMaxMeisaiCount = Cls_Item.IntCls_MaxMeisaiCount
                ' Only the value 0 is tested. Any other style keeps the count from the item
                ' settings. A count of 0 gives the detail fields zero-length arrays, because ReDim
                ' with an upper bound of -1 is allowed. A count below 0 makes ReDim throw, which
                ' ends in a False return.
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    Case 0 'D_Kagu 販売伝票(家具  )
                        ArrayMaxMeisaiCount = 6
                End Select

                ' Cases 1 to 24 are header fields, 26 to 43 detail fields, 45 to 65 footer fields,
                ' and 67 and 68 other fields. The group markers are at 0, 25, 44 and 66.
                Select Case IntVal_Index

                    '-------------------------------------------------------
                    '       ヘッダ項目の設定
                    '-------------------------------------------------------
                    Case 0 'ヘッダー情報
                        ' Marker entry: not printed, styled as a name, with no position or sample,
                        ' so it only labels a group. Cases 25, 44 and 66 follow the same pattern
                        ' with their own headings.
                        Bln_Print = False
                        Int_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        Str_ItemName = "ヘッダー情報"

                    Case 1
                        ' Header identity fields come in groups of number, name and code. The
                        ' number is at X 11 with width 8, and the sample TNo99999 has exactly 8
                        ' characters.
                        Str_ItemName = "得意先№"
                        Sng_Print_X = 11
                        Sng_Print_Y = 4
                        Str_SampleData = "TNo99999"
                        Sng_Print_Width_Count = 8

                    Case 2
                        Str_ItemName = "得意先名"
                        Sng_Print_X = 20
                        Sng_Print_Y = 4
                        Str_SampleData = "* -------- 得意先名 -------- *"
                        Sng_Print_Width_Count = 30

                    ' In these numbers the name spans X 20 plus width 30, which reaches 50 and is
                    ' past X 45. The code therefore sits one row lower, at Y 5 against the name's
                    ' Y 4. Cases 6 and 12 follow the same one-row-lower pattern against Y 2 and Y
                    ' 6.
                    Case 3
                        Str_ItemName = "得意先eコード"
                        Sng_Print_X = 45
                        Sng_Print_Y = 5
                        Str_SampleData = "*TECode*"
                        Sng_Print_Width_Count = 8

                    Case 4
                        Str_ItemName = "請求先№"
                        Sng_Print_X = 11
                        Sng_Print_Y = 2
                        Str_SampleData = "SNo99999"
                        Sng_Print_Width_Count = 8

                    Case 5
                        Str_ItemName = "請求先名"
                        Sng_Print_X = 20
                        Sng_Print_Y = 2
                        Str_SampleData = "* -------- 請求先名 -------- *"
                        Sng_Print_Width_Count = 30

                    Case 6
                        Str_ItemName = "請求先eコード"
                        Sng_Print_X = 45
                        Sng_Print_Y = 3
                        Str_SampleData = "*SECode*"
                        Sng_Print_Width_Count = 8

                    Case 7
                        Str_ItemName = "三次店№"
                        Sng_Print_X = 11
                        Sng_Print_Y = 3
                        Str_SampleData = "3No99999"
                        Sng_Print_Width_Count = 8

                    Case 8
                        Str_ItemName = "三次店名"
                        Sng_Print_X = 20
                        Sng_Print_Y = 3
                        Str_SampleData = "*- 三次店名 -*"
                        Sng_Print_Width_Count = 15

                    ' Here the name at X 20 with width 15 ends at 35, so the code moves left to X
                    ' 36 and stays on the name's row, Y 3. Case 17 does the same beside case 16's
                    ' name, which runs from X 26 with width 9 to 35.
                    Case 9
                        Str_ItemName = "三次店eコード"
                        Sng_Print_X = 36
                        Sng_Print_Y = 3
                        Str_SampleData = "*3ECode*"
                        Sng_Print_Width_Count = 8

                    Case 10
                        Str_ItemName = "お届先№"
                        Sng_Print_X = 11
                        Sng_Print_Y = 6
                        Str_SampleData = "ONo99999"
                        Sng_Print_Width_Count = 8

                    Case 11
                        Str_ItemName = "お届先名"
                        Sng_Print_X = 20
                        Sng_Print_Y = 6
                        Str_SampleData = "* -------- お届先名 -------- *"
                        Sng_Print_Width_Count = 30

                    Case 12
                        Str_ItemName = "お届先eコード"
                        Sng_Print_X = 45
                        Sng_Print_Y = 7
                        Str_SampleData = "*OECode*"
                        Sng_Print_Width_Count = 8

                    Case 13
                        Str_ItemName = "お届先住所"
                        Sng_Print_X = 15
                        Sng_Print_Y = 8
                        Str_SampleData = "*---------------------- お届先住所 ----------------------*"
                        Sng_Print_Width_Count = 59

                    Case 14
                        ' The width of 14 equals the length of the sample 000-(000)-0000: three
                        ' digits, a hyphen, a bracketed three digits, a hyphen and four digits.
                        Str_ItemName = "お届先電話番号"
                        Sng_Print_X = 74
                        Sng_Print_Y = 7
                        Str_SampleData = "000-(000)-0000"
                        Sng_Print_Width_Count = 14

                    Case 15
                        Str_ItemName = "チェーン店№"
                        Sng_Print_X = 11
                        Sng_Print_Y = 7
                        Str_SampleData = "CNo99999"
                        Sng_Print_Width_Count = 8

                    Case 16
                        Str_ItemName = "チェーン店名"
                        Sng_Print_X = 26
                        Sng_Print_Y = 7
                        Str_SampleData = "*ﾁｪｰﾝ店名"
                        Sng_Print_Width_Count = 9

                    Case 17
                        Str_ItemName = "チェーン店eコード"
                        Sng_Print_X = 36
                        Sng_Print_Y = 7
                        Str_SampleData = "*CECode*"
                        Sng_Print_Width_Count = 8

                    Case 18
                        ' The right-hand header block uses fractional positions. Cases 18, 20, 21
                        ' and 22 share Y 4.7, cases 23 and 24 share Y 6.7, and case 19 starts
                        ' higher at Y 0.6 because it spans three rows.
                        Str_ItemName = "取引先コード" '卸先コード
                        Sng_Print_X = 74.5
                        Sng_Print_Y = 4.7
                        Str_SampleData = "99999"
                        Sng_Print_Width_Count = 5
                    Case 19
                        Str_ItemName = "取引先名" '卸先名
                        Sng_Print_X = 74.5
                        Sng_Print_Y = 0.6
                        ' The comma-separated sample has three parts, matching Sng_Print_Row_Count
                        ' 3. Cases 29, 37, 53 and 54 keep the same match with 2, 2, 2 and 3 parts,
                        ' so a row count and its sample part count have to change together.
                        Str_SampleData = Cls_Item.Cls_CYRIBEXString.CYRIBEXJoin(
                                                "* ---------- 取引先名(1) ----------- *," &
                                                "* ---------- 取引先名(2) ----------- *," &
                                                "* ---------- 取引先名(3) ----------- *",
                                                vbCrLf)
                        Sng_Print_Row_Count = 3
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 38

                    Case 20
                        Str_ItemName = "メーカーコード"
                        Sng_Print_X = 81
                        Sng_Print_Y = 4.7
                        Str_SampleData = "*MakerCode"
                        Sng_Print_Width_Count = 10
                    Case 21
                        Str_ItemName = "仕入年月日"
                        Sng_Print_X = 92
                        Sng_Print_Y = 4.7
                        Str_SampleData = "9999.99.99"
                        Sng_Print_Width_Count = 10
                        ' Date fields pair Bln_DayChange with a format whose shape the sample
                        ' copies character for character. Here yyyy.MM.dd is matched by
                        ' 9999.99.99; case 27 pairs yyMMdd with 999999, and case 46 pairs yy.MM.dd
                        ' with 99.99.99.
                        Bln_DayChange = True
                        Str_DayChangeFormat = "yyyy.MM.dd"
                    Case 22
                        Str_ItemName = "仕入先伝票№"
                        Sng_Print_X = 103
                        Sng_Print_Y = 4.7
                        Str_SampleData = "9999999999"
                        Sng_Print_Width_Count = 10
                    Case 23
                        Str_ItemName = "卸年月日"
                        Sng_Print_X = 92
                        Sng_Print_Y = 6.7
                        Str_SampleData = "9999.99.99"
                        Sng_Print_Width_Count = 10
                        Bln_DayChange = True
                        Str_DayChangeFormat = "yyyy.MM.dd"
                    Case 24
                        Str_ItemName = "卸伝票№"
                        Sng_Print_X = 103
                        Sng_Print_Y = 6.7
                        Str_SampleData = "9999999999"
                        Sng_Print_Width_Count = 10

                    Case 25 'CYRIBEX_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                        Bln_Print = False
                        Int_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        Str_ItemName = "明細情報"

                    Case 26
                        Str_ItemName = "商品№"
                        Sng_Print_X = 11
                        Sng_Print_Y = 11
                        Str_SampleData = "99999"
                        Sng_Print_Width_Count = 7
                        ' Each detail field repeats ArrayMaxMeisaiCount times, with Sng_AddY 2
                        ' between repeats. For style 0 that is 6 repeats, so from Y 11 the rows
                        ' fall on 11, 13, 15, 17, 19 and 21. Fields that start at Y 12 end on 22,
                        ' which is just above the footer totals at Y 22.8.
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 27
                        Str_ItemName = "卸最新在庫日付"
                        Sng_Print_X = 33
                        Sng_Print_Y = 11
                        Str_SampleData = "999999"
                        Sng_Print_Width_Count = 10
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2
                        Bln_DayChange = True
                        Str_DayChangeFormat = "yyMMdd"

                    Case 28
                        Str_ItemName = "品名"
                        Sng_Print_X = 18
                        Sng_Print_Y = 12
                        Str_SampleData = "* -------- 品名 ------- *"
                        Sng_Print_Width_Count = 25
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 29
                        Str_ItemName = "共通コード"
                        ' X 42.5 plus width 10 reaches 52.5, the X where cases 30 and 31 begin.
                        Sng_Print_X = 42.5
                        Sng_Print_Y = 11
                        Str_SampleData = Cls_Item.Cls_CYRIBEXString.CYRIBEXJoin(
                                                "*-共通(1)*," &
                                                "*-共通(2)*",
                                                vbCrLf)
                        Sng_Print_Row_Count = 2
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 10
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 30
                        Str_ItemName = "荷合入数内容"
                        Sng_Print_X = 52.5
                        Sng_Print_Y = 11
                        Str_SampleData = "荷合内容"
                        Sng_Print_Width_Count = 8
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2
                        ' The parentheses come from the before and after strings, so they are not
                        ' part of the sample text and are added around whatever value fills the
                        ' field.
                        Str_AddBeforeString = "("
                        Str_AddAfterString = ")"

                    Case 31
                        Str_ItemName = "商品入数内容"
                        Sng_Print_X = 52.5
                        Sng_Print_Y = 12
                        Str_SampleData = "商品内容"
                        Sng_Print_Width_Count = 8
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 32
                        Str_ItemName = "荷合梱包"
                        Sng_Print_X = 60       '定数
                        Sng_Print_Y = 11
                        Str_SampleData = "99999"
                        ' Cases 32 and 33 share X 60 on rows 11 and 12, and cases 34 and 35 share
                        ' X 65 in the same way. The upper field is width-based, right-aligned,
                        ' capped at 5 by Int_HorizontalMaxCount and bottom-aligned. The lower
                        ' field is a fixed 5-digit count. The upper fields are bracketed with ( )
                        ' here and < > in case 34.
                        Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Count = 5
                        Int_HorizontalMaxCount = 5
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2
                        Str_AddBeforeString = "(" '追記[前文字列] 
                        Str_AddAfterString = ")" '追記[後文字列] 

                    Case 33
                        Str_ItemName = "ケース数"
                        Sng_Print_X = 60       '定数
                        Sng_Print_Y = 12
                        Str_SampleData = "99999"
                        ' In the fixed-count cases, Int_Print_FixCount equals the sample's digit
                        ' count: 5 here, 7 for case 36, 8 for cases 38 and 40, and 9 for cases 39
                        ' and 41. Each pairs it with right alignment and Sng_Print_Width_Space 1.
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 5
                        Sng_Print_Width_Space = 1
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 34
                        Str_ItemName = "荷合端数"
                        Sng_Print_X = 65        '定数
                        Sng_Print_Y = 11
                        Str_SampleData = "99999"
                        Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Count = 5
                        Int_HorizontalMaxCount = 5
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2
                        Str_AddBeforeString = "<" '追記[前文字列] 
                        Str_AddAfterString = ">" '追記[後文字列] 

                    Case 35
                        Str_ItemName = "ボール数"
                        Sng_Print_X = 65        '定数
                        Sng_Print_Y = 12
                        Str_SampleData = "99999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 5
                        Sng_Print_Width_Space = 1
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 36
                        Str_ItemName = "バラ総数"
                        ' X 70 with 7 digits. The footer total in case 59 reuses X 70 and 7
                        ' digits, so its column lines up with this one.
                        Sng_Print_X = 70        '定数
                        Sng_Print_Y = 12
                        Str_SampleData = "9999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 7
                        Sng_Print_Width_Space = 1
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 37
                        Str_ItemName = "引合"
                        Sng_Print_X = 77
                        Sng_Print_Y = 11
                        Str_SampleData = Cls_Item.Cls_CYRIBEXString.CYRIBEXJoin(
                                                "*1,*2",
                                                vbCrLf)
                        ' Two rows two units wide, centred vertically, matching the two-part
                        ' sample.
                        Sng_Print_Row_Count = 2
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 2
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 38
                        Str_ItemName = "税別単価"
                        Sng_Print_X = 79
                        Sng_Print_Y = 12
                        Str_SampleData = "99999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 8
                        Sng_Print_Width_Space = 1
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 39
                        Str_ItemName = "税別金額"
                        Sng_Print_X = 87
                        Sng_Print_Y = 12
                        Str_SampleData = "999999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 40
                        Str_ItemName = "売価単価"
                        Sng_Print_X = 96
                        Sng_Print_Y = 11
                        Str_SampleData = "99999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 8
                        Sng_Print_Width_Space = 1
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 41
                        Str_ItemName = "正味金額"
                        Sng_Print_X = 104
                        Sng_Print_Y = 11
                        Str_SampleData = "999999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                    Case 42
                        Str_ItemName = "賞味期限"
                        Sng_Print_X = 106
                        Sng_Print_Y = 12
                        Str_SampleData = "賞 9999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        ' Fixed count of 10 without Width_Space or a right alignment, so the count
                        ' alignment stays at the Left default. The format carries a literal prefix
                        ' before yyMM, and the sample shows the same prefix before four digits.
                        Int_Print_FixCount = 10
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2
                        Bln_DayChange = True
                        Str_DayChangeFormat = "賞 yyMM"

                    Case 43
                        Str_ItemName = "明細備考"
                        Sng_Print_X = 97
                        Sng_Print_Y = 12
                        Str_SampleData = "* ---- 1 ------ *"
                        Sng_Print_Row_Count = 1
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 17
                        Int_DataMaxCount = ArrayMaxMeisaiCount : Sng_AddY = 2

                        '-------------------------------------------------------
                        '       フッダー項目の設定
                        '-------------------------------------------------------
                    Case 44 'CYRIBEX_UriageDenpyou_Data_PrintState_Index.FooterInfo
                        Bln_Print = False
                        Int_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        Str_ItemName = "フッター情報"

                    Case 45
                        Str_ItemName = "取引区分"
                        Sng_Print_X = 10
                        ' Footer fields use fractional Y from 22.8 to 27.8. The left block, cases
                        ' 45, 47 and 48, sits at X 10.
                        Sng_Print_Y = 23.8
                        Str_SampleData = "* --取引区分-- *"
                        Sng_Print_Width_Count = 16

                    Case 46
                        Str_ItemName = "専用伝票日付"
                        Sng_Print_X = 17
                        Sng_Print_Y = 24.8
                        Str_SampleData = "99.99.99"
                        Sng_Print_Width_Count = 10
                        Bln_DayChange = True
                        Str_DayChangeFormat = "yy.MM.dd"

                    Case 47
                        Str_ItemName = "専用伝票№"
                        Sng_Print_X = 10
                        Sng_Print_Y = 25.8
                        Str_SampleData = "* -専用伝票No-*"
                        Sng_Print_Width_Count = 15

                    Case 48
                        Str_ItemName = "定番・特売区分"
                        Sng_Print_X = 10
                        Sng_Print_Y = 27.8
                        Str_SampleData = "*定番・特売区分"
                        Sng_Print_Width_Count = 15

                    Case 49
                        Str_ItemName = "メーカー【仕入先】訂正元伝票日"
                        Sng_Print_X = 26
                        Sng_Print_Y = 23.8
                        Str_SampleData = "99.99"
                        Sng_Print_Width_Count = 5
                        ' MM.dd is matched by the sample 99.99, and the width of 5 equals that
                        ' length. Case 51 repeats the same setup at X 42.
                        Bln_DayChange = True
                        Str_DayChangeFormat = "MM.dd"

                    Case 50
                        Str_ItemName = "メーカー【仕入先】訂正元伝票№"
                        Sng_Print_X = 32
                        Sng_Print_Y = 23.8
                        Str_SampleData = "999999999"
                        Sng_Print_Width_Count = 9

                    Case 51
                        Str_ItemName = "卸【得意先】訂正元伝票"
                        Sng_Print_X = 42
                        Sng_Print_Y = 23.8
                        Str_SampleData = "99.99"
                        Sng_Print_Width_Count = 5
                        Bln_DayChange = True
                        Str_DayChangeFormat = "MM.dd"

                    Case 52
                        Str_ItemName = "卸【得意先】訂正元伝票№"
                        Sng_Print_X = 48
                        Sng_Print_Y = 23.8
                        Str_SampleData = "999999999"
                        Sng_Print_Width_Count = 9

                    Case 53
                        Str_ItemName = "摘要1"
                        Sng_Print_X = 25
                        Sng_Print_Y = 24.8
                        Str_SampleData = Cls_Item.Cls_CYRIBEXString.CYRIBEXJoin(
                                                "* ---------- 摘要1(1) --------- *," &
                                                "* ---------- 摘要1(2) --------- *",
                                                vbCrLf)
                        ' Two-row block at Y 24.8. Case 54's three rows start two units lower at Y
                        ' 26.8, with the same X 25 and width 33.
                        Sng_Print_Row_Count = 2
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 33

                    Case 54
                        Str_ItemName = "摘要2"
                        Sng_Print_X = 25
                        Sng_Print_Y = 26.8
                        Str_SampleData = Cls_Item.Cls_CYRIBEXString.CYRIBEXJoin(
                                                "* --------- 摘要2(1) ---------- *," &
                                                "* --------- 摘要2(2) ---------- *," &
                                                "* --------- 摘要2(3) ---------- *",
                                                vbCrLf)
                        Sng_Print_Row_Count = 3
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                        Sng_Print_Width_Count = 33

                    Case 55
                        ' Footer counterparts of detail cases 32 to 36 reuse their X positions,
                        ' widths, digit counts and bracket strings, moved to Y 22.8 and 23.8. They
                        ' have no repeat count, so each yields a single slot.
                        Str_ItemName = "荷合包装合計数"
                        Sng_Print_X = 60        '定数
                        Sng_Print_Y = 22.8
                        Str_SampleData = "99999"
                        Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Count = 5
                        Int_HorizontalMaxCount = 5
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom
                        Str_AddBeforeString = "(" '追記[前文字列] 
                        Str_AddAfterString = ")" '追記[後文字列] 

                    Case 56
                        Str_ItemName = "ケース数合計"
                        Sng_Print_X = 60       '定数
                        Sng_Print_Y = 23.8
                        Str_SampleData = "99999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 5
                        Sng_Print_Width_Space = 1

                    Case 57
                        Str_ItemName = "荷合端数合計"
                        Sng_Print_X = 65        '定数
                        Sng_Print_Y = 22.8
                        Str_SampleData = "99999"
                        Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Sng_Print_Width_Count = 5
                        Int_HorizontalMaxCount = 5
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom
                        Str_AddBeforeString = "<" '追記[前文字列]
                        Str_AddAfterString = ">" '追記[後文字列]

                    Case 58
                        Str_ItemName = "ボール数合計"
                        Sng_Print_X = 65       '定数
                        Sng_Print_Y = 23.8
                        Str_SampleData = "99999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 5
                        Sng_Print_Width_Space = 1

                    Case 59
                        Str_ItemName = "バラ総数合計"
                        Sng_Print_X = 70      '定数
                        Sng_Print_Y = 23.8
                        Str_SampleData = "9999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 7
                        Sng_Print_Width_Space = 1

                    Case 60
                        Str_ItemName = "税別金額合計"
                        ' X 87 with 9 digits, as in detail case 39. Cases 62 to 65 use X 104 and 9
                        ' digits like case 41, stacked at Y 22.8, 23.8, 24.8 and 25.8.
                        Sng_Print_X = 87
                        Sng_Print_Y = 23.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                    Case 61
                        Str_ItemName = "訂正税別金額合計"
                        Sng_Print_X = 87
                        Sng_Print_Y = 25.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                    Case 62
                        Str_ItemName = "正味金額合計"
                        Sng_Print_X = 104
                        Sng_Print_Y = 22.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                    Case 63
                        Str_ItemName = "消費税額合計"
                        Sng_Print_X = 104
                        Sng_Print_Y = 23.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                    Case 64
                        Str_ItemName = "訂正正味金額合計"
                        Sng_Print_X = 104
                        Sng_Print_Y = 24.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                    Case 65
                        Str_ItemName = "訂正消費税額合計"
                        Sng_Print_X = 104
                        Sng_Print_Y = 25.8
                        Str_SampleData = "999999999"
                        Int_HorizontalSetting = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        Int_Print_FixCount = 9
                        Sng_Print_Width_Space = 1

                    Case 66
                        Bln_Print = False
                        Int_Style = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        Str_ItemName = "その他情報"

                    Case 67
                        ' The other fields have a full position and sample but start with
                        ' Bln_Print False and keep the data style, unlike the markers. They are
                        ' therefore laid out but not printed unless that flag is changed.
                        Bln_Print = False
                        Str_ItemName = "自社伝票№"
                        Sng_Print_X = 6
                        Sng_Print_Y = 0.2
                        ' The two lines are joined directly with vbCrLf, matching
                        ' Sng_Print_Row_Count 2.
                        Str_SampleData = "0000" & vbCrLf & "0001"
                        Sng_Print_Row_Count = 2
                        Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom
                        Sng_Print_Width_Count = 5

                    Case 68
                        Bln_Print = False
                        Str_ItemName = "請求日"
                        Sng_Print_X = 103
                        Sng_Print_Y = 28
                        ' yyyy/MM/dd is matched by 9999/99/99, whose 10 characters equal the width
                        ' count.
                        Str_SampleData = "9999/99/99"
                        Sng_Print_Width_Count = 10
                        Bln_DayChange = True
                        Str_DayChangeFormat = "yyyy/MM/dd"

                    Case Else
                        ' An unknown index still reaches the block below, so ClsRef_Item is filled
                        ' with the defaults even though False is returned. For example, index 69
                        ' leaves Str_ItemName Nothing, Bln_Print True and Int_MaxPrintDataCount 1.
                        Bln_Rtn = False

                End Select
                '//////////////////////////////////////////////////////////////////////////////////////////

                If ClsRef_Item Is Nothing Then
                    ' An item is created only when the caller passes Nothing. Because the
                    ' parameter is ByRef, the caller's variable then refers to the new item. An
                    ' existing item is reused and each field listed below is overwritten.
                    ClsRef_Item = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo
                End If

                With ClsRef_Item

                    .Str_ItemName = Str_ItemName
                    .Int_ItemStyle = Int_Style
                    .Bln_Print = Bln_Print
                    .Sng_Print_X = Sng_Print_X
                    .Sng_Print_Y = Sng_Print_Y
                    .Sng_Print_Hosei_X = Sng_Print_Hosei_X
                    .Sng_Print_Hosei_Y = Sng_Print_Hosei_Y
                    .Int_HorizontalSettingStyle = Int_HorizontalSetting
                    .Sng_Print_Width_Count = Sng_Print_Width_Count
                    .Int_Print_Width_Align = Int_Print_Width_Align
                    .Int_Print_FixCount = Int_Print_FixCount
                    .Int_Print_FixCount_Align = Int_Print_FixCount_Align
                    .Sng_Print_Width_Space = Sng_Print_Width_Space
                    .Int_HorizontalMaxCount = Int_HorizontalMaxCount
                    .Sng_Print_Row_Count = Sng_Print_Row_Count
                    .Int_Print_Row_Align = Int_Print_Row_Align
                    .Int_VerticalMaxCount = Int_VerticalMaxCount
                    .Sng_Print_AddX = Sng_AddX
                    .Sng_Print_AddY = Sng_AddY
                    .Str_Add_BeforeString = Str_AddBeforeString
                    .Str_Add_AfterString = Str_AddAfterString
                    .Bln_DayChange = Bln_DayChange
                    .Str_DayChangeFormat = Str_DayChangeFormat

                    If Cls_Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = DirectCast(Cls_Font.Clone(), CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    End If

                    .Int_MaxPrintDataCount = Int_DataMaxCount

                    ' ReDim without Preserve reallocates all three arrays with Int_DataMaxCount
                    ' slots each, discarding print data and strikethrough settings left in a
                    ' reused item. For a detail field in style 0 that gives 6 slots, indexed 0 to
                    ' 5.
                    ReDim .Str_PrintData(Int_DataMaxCount - 1)
                    ReDim .Int_StrikethroughLineStyle(Int_DataMaxCount - 1)
                    ReDim .Bln_StrikethroughLine(Int_DataMaxCount - 1)

                    ' The sample text and its style are copied last. No case changes the style, so
                    ' it is always Style_Normal.
                    .Str_SampleData = Str_SampleData
                    .Int_SampleDataStyle = Int_SampleDataStyle

                End With
            Catch ex As Exception
                Bln_Rtn = False
            End Try

            Return Bln_Rtn
        End Function

    End Class
#End Region


End Class
