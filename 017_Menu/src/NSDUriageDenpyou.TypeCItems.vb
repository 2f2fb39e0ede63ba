' Lays out and fills the TypeC sales slip inside NSDUriageDenpyou, and also declares a print-item
' index enum for the Gyousai nested class. NSDUriage_TypeC builds an NSDUriageItemInfo for the D
' style TypeC slip at construction, and its GroupNo and folder properties only forward to that
' object. Set_Item turns one item index into a layout entry with a fixed position, width, row
' count, alignment and sample text, reading the detail line limit and slip style number from that
' same object. SetReadDataToPrintData walks the layout entries up to MaxIndex, has GetDataValue
' produce each item's text from the header and detail rows, and hands the result to
' CYRIBEXUriageDenpyou.SetPrintData. The strikethrough style it applies comes from the group item
' chosen by GroupNo, so GroupNo has to be set before that call.
Imports SyneLin.CYRIBEXClass

Imports System.ComponentModel
Imports System.Security.AccessControl

Imports System.Globalization 'アメリカ時制用

Partial Public Class NSDUriageDenpyou
    Implements ICloneable


#Region "売上伝票Class"
#Region "行債かんりclass"

    ''' <summary>
    ''' 行債かんりclass
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDUriage_Gyousai
        Implements IDisposable

        ''' <summary>
        ''' 売上伝票出力クラスのり列挙体（内部処理用）
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index
            ''' <summary>
            ''' Members without an explicit value count up from zero, so HeaderInfo is 0 and each
            ''' later member's value is its position in this list; the four members ending in Info
            ''' head the header, detail, footer and other sections.
            ''' </summary>
            HeaderInfo                      '見出し項目
            Header_TokuisakiNo                    '得意先№
            Header_TokuisakiName                  '得意先名
            Header_OtodokesakiCode          'お届先コード
            Header_OtodokesakiName          'お届先名
            Header_OtodokesakiAddress       'お届先住所
            Header_TorihikisakiName               '取引先名
            Header_TorihikiKbn              '取引区分
            Header_OderNo                   'オーダーNO
            Header_OderDay                  'オーダー日付
            Header_BunruiCode                     '分類コード
            Header_DenpyouKbn                     '伝票区分
            Header_TorihikisakiCode         '取引先コード
            Header_DenpyouNo                      '伝票№
            Header_YMD                            '年月日
            Header_JituNouhinDay            '実納品日
            Header_MeisaiBikouName          '明細備考名称
            Header_DenpyouKindName          '伝票種別名称

            ''' <summary>
            ''' MeisaiInfo follows seventeen header members and so has the value 18; the blank lines
            ''' in this list do not affect numbering.
            ''' </summary>
            MeisaiInfo                      '明細項目
            Meisai_GoodsNo                  '商品№
            Meisai_GoodsName                '商品名
            Meisai_IriSuu                   '入数
            Meisai_CaseSuu                  'ケース数
            Meisai_Suu                      '数量
            Meisai_NouhinSuu                '納品数
            Meisai_Hikiai                   '引合
            Meisai_Tanka                    '単価
            Meisai_Kin                      '金額

            Meisai_MeisaiBikou              '明細備考
            ''' <summary>
            ''' FooterInfo is 29, directly after Meisai_MeisaiBikou at 28.
            ''' </summary>
            FooterInfo                      'フッター項目
            Footer_Tekiyo                   '摘要
            Footer_TotalCaseSuu             '合計ケース数
            Footer_TotalSuu                 '合計数量
            Footer_TotalNouhinSuu           '合計納品数
            Footer_TotalKin                 '合計金額

            ''' <summary>
            ''' OtherInfo is 35, so Other_JisyaDenpyouNo is 36 and Other_SeikyuDay is 37.
            ''' </summary>
            OtherInfo                       'その他項目
            Other_JisyaDenpyouNo            '自社伝票№
            Other_SeikyuDay                 '請求日

            ''' <summary>
            ''' StartIndex shares HeaderInfo's value 0 and MaxIndex shares Other_SeikyuDay's value
            ''' 37, so a walk from StartIndex to MaxIndex inclusive covers 38 slots; MaxIndex is not
            ''' computed, so adding a member before Other_SeikyuDay shifts the later values and
            ''' MaxIndex has to be raised by hand.
            ''' </summary>
            StartIndex = 0
            MaxIndex = 37
        End Enum

    End Class
#End Region

    '汎用プリントアウトスタイル---------------------------------------------

#Region "スタイルD TypeC"
    ''' <summary>
    ''' スタイルD TypeCクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDUriage_TypeC
        Implements IDisposable


#Region "クラス変数定義"
        ''' <summary>
        ''' Passed to NSDUriageItemInfo together with the D style and the D_Type_C header kind,
        ''' so this class only lays out TypeC slips.
        ''' </summary>
        Private Const StrCstCls_MyName As String = "TypeC"
        ''' <summary>
        ''' Holds the slip's layout settings: the group number and group item, the printer and
        ''' read-structure folders, the detail line limit and the slip style number; every property
        ''' and Set_Item read through it, and SetPrintData receives it.
        ''' </summary>
        Private Cls_Item As NSDUriageItemInfo
        ''' <summary>
        ''' Supplies the style number lookup, the calculation info and SetPrintData used by
        ''' SetReadDataToPrintData; it is only released here, never disposed.
        ''' </summary>
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou
        Private IntCls_StyleNo As Integer
#End Region


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Any exception during construction is swallowed, so a failed step leaves its field
            ' Nothing and the instance is still returned; later members then reach a Nothing
            ' field.
            Try
                Cls_Item = New NSDUriageItemInfo(NSDUriage_D_Style.Style_D_TypeC, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C, StrCstCls_MyName)
                ' Created once per instance and reused for every SetReadDataToPrintData call.
                Cls_UriageDenpyou = New CYRIBEXUriageDenpyou()
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' メモリー開放処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' Errors during release are swallowed; because each field is cleared after release and
            ' checked for Nothing first, a second Dispose call does nothing.
            Try
                '作成した各クラスのDispose処理
                If Cls_Item IsNot Nothing Then
                    ' Cls_Item is disposed before being cleared; afterwards the properties and
                    ' Set_Item, which all dereference it, cannot be used.
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If

                ' No Dispose call is made on the slip helper; only the reference is dropped.
                If Cls_UriageDenpyou IsNot Nothing Then
                    Cls_UriageDenpyou = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub


        ''' <summary>
        ''' 得意先№グループ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GroupNo() As Integer
            Get
                ' Returns the stored number; the group item chosen when it was set is not looked
                ' up again.
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                ' The number and the group item are set together so they stay in step;
                ' SetReadDataToPrintData reads the strikethrough line style from that group item.
                Cls_Item.IntCls_GroupNo = value
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)          'Add 2011/05/25
            End Set
        End Property


        ''' <summary>
        ''' プリンタ情報格納フォルダ設定項目
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterInformationFolder() As String
            Get
                ' Pass-through to the printer info held by Cls_Item; nothing is cached in this
                ' class.
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As String)
                ' Written straight into Cls_Item's printer info, so the value lasts only as long
                ' as Cls_Item, which Dispose releases.
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property

        ''' <summary>
        ''' 伝票読み取り構造体情報格納フォルダ設定項目
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                ' Pass-through to the standard folder of Cls_Item's read-structure info, with no
                ' copy kept here.
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property

        ''' <summary>
        ''' プリントアウト印字管理構造体配列の最大数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' Inclusive upper bound: SetReadDataToPrintData visits indices up to and including
                ' this value, so a layout's EntryItems must hold at least this value plus one
                ' entries.
                Return CInt(NSD_UriageDenpyou_Data_PrintState_Index.MaxIndex)
            End Get
        End Property

        ''' <summary>
        ''' プリントアウト情報クラスへ値をセットする
        ''' </summary>
        ''' <param name="IntVal_Index">プリントアウト印字管理構造体配列のindex</param>
        ''' <param name="ClsRef_Item"></param>
        ''' <returns>情報クラスにアイテムを追加したらtrue</returns>
        ''' <remarks></remarks>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' Stays True for every index the Select recognises; only Case Else sets it False.
            Dim ReturnVal As Boolean = True
            Try
                ' The locals start at the values an ordinary printed data item uses, and each Case
                ' overrides only what differs, so anything a Case leaves alone keeps these
                ' defaults: printed, data style, one row, top aligned, one print slot, no date
                ' change.
                Dim BlnLocal_PrintCheck As Boolean = True
                Dim StrLocal_ItemName As String = Nothing
                Dim IntLocal_ItemStyle As CYRIBEX_PrintOutItem_Style = CYRIBEX_PrintOutItem_Style.Style_Data
                Dim SngLocal_Print_X As Single = 0
                Dim SngLocal_Print_Y As Single = 0
                Dim IntLocal_HorizontalSettingStyle As CYRIBEX_Print_Horizontal_Setting_Style = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                Dim SngLocal_Print_Width_Count As Single = 0
                Dim IntLocal_Print_Width_Align As CYRIBEX_HorizontalAlignment = CYRIBEX_HorizontalAlignment.Left
                Dim IntLocal_Print_FixCount As Integer = 0
                Dim IntLocal_Print_FixCount_Align As CYRIBEX_HorizontalAlignment = CYRIBEX_HorizontalAlignment.Left
                Dim IntLocal_HorizontalMaxCount As Integer = 0
                Dim SngLocal_Print_Width_Space As Single = 0
                Dim SngLocal_Print_Row_Count As Single = 1
                Dim IntLocal_Print_Row_Align As CYRIBEX_VerticalAlignment = CYRIBEX_VerticalAlignment.Top
                Dim IntLocal_VerticalMaxCount As Integer = 0
                Dim SngLocal_Print_HoseiX As Single = 0
                Dim SngLocal_Print_HoseiY As Single = 0
                Dim ClsLocal_Font As CYRIBEXClass.NSD_FontInfo.NSDFontInfo = Nothing
                Dim IntLocal_MaxPrintDataCount As Integer = 1
                Dim StrLocal_SampleData As String = Nothing
                Dim IntLocal_SampleDataStyle As CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle = CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
                Dim SngLocal_Print_AddX As Single = 0                                               'Add 2011/05/25
                Dim SngLocal_Print_AddY As Single = 0                                               'Add 2011/05/25
                Dim StrLocal_Add_BeforeString As String = Nothing                                   'Add 2011/05/25
                Dim StrLocal_Add_AfterString As String = Nothing                                    'Add 2011/05/25
                Dim BlnLocal_DayChange As Boolean = False                                           'Add 2011/05/25
                Dim ObjLocal_DayChangeFormat As Object = Nothing                                    'Add 2011/05/25
                ' Detail items get this many print slots, one per detail line.
                Dim LocalPrintLineMaxCount As Integer = Cls_Item.IntCls_MaxMeisaiCount                  'Add 2011/06/30
                Dim LocalDenpyouStyleNo As Integer = Cls_Item.IntCls_DenpyouStyleNo                     'Add 2011/06/30

                ' Style number 0 replaces the configured count with a fixed 6 lines; any other
                ' style number uses the count from Cls_Item unchanged, so style 0 with a
                ' configured count of 8 still gives 6 slots.
                If LocalDenpyouStyleNo = 0 Then
                    LocalPrintLineMaxCount = 6
                End If

                Select Case IntVal_Index
                    ' Section headings are entries of name style that are not printed; they carry
                    ' only a name, and everything else keeps its default.
                    Case CInt(NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo)
                        BlnLocal_PrintCheck = False
                        IntLocal_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        StrLocal_ItemName = "ヘッダー情報"
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                        StrLocal_ItemName = "得意先№"
                        ' X and Y are the item's print position in the layout's own units; the
                        ' customer number at row 3 sits directly above the customer name block,
                        ' which starts at row 4.
                        SngLocal_Print_X = 20
                        SngLocal_Print_Y = 3

                        StrLocal_SampleData = "99999"
                        SngLocal_Print_Width_Count = 10
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                        StrLocal_ItemName = "お得意先"
                        SngLocal_Print_X = 20
                        SngLocal_Print_Y = 4

                        ' Each item's sample text has as many lines as its Row_Count: here six
                        ' comma-separated placeholders are joined with vbNewLine for six rows, so
                        ' a change to one should go with the other.
                        StrLocal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -------- 得意先(1) -------- *,* -------- 得意先(2) -------- *,* -------- 得意先(3) -------- *,* -------- 得意先(4) -------- *,* -------- 得意先(5) -------- *,* -------- 得意先(6) -------- *", vbNewLine)
                        SngLocal_Print_Row_Count = 6
                        ' Centre alignment positions the lines vertically within the six-row
                        ' block.
                        IntLocal_Print_Row_Align = CYRIBEX_VerticalAlignment.Center
                        SngLocal_Print_Width_Count = 31
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki
                        StrLocal_ItemName = "取引先"
                        SngLocal_Print_X = 74
                        SngLocal_Print_Y = 1

                        ' Five placeholder lines for five rows, following the same line-count rule
                        ' as the customer name.
                        StrLocal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -------- 取引先(1) -------- *,* -------- 取引先(2) -------- *,* -------- 取引先(3) -------- *,* -------- 取引先(4) -------- *,* -------- 取引先(5) -------- *", vbNewLine)
                        SngLocal_Print_Row_Count = 5
                        IntLocal_Print_Row_Align = CYRIBEX_VerticalAlignment.Center
                        SngLocal_Print_Width_Count = 31
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCodeA
                        StrLocal_ItemName = "分類コードA"
                        ' The two classification codes sit side by side: A at X 54 with width 15
                        ' ends at 69, which is where B begins.
                        SngLocal_Print_X = 54
                        SngLocal_Print_Y = 8.5

                        StrLocal_SampleData = "* ---- A ---- *"
                        SngLocal_Print_Width_Count = 15
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCodeB
                        StrLocal_ItemName = "分類コードB"
                        SngLocal_Print_X = 69
                        SngLocal_Print_Y = 8.5

                        StrLocal_SampleData = "* ---- B ---- *"
                        SngLocal_Print_Width_Count = 15
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_YMD
                        StrLocal_ItemName = "年月日"
                        ' Placed at 84.5, just past B's end at 69 + 15 = 84.
                        SngLocal_Print_X = 84.5
                        SngLocal_Print_Y = 8.5

                        StrLocal_SampleData = "99 99 99"
                        SngLocal_Print_Width_Count = 6
                        ' Six width units with 1.1 spacing; the spaces in the sample separate
                        ' year, month and day.
                        SngLocal_Print_Width_Space = 1.1
                        ' The date-change flag and the format yy MM dd mark the value for
                        ' reformatting as two-digit year, month and day, matching the three pairs
                        ' in the sample.
                        BlnLocal_DayChange = True
                        ObjLocal_DayChangeFormat = "yy MM dd"
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                        StrLocal_ItemName = "伝票番号"
                        ' The slip number sits at X 95 on the same row 8.5 as the classification
                        ' codes and the date.
                        SngLocal_Print_X = 95
                        SngLocal_Print_Y = 8.5

                        StrLocal_SampleData = "9999999999"
                        SngLocal_Print_Width_Count = 10

                    Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                        ' Same heading treatment for the detail section.
                        BlnLocal_PrintCheck = False
                        IntLocal_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        StrLocal_ItemName = "明細情報"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                        StrLocal_ItemName = "商品№"
                        ' Detail columns abut: the goods number at 12 with width 9 ends at 21,
                        ' where the item name begins, and 21 + 30 = 51 is where the quantity
                        ' begins.
                        SngLocal_Print_X = 12
                        SngLocal_Print_Y = 13
                        ' Every detail item takes the per-style line count as its slot count, so
                        ' all detail columns hold the same number of lines.
                        IntLocal_MaxPrintDataCount = LocalPrintLineMaxCount        'Chg 2011/06/30
                        ' AddY of 2 is the step set between successive detail slots; with 6 slots
                        ' from Y 13 and the step applied once per slot, the last slot would fall
                        ' at 13 + 2 × 5 = 23.
                        SngLocal_Print_AddY = 2

                        StrLocal_SampleData = "99999"
                        SngLocal_Print_Width_Count = 9
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_HinName
                        StrLocal_ItemName = "品名"
                        SngLocal_Print_X = 21
                        SngLocal_Print_Y = 13
                        IntLocal_MaxPrintDataCount = LocalPrintLineMaxCount        'Chg 2011/06/30
                        SngLocal_Print_AddY = 2

                        StrLocal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -------- 品名(1) --------- *,* -------- 品名(2) --------- *", vbNewLine)

                        ' Two rows per detail line, matching the two-unit step, with two sample
                        ' lines.
                        SngLocal_Print_Row_Count = 2
                        IntLocal_Print_Row_Align = CYRIBEX_VerticalAlignment.Center
                        SngLocal_Print_Width_Count = 30
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                        StrLocal_ItemName = "数量"
                        SngLocal_Print_X = 51
                        ' Numeric detail columns start at Y 14, one unit below the two-row text
                        ' columns at 13, so they line up with the second line of each detail band.
                        SngLocal_Print_Y = 14
                        IntLocal_MaxPrintDataCount = LocalPrintLineMaxCount        'Chg 2011/06/30
                        SngLocal_Print_AddY = 2

                        StrLocal_SampleData = "9999999"
                        ' Fixed-count style right-aligns the value into 7 cells one unit apart, so
                        ' 51 + 7 = 58 lands on the start of the Hikiai column; the 7 nines of the
                        ' sample fill every cell.
                        IntLocal_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLocal_Print_FixCount_Align = CYRIBEX_HorizontalAlignment.Right
                        IntLocal_Print_FixCount = 7
                        SngLocal_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                        StrLocal_ItemName = "引合"
                        ' Two units wide from 58, ending at 60 where the unit price begins.
                        SngLocal_Print_X = 58
                        SngLocal_Print_Y = 13
                        IntLocal_MaxPrintDataCount = LocalPrintLineMaxCount        'Chg 2011/06/30
                        SngLocal_Print_AddY = 2

                        StrLocal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("**,**", vbNewLine)

                        SngLocal_Print_Row_Count = 2
                        IntLocal_Print_Row_Align = CYRIBEX_VerticalAlignment.Center
                        SngLocal_Print_Width_Count = 2
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaTanka
                        StrLocal_ItemName = "単価"
                        ' Nine cells from 60 reach 69, the start of the amount column.
                        SngLocal_Print_X = 60
                        SngLocal_Print_Y = 14
                        IntLocal_MaxPrintDataCount = LocalPrintLineMaxCount        'Chg 2011/06/30
                        SngLocal_Print_AddY = 2

                        StrLocal_SampleData = "999999999"
                        IntLocal_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLocal_Print_FixCount_Align = CYRIBEX_HorizontalAlignment.Right
                        IntLocal_Print_FixCount = 9
                        SngLocal_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GenkaKin
                        StrLocal_ItemName = "金額"
                        ' Its X of 69 is reused by the footer total amount so the total prints
                        ' under this column.
                        SngLocal_Print_X = 69
                        SngLocal_Print_Y = 14
                        IntLocal_MaxPrintDataCount = LocalPrintLineMaxCount        'Chg 2011/06/30
                        SngLocal_Print_AddY = 2

                        StrLocal_SampleData = "999999999"
                        IntLocal_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLocal_Print_FixCount_Align = CYRIBEX_HorizontalAlignment.Right
                        IntLocal_Print_FixCount = 9
                        SngLocal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaTanka
                        StrLocal_ItemName = "売単価"
                        ' The selling price column at 87 with 7 cells ends at 94, where the
                        ' selling amount begins.
                        SngLocal_Print_X = 87
                        SngLocal_Print_Y = 14
                        IntLocal_MaxPrintDataCount = LocalPrintLineMaxCount        'Chg 2011/06/30
                        SngLocal_Print_AddY = 2

                        StrLocal_SampleData = "9999999"
                        IntLocal_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLocal_Print_FixCount_Align = CYRIBEX_HorizontalAlignment.Right
                        IntLocal_Print_FixCount = 7
                        SngLocal_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_BaikaKin
                        StrLocal_ItemName = "売金額"
                        ' X 94 is shared with the footer selling-amount total.
                        SngLocal_Print_X = 94
                        SngLocal_Print_Y = 14
                        IntLocal_MaxPrintDataCount = LocalPrintLineMaxCount        'Chg 2011/06/30
                        SngLocal_Print_AddY = 2

                        StrLocal_SampleData = "999999999"
                        IntLocal_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLocal_Print_FixCount_Align = CYRIBEX_HorizontalAlignment.Right
                        IntLocal_Print_FixCount = 9
                        SngLocal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                        StrLocal_ItemName = "明細備考"
                        ' Remarks start at 79 with two rows and width 24, on the text row 13 like
                        ' the item name.
                        SngLocal_Print_X = 79
                        SngLocal_Print_Y = 13
                        IntLocal_MaxPrintDataCount = LocalPrintLineMaxCount        'Chg 2011/06/30
                        SngLocal_Print_AddY = 2

                        StrLocal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ----- 備考(1) ------ *,*備考-2*", vbNewLine)

                        SngLocal_Print_Row_Count = 2
                        IntLocal_Print_Row_Align = CYRIBEX_VerticalAlignment.Center
                        SngLocal_Print_Width_Count = 24
                    Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo
                        BlnLocal_PrintCheck = False
                        IntLocal_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        StrLocal_ItemName = "フッター情報"
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo
                        StrLocal_ItemName = "摘要"
                        ' The summary block starts at X 12, the detail's left edge, and takes four
                        ' rows with four sample lines.
                        SngLocal_Print_X = 12
                        SngLocal_Print_Y = 25

                        StrLocal_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------------ 摘要(1) ------------ *,* ------------ 摘要(2) ------------ *,* ------------ 摘要(3) ------------ *,* ------------ 摘要(4) ------------ *", vbNewLine)
                        SngLocal_Print_Row_Count = 4
                        IntLocal_Print_Row_Align = CYRIBEX_VerticalAlignment.Center
                        SngLocal_Print_Width_Count = 37
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                        StrLocal_ItemName = "合計数量"
                        ' Footer totals reuse the detail columns' X positions and cell counts (51
                        ' with 7, 69 with 9, 94 with 9), so each total lines up under its column
                        ' on row 26.
                        SngLocal_Print_X = 51
                        SngLocal_Print_Y = 26

                        StrLocal_SampleData = "9999999"
                        IntLocal_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLocal_Print_FixCount_Align = CYRIBEX_HorizontalAlignment.Right
                        IntLocal_Print_FixCount = 7
                        SngLocal_Print_Width_Space = 1
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalGenkaKin
                        StrLocal_ItemName = "合計金額"
                        SngLocal_Print_X = 69
                        SngLocal_Print_Y = 26

                        StrLocal_SampleData = "999999999"
                        IntLocal_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLocal_Print_FixCount_Align = CYRIBEX_HorizontalAlignment.Right
                        IntLocal_Print_FixCount = 9
                        SngLocal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalBaikaKin
                        StrLocal_ItemName = "合計売価金額"
                        SngLocal_Print_X = 94
                        SngLocal_Print_Y = 26

                        StrLocal_SampleData = "999999999"
                        IntLocal_HorizontalSettingStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntLocal_Print_FixCount_Align = CYRIBEX_HorizontalAlignment.Right
                        IntLocal_Print_FixCount = 9
                        SngLocal_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo
                        BlnLocal_PrintCheck = False

                        IntLocal_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        StrLocal_ItemName = "その他情報"
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                        ' Entries in the other section are created with printing off, so
                        ' SetReadDataToPrintData skips them unless the layout turns them on.
                        BlnLocal_PrintCheck = False

                        StrLocal_ItemName = "自社伝票№"
                        SngLocal_Print_X = 6
                        SngLocal_Print_Y = 1

                        ' Built with an explicit vbNewLine for two sample lines to match two rows;
                        ' bottom alignment puts the text against the lower edge of the block.
                        StrLocal_SampleData = "0000" & vbNewLine & "0001"
                        SngLocal_Print_Row_Count = 2
                        IntLocal_Print_Row_Align = CYRIBEX_VerticalAlignment.Bottom
                        SngLocal_Print_Width_Count = 5
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                        ' Also off by default; the request date is reformatted to a four-digit
                        ' year with slashes, matching the ten-character sample and width 10.
                        BlnLocal_PrintCheck = False

                        StrLocal_ItemName = "請求日"
                        SngLocal_Print_X = 94
                        SngLocal_Print_Y = 27.5

                        StrLocal_SampleData = "9999/99/99"
                        SngLocal_Print_Width_Count = 10
                        BlnLocal_DayChange = True
                        ObjLocal_DayChangeFormat = "yyyy/MM/dd"
                    Case Else
                        ' An unknown index returns False, but the entry below is still filled with
                        ' the defaults and no name, so callers have to check the result before
                        ' using the entry.
                        ReturnVal = False
                End Select

                ' ClsRef_Item is ByRef, so an entry created here reaches the caller; an existing
                ' entry is overwritten field by field.
                If ClsRef_Item Is Nothing Then
                    ClsRef_Item = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo
                End If

                With ClsRef_Item
                    .Str_ItemName = StrLocal_ItemName
                    .Int_ItemStyle = IntLocal_ItemStyle
                    .Bln_Print = BlnLocal_PrintCheck
                    .Sng_Print_X = SngLocal_Print_X
                    .Sng_Print_Y = SngLocal_Print_Y
                    .Sng_Print_Hosei_X = SngLocal_Print_HoseiX
                    .Sng_Print_Hosei_Y = SngLocal_Print_HoseiY
                    .Int_HorizontalSettingStyle = IntLocal_HorizontalSettingStyle
                    .Sng_Print_Width_Count = SngLocal_Print_Width_Count
                    .Int_Print_Width_Align = IntLocal_Print_Width_Align
                    .Int_Print_FixCount = IntLocal_Print_FixCount
                    .Int_Print_FixCount_Align = IntLocal_Print_FixCount_Align
                    .Sng_Print_Width_Space = SngLocal_Print_Width_Space
                    .Int_HorizontalMaxCount = IntLocal_HorizontalMaxCount
                    .Sng_Print_Row_Count = SngLocal_Print_Row_Count
                    .Int_Print_Row_Align = IntLocal_Print_Row_Align
                    .Int_VerticalMaxCount = IntLocal_VerticalMaxCount
                    .Sng_Print_AddX = SngLocal_Print_AddX
                    .Sng_Print_AddY = SngLocal_Print_AddY
                    .Str_Add_BeforeString = StrLocal_Add_BeforeString
                    .Str_Add_AfterString = StrLocal_Add_AfterString
                    .Bln_DayChange = BlnLocal_DayChange
                    .Str_DayChangeFormat = CStr(ObjLocal_DayChangeFormat)

                    If ClsLocal_Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        ' A font given to the item is cloned so the entry does not share the font
                        ' instance.
                        .Cls_Font = CType(ClsLocal_Font.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    End If

                    .Int_MaxPrintDataCount = IntLocal_MaxPrintDataCount
                    ' The three per-slot arrays are resized to the slot count, indices 0 to count
                    ' − 1, so 6 slots give indices 0 to 5; ReDim without Preserve discards data
                    ' already in an existing entry.
                    ReDim .Str_PrintData(IntLocal_MaxPrintDataCount - 1)
                    ReDim .Int_StrikethroughLineStyle(IntLocal_MaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(IntLocal_MaxPrintDataCount - 1)
                    .Str_SampleData = StrLocal_SampleData
                    .Int_SampleDataStyle = IntLocal_SampleDataStyle
                End With

            Catch ex As Exception
            End Try
            ' Exceptions above are swallowed, so an error partway returns True with the entry
            ' possibly only partly set; only an unknown index yields False.
            Return ReturnVal
        End Function
        ''' <summary>
        ''' プリントアウト情報クラスに読取った値をセットする
        ''' </summary>
        ''' <param name="ClsVal_HeaderData">ヘッダ情報</param>
        ''' <param name="ClsVal_MeisaiData">明細情報</param>
        ''' <param name="ClsRef_PPI">印字管理情報構造体</param>
        ''' <param name="BlnVal_SampleDataSet">サンプルデータを印字データにセットする場合True</param>
        ''' <remarks></remarks>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As CYRIBEXSystemTable.NSDTbl_Uriage_Header_TypeC_Info, ByVal ClsVal_MeisaiData() As CYRIBEXSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info, ByRef ClsRef_PPI As CYRIBEXPrinterPrintInfo.NSD_P_LayoutInfo, Optional ByVal BlnVal_SampleDataSet As Boolean = False, Optional ByVal BlnVal_Preview As Boolean = False, Optional ByVal IntVal_CustomerNameStyle As CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            ' Context object handed to GetDataValue; it carries the inputs, the current item index
            ' and the flags that are read back after each GetDataValue call.
            Dim ClsLocalData As NSD_DATA_VALUE_INFO = Nothing

            Try
                ' Header, detail rows and layout are stored as given; the holder only groups them
                ' for GetDataValue.
                ClsLocalData = New NSD_DATA_VALUE_INFO
                With ClsLocalData
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle
                    ' The exclusive style number is resolved from the TypeC header kind and the
                    ' layout number, which is cast to a slip kind.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C, CType(.Cls_PPI.Int_LayoutNo, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_KIND))       'Add 2011/05/25
                    ' Calculation settings are looked up by the header's customer link number for
                    ' the TypeC kind, once per call rather than once per item.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C) 'Add 2011/07/22   'Add 2011/07/25
                    ' A fresh date helper for this call, shared by every item's GetDataValue.
                    .OneDate = New CYRIBEXDate          'Add 2011/07/23
                End With

                '印字情報構造体参照の取得
                While ClsLocalData.Int_ItemIndex <= NSD_UriageDenpyou_Data_PrintState_Index.MaxIndex

                    ' Entries whose print flag is off are skipped, with one exception: outside the
                    ' sample program the Torihikisaki entry is switched on and processed anyway.
                    If ClsLocalData.Cls_PPI.EntryItems(CInt(ClsLocalData.Int_ItemIndex)).Bln_Print = False Then     'Add 2008/06/29
                        If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False AndAlso ClsLocalData.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki Then        'Add 2008/06/27
                            ' The flag is written into the layout's own entry, so later reads of
                            ' that entry in EntryItems see it as on.
                            ClsLocalData.Cls_PPI.EntryItems(CInt(ClsLocalData.Int_ItemIndex)).Bln_Print = True
                        Else
                            ' The index must be advanced before Continue While; without it the
                            ' loop would test the same entry forever.
                            ClsLocalData.Int_ItemIndex += 1                  'Add 2008/06/29
                            Continue While                          'Add 2008/06/29
                        End If                                              'Add 2008/06/29
                    End If                                              'Add 2008/06/29

                    '各項目の構造体情報を生成
                    If ClsLocalData.Cls_PrintInfo Is Nothing Then
                        ' A print info object is built sized to this entry's slot count; because
                        ' it is disposed at the end of each item, each item gets one matching its
                        ' own count.
                        ClsLocalData.Cls_PrintInfo = New NSDOneItemPrintInfo(ClsLocalData.Cls_PPI.EntryItems(CInt(ClsLocalData.Int_ItemIndex)).Int_MaxPrintDataCount)   'Add 2011/05/30
                    End If                                                                                      'Add 2011/05/30
                    ' Copied per item because each item gets a new print info object.
                    ClsLocalData.Cls_PrintInfo.BlnCls_SampleDataSet = ClsLocalData.Bln_SampleDataSet            'Add 2011/05/30

                    ' Each strikethrough slot is cleared and given the group's line style. A null
                    ' Cls_GroupItem throws here, and the Catch below then ends the whole loop
                    ' and passes the error on, leaving the remaining items unset.
                    If ClsLocalData.Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing = False Then                                 'Add 2011/07/30
                        For strikethroughCounter As Integer = 0 To ClsLocalData.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1 'Add 2011/07/30
                            ClsLocalData.Cls_PrintInfo.BlnCls_StrikethroughLine(strikethroughCounter) = False                           'Add 2011/07/30
                            ClsLocalData.Cls_PrintInfo.IntCls_StrikethroughLineStyle(strikethroughCounter) = Me.Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle    'Add 2011/07/30
                        Next
                    End If

                    '関数コール
                    Dim StrLocal_RtnData As String = GetDataValue(ClsLocalData)         'Del 2011/06/30  'Chg 2011/07/09

                    ' Unless GetDataValue sets Bln_NotDataSet, its returned string is placed in
                    ' slot 0 only; when the flag is set, the return value is discarded and the
                    ' slots are left as they are.
                    If ClsLocalData.Bln_NotDataSet = False Then                                                     'Add 2011/06/30
                        ClsLocalData.Cls_PrintInfo.StrCls_Data(0) = StrLocal_RtnData                                'Add 2011/06/30
                    End If                                                                                          'Add 2011/06/30

                    '2011/05/18　ループを抜ける指定がある場合、ループを抜ける
                    If ClsLocalData.Bln_Exit = True Then
                        ' Bln_Exit stops the walk before SetPrintData, so the current item and all
                        ' later ones are not written; Finally still disposes the print info.
                        Exit While
                    End If

                    '印字構造体にデータをセットして、次のアイテムへ
                    Cls_UriageDenpyou.SetPrintData(ClsLocalData.Cls_PPI.EntryItems(CInt(ClsLocalData.Int_ItemIndex)), ClsLocalData.Cls_PrintInfo, Cls_Item)       'Chg 2011/05/30   
                    ' SetPrintData has already copied the print info into the layout entry before
                    ' the index moves on, which is why the print info can be disposed next.
                    ClsLocalData.Int_ItemIndex += 1      'Add 2011/05/25

                    If ClsLocalData.Cls_PrintInfo Is Nothing = False Then            'Add 2011/05/30
                        ' Dropped per item so the check at the top of the loop builds a new object
                        ' sized for the next entry.
                        ClsLocalData.Cls_PrintInfo.Dispose()                'Add 2011/05/30
                        ClsLocalData.Cls_PrintInfo = Nothing                'Add 2011/05/30
                    End If                                              'Add 2011/05/30

                End While           'Add 2011/05/25
            Catch ex As Exception
                ' Unlike Set_Item, errors here are passed on to the caller with their original
                ' stack; items already written stay written.
                Throw
            Finally
                ' Covers exits through Exit While or an exception, when the current item's print
                ' info has not yet been disposed inside the loop.
                If ClsLocalData IsNot Nothing AndAlso ClsLocalData.Cls_PrintInfo IsNot Nothing Then
                    ClsLocalData.Cls_PrintInfo.Dispose()
                    ClsLocalData.Cls_PrintInfo = Nothing
                End If
                ' Then the local holder is released. The header, detail and layout objects
                ' belong to the caller.
                ClsLocalData = Nothing
            End Try
        End Sub

    End Class
#End Region

#End Region

End Class
