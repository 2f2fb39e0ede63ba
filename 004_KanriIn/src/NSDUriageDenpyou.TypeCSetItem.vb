' Describes the print layout of the type C sales slip and turns read slip data into print data on
' that layout. Set_Item builds the layout entry for one item index from 0 to 25: its name,
' millimetre position, width rules, row count and how many data slots it repeats over.
' PrintStateMaxIndex reports the same upper index. SetReadDataToPrintData walks the layout entries
' by increasing index and skips those not marked for printing. For each remaining entry it fetches
' the value through GetDataValue and hands it to the held NSDUriageDenpyou's SetPrintData together
' with the item information. Both methods rely on the NSDUriageItemInfo made in the constructor,
' whose group item is loaded by the GroupNo setter, so GroupNo must be set before conversion.
Option Explicit On

Imports KanriIn.NSD_DenpyoDataInfo

Partial Public Class NSDUriageDenpyou : Implements ICloneable

    Partial Public Class NSDUriage_Gyousai
        Implements IDisposable


        ''' <summary>
        ''' Numbers the print-state items consecutively from 0, so HeaderInfo is 0, MeisaiInfo 18,
        ''' FooterInfo 29, OtherInfo 35 and Other_SeikyuDay 37; the section markers sit between
        ''' their groups, and inserting a member shifts the value of every member after it.
        ''' </summary>
        Public Enum NSD_UriageDenpyou_Data_PrintState_Index As Integer

            HeaderInfo = 0 'ヘッダー情報
            Header_TokuisakiNo                      'ヘッダー得意先№
            Header_TokuisakiName                    'ヘッダーお得意先
            Header_OtodokesakiCode                  'ヘッダーお届け先コード
            Header_OtodokesakiName                  'ヘッダーお届け先名
            Header_OtodokesakiAddress               'ヘッダーお届け先住所
            Header_TorihikisakiName                 'ヘッダー取引先名
            Header_TorihikiKbn                      'ヘッダー取引区分
            Header_OderNo                           'ヘッダーオーダーNo
            Header_OderDay                          'ヘッダーオーダー日
            Header_BunruiCode                       'ヘッダー分類コード
            Header_DenpyouKbn                       'ヘッダー伝票区分
            Header_TorihikisakiCode                 'ヘッダー取引先コード
            Header_DenpyouNo                        'ヘッダー伝票番号
            Header_YMD                              'ヘッダー年月日
            Header_JituNouhinDay                    'ヘッダー実納品日
            Header_MeisaiBikouName                  'ヘッダー明細備考名
            Header_DenpyouKindName                  'ヘッダー伝票種類名
            MeisaiInfo                              '空行
            Meisai_GoodsNo                          '商品№
            Meisai_GoodsName                        '商品名
            Meisai_IriSuu                           '入数
            Meisai_CaseSuu                          'ケース数
            Meisai_Suu                              '数
            Meisai_NouhinSuu                        '納品数
            Meisai_Hikiai                           '引合
            Meisai_Tanka                            '単価
            Meisai_Kin                              '金額
            Meisai_MeisaiBikou                      '明細備考
            FooterInfo                              'フッター情報
            Footer_Tekiyo                           'フッター摘要
            Footer_TotalCaseSuu                     'フッター合計ケース数
            Footer_TotalSuu                         'フッター合計数量
            Footer_TotalNouhinSuu                   'フッター合計納品数量
            Footer_TotalKin                         'フッター合計金額
            OtherInfo                               'その他情報
            Other_JisyaDenpyouNo                    '同業自社伝票№
            Other_SeikyuDay                         'その他請求日

            ''' <summary>
            ''' StartIndex shares the value 0 with HeaderInfo, which VB enums allow; a loop from
            ''' StartIndex to MaxIndex covers all 38 members.
            ''' </summary>
            StartIndex = 0
            ''' <summary>
            ''' MaxIndex follows Other_SeikyuDay and so stays 37 only while that member is last; a
            ''' member appended after it needs this line updated.
            ''' </summary>
            MaxIndex = Other_SeikyuDay

        End Enum

    End Class

    Partial Public Class NSDUriage_TypeC
        Implements IDisposable

        '   クラス名
        Private Const StrCstCls_MyName As String = "TypeC"

        ''' <summary>
        ''' Holds the layout settings for this slip type; the constructor fills it, and every
        ''' property and method below reads or writes through it.
        ''' </summary>
        Private Cls_Item As NSDUriageItemInfo = Nothing                     '売上伝票項目情報クラス変数
        ''' <summary>
        ''' Supplies the shared routines this class delegates to: the own style number lookup, the
        ''' calculation info lookup and the final SetPrintData step.
        ''' </summary>
        Private Cls_UriageDenpyou As NSDUriageDenpyou = Nothing             '売上伝票クラス
        Private IntCls_StyleNo As Integer = 0                               '伝票形態番号

        Public Sub New()

            ' An exception in either constructor call is swallowed, leaving the failed field as
            ' Nothing; every property and method below dereferences Cls_Item or Cls_UriageDenpyou
            ' and would then throw NullReferenceException.
            Try
                ' Registers the item information under style D type C, header kind D_Type_C and
                ' the class name "TypeC".
                Cls_Item = New NSDUriageItemInfo(NSDUriage_D_Style.Style_D_TypeC, NSD_DENPYOU_HEADER_KIND.D_Type_C, StrCstCls_MyName)
                Cls_UriageDenpyou = New NSDUriageDenpyou()
            Catch ex As Exception
            Finally
            End Try


        End Sub

        Public Overridable Overloads Sub Dispose() Implements System.IDisposable.Dispose

            ' Each field is checked for Nothing first, so a second Dispose call, or one after a
            ' failed constructor, does nothing further.
            Try
                If Cls_Item IsNot Nothing Then
                    ' Cls_Item is disposed and released; Cls_UriageDenpyou below is only released,
                    ' without a Dispose call.
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If
                If Cls_UriageDenpyou IsNot Nothing Then
                    Cls_UriageDenpyou = Nothing
                End If

            Catch ex As Exception
            Finally
            End Try

        End Sub

        ''' <summary>
        ''' Group number of the customer group whose print settings apply; the getter reads back the
        ''' number stored in Cls_Item.
        ''' </summary>
        Public Property GroupNo() As Integer
            '******************************************************************************************************************************
            '   機能    : グループ№プロパティ(Set/Get)
            '   条件    : なし
            '   備考    : なし
            '******************************************************************************************************************************    
            Get
                Return Cls_Item.IntCls_GroupNo
            End Get

            Set(ByVal value As Integer)

                ' The number and the looked-up group item are stored together so they stay in
                ' step; SetReadDataToPrintData reads the strike-through line style from
                ' Cls_GroupItem, so this setter must run before conversion.
                Cls_Item.IntCls_GroupNo = value
                ' The group item is taken from the shared customer group table by the given
                ' number; what happens for a number without an entry is decided by that table.
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set

        End Property

        ''' <summary>
        ''' Folder for printer information, passed straight through to the printer info held by
        ''' Cls_Item.
        ''' </summary>
        Public Property PrinterInformationFolder() As String
            '******************************************************************************************************************************
            '   機能    : プリンター情報格納フォルダプロパティ(Set/Get)
            '   条件    : なし
            '   備考    : なし
            '******************************************************************************************************************************    
            Get
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get

            Set(ByVal value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = value

            End Set
        End Property

        ''' <summary>
        ''' Folder for the standard slip reading-structure information, passed straight through to
        ''' Cls_Item.
        ''' </summary>
        Public Property DenpyoReadStructureInformationFolder() As String
            '******************************************************************************************************************************
            '   機能    : 読込構造情報格納フォルダプロパティ(Set/Get)
            '   条件    : なし
            '   備考    : なし
            '******************************************************************************************************************************    
            Get
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get

            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value

            End Set
        End Property

        ''' <summary>
        ''' Highest item index of this layout; it matches the last Case of Set_Item and the loop
        ''' bound in SetReadDataToPrintData, and all three must change together when an item is
        ''' added.
        ''' </summary>
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            '******************************************************************************************************************************
            '   機能    : 印字状態配列MaxIndexプロパティ(GET)
            '   条件    : なし
            '   備考    : なし
            '******************************************************************************************************************************    
            Get
                Return 25
            End Get
        End Property

        ''' <summary>
        ''' Builds the layout entry for one item index into ClsRef_Item: every setting starts from
        ''' the defaults below, the Select Case overrides only what the item needs, and the With
        ''' block copies all values over. An exception is caught and kept in ErrorException, so the
        ''' method then returns the flag as it stood and ClsRef_Item may be only partly filled.
        ''' </summary>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            '******************************************************************************************************************************
            '   機能    : 売上伝票項目情報作成関数
            '   引数    : [I ]IntVal_Index:作成する項目インデックス
            '           : [IO]ClsRef_Item :作成した情報
            '   戻り値  : 成否(True:成功、False:失敗)
            '   条件    : なし
            '   備考    : なし
            '******************************************************************************************************************************
            Dim RtnVal_Boolean As Boolean = True                                'リターンバリュー領域
            ' Bln_Print starts as this True value; the section markers and cases 24 and 25 switch
            ' it to the False constant declared at the end of the list.
            Const CstBln_StandardPrint As Boolean = True                        '印字OK
            Dim Bln_Print As Boolean                                            '印字OK
            Dim NSDPPI_Style As NSDClass.NSD_Print_Horizontal_Setting_Style
            Dim Sng_X_Count_Width As Single                                     '印刷文字数
            Dim NSDPIS_Style As NSDClass.NSD_PrintOutItem_Style                 '印字項目情報スタイル
            Dim Sng_Print_X As Single                                           '印刷開始位置X(mm)
            Dim Sng_Print_Y As Single                                           '印刷開始位置Y(mm)
            '追加する数値で補正して印刷する場合は、この項目へ補正結果が
            '代入されます。
            Dim Sng_Print_Hosei_X As Single                                     '印刷開始位置（補正）(mm)
            Dim Sng_Print_Hosei_Y As Single                                     '印刷開始位置（補正）(mm)
            Dim int_HorizontalMaxCount As Integer                               '横方向の最大文字数
            Dim NSDHA_Align As NSDClass.NSD_HorizontalAlignment                 '印刷横位置調整(ALIGN)
            Dim Int_FixCount_Text As Integer                                    '固定文字数
            Dim NSDHA_FixCount_Align As NSDClass.NSD_HorizontalAlignment        '固定文字数の場合の印刷横位置調整(ALIGN)
            Dim Sng_Width_Space As Single                                       '項目間の幅(mm)
            Dim Sng_Print_Row As Single                                         '印刷行数
            Dim NSDVA_Align As NSDClass.NSD_VerticalAlignment                   '印刷縦位置調整
            Dim int_VerticalMaxCount As Integer                                 '縦方向の最大文字数
            Dim NSD_Font As NSDClass.NSD_FontInfo.NSDFontInfo                   '印刷するフォント
            Dim int_MaxPrintDataCount As Integer                                '印刷項目データMAX数
            Dim StrBet_SampleData As String                                     'サンプルデータ
            Dim Sng_AddX As Single                                              '印字するデータのX位置追加数値
            Dim Sng_AddY As Single                                              '印字するデータのY位置追加数値
            Dim StrAfterString As String                                        '追加文字列（後）
            Dim StrBeforeString As String                                       '追加文字列（前）
            Dim BlnDayChange As Boolean                                         '日付変換指示
            Dim ObjParam As Object                                              '書式指定文字列
            Dim ErrorException As Exception
            Dim Int_ColumSuu As Integer
            Dim NSD_ItemName As String
            Dim Int_SampleDataSet As NSDClass.NSD_PrintOutItem_SampleDataStyle
            Const CstBln_NotStandardPrint As Boolean = False                    '印字NG

            Try

                ''項目名称設定
                Bln_Print = CstBln_StandardPrint                                '印字OK
                ' The defaults describe one visible data item at X 0, Y 0, one top-aligned row,
                ' width style, no width limit and no added text; each Case below changes only the
                ' fields that differ.
                NSD_ItemName = Nothing                                          '項目名称クリア
                NSDPIS_Style = NSDClass.NSD_PrintOutItem_Style.Style_Data       '印字項目情報スタイル
                Sng_Print_X = 0                                                 '印刷開始位置X(mm)
                Sng_Print_Y = 0                                                 '印刷開始位置Y(mm)
                NSDPPI_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                Sng_X_Count_Width = 0                                           '印刷文字数
                NSDHA_Align = NSDClass.NSD_HorizontalAlignment.Left             '印刷文字列(ALIGN)
                Int_FixCount_Text = 0                                           '固定文字数
                NSDHA_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Left    '固定文字数の場合の印刷文字列(ALIGN)
                ' The horizontal and vertical maximum counts are set only here, so they are handed
                ' over as 0 for every item of this layout.
                int_HorizontalMaxCount = 0                                      '横方向の最大文字数
                Sng_Width_Space = 0                                             '項目間の幅(mm)
                Sng_Print_Row = 1                                               '印刷行数
                NSDVA_Align = NSDClass.NSD_VerticalAlignment.Top                '印刷縦位置調整
                int_VerticalMaxCount = 0                                        '縦方向の最大文字数
                '追加する数値で補正して印刷する場合は、この項目へ補正結果が
                '代入されます。
                Sng_Print_Hosei_X = 0                                           '印刷開始位置（補正）(mm)
                ' The corrected positions are handed over as 0; per the declaration comment they
                ' receive the corrected result during printing.
                Sng_Print_Hosei_Y = 0                                           '印刷開始位置（補正）(mm)
                NSD_Font = Nothing                                              '印刷するフォント
                ' One data slot by default; only the detail items 9 to 17 raise it to the detail
                ' row count, and the arrays sized at the end follow this value.
                int_MaxPrintDataCount = 1                                       '印刷項目データMAX数
                StrBet_SampleData = Nothing                                     'サンプルデータ
                ' Every item of this layout uses the normal sample data style.
                Int_SampleDataSet = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
                Sng_AddX = 0
                Sng_AddY = 0
                StrBeforeString = Nothing
                StrAfterString = Nothing
                BlnDayChange = False                                            '日付書式変換指示をなしをセット
                ObjParam = Nothing                                              '書式指定文字列をクリア
                ' The detail row count comes from the item information and sets how many data
                ' slots each detail column repeats over.
                Int_ColumSuu = Cls_Item.IntCls_MaxMeisaiCount

                ' Style number 0 overrides the count with six rows; any other style keeps
                ' IntCls_MaxMeisaiCount.
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    Case 0
                        Int_ColumSuu = 6
                End Select

                ' Item indexes are fixed by this Case list and are the indexes
                ' SetReadDataToPrintData walks; they are numbered independently of the enum above.
                Select Case IntVal_Index

                    ' Indexes 0, 8, 18 and 23 are section markers: name-style entries with
                    ' printing off that keep the default position and one slot.
                    Case 0 'ヘッダー情報
                        Bln_Print = CstBln_NotStandardPrint                     '印字OK(ヘッダー情報項目は印字しない)
                        NSDPIS_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name   '印字項目情報スタイル
                        NSD_ItemName = "ヘッダー情報"

                    ' Positions are in millimetres; the width of 10 characters leaves room beyond
                    ' the five-digit sample.
                    Case 1 'ヘッダー得意先№
                        NSD_ItemName = "得意先№"
                        Sng_Print_X = 20
                        Sng_Print_Y = 3
                        StrBet_SampleData = "99999"
                        Sng_X_Count_Width = 10

                    Case 2 'ヘッダーお得意先
                        NSD_ItemName = "お得意先"
                        Sng_Print_X = 20
                        Sng_Print_Y = 4
                        ' The sample holds six comma-separated entries joined with line breaks,
                        ' one for each of the six print rows set below.
                        StrBet_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -------- 得意先(1) -------- *," _
                                                                        & "* -------- 得意先(2) -------- *," _
                                                                        & "* -------- 得意先(3) -------- *," _
                                                                        & "* -------- 得意先(4) -------- *," _
                                                                        & "* -------- 得意先(5) -------- *," _
                                                                        & "* -------- 得意先(6) -------- *", vbNewLine)
                        ' Six rows centred vertically at 31 characters wide, so a shorter block of
                        ' text is placed in the middle of the area rather than at its top.
                        Sng_Print_Row = 6
                        NSDVA_Align = NSDClass.NSD_VerticalAlignment.Center
                        Sng_X_Count_Width = 31

                    Case 3 'ヘッダー取引先名
                        NSD_ItemName = "取引先"
                        Sng_Print_X = 74
                        Sng_Print_Y = 1
                        ' Five sample entries to match the five rows set below.
                        StrBet_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -------- 取引先(1) -------- *," _
                                                                            & "* -------- 取引先(2) -------- *," _
                                                                            & "* -------- 取引先(3) -------- *," _
                                                                            & "* -------- 取引先(4) -------- *," _
                                                                            & "* -------- 取引先(5) -------- *", vbNewLine)
                        Sng_Print_Row = 5
                        NSDVA_Align = NSDClass.NSD_VerticalAlignment.Center
                        Sng_X_Count_Width = 31

                    ' Cases 4 and 5 place two classification codes on the same Y 8.5 line: A
                    ' starts at X 54 and B 15 mm further at X 69, each allowing 15 characters.
                    Case 4 'ヘッダー分類コード
                        NSD_ItemName = "分類コードA"
                        Sng_Print_X = 54
                        Sng_Print_Y = 8.5
                        StrBet_SampleData = "* ---- A ---- *"
                        Sng_X_Count_Width = 15

                    Case 5 'ヘッダー分類コード
                        NSD_ItemName = "分類コードB"
                        Sng_Print_X = 69
                        Sng_Print_Y = 8.5
                        StrBet_SampleData = "* ---- B ---- *"
                        Sng_X_Count_Width = 15

                    ' The width of 6 counts the six digits of the yy MM dd format, with a 1.1 mm
                    ' gap between characters.
                    Case 6 'ヘッダー年月日
                        NSD_ItemName = "年月日"
                        Sng_Print_X = 84.5
                        Sng_Print_Y = 8.5
                        StrBet_SampleData = "99 99 99"
                        Sng_X_Count_Width = 6
                        Sng_Width_Space = 1.1
                        ' BlnDayChange asks the print step to reformat the value as a date using
                        ' the format in ObjParam; both are copied together into Bln_DayChange and
                        ' Str_DayChangeFormat.
                        BlnDayChange = True
                        ObjParam = "yy MM dd"

                    Case 7 'ヘッダー伝票№
                        NSD_ItemName = "伝票番号"
                        Sng_Print_X = 95
                        Sng_Print_Y = 8.5
                        StrBet_SampleData = "9999999999"
                        Sng_X_Count_Width = 10

                    Case 8 '明細情報
                        Bln_Print = CstBln_NotStandardPrint                     '印字OK(ヘッダー情報項目は印字しない)
                        NSDPIS_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name   '印字項目情報スタイル
                        NSD_ItemName = "明細情報"

                    ' Detail items 9 to 17 repeat over Int_ColumSuu slots with Sng_AddY of 2, the
                    ' Y increment named in its declaration; under style 0 that gives six slots per
                    ' column.
                    Case 9 '商品№
                        NSD_ItemName = "商品№"
                        Sng_Print_X = 12
                        Sng_Print_Y = 13
                        StrBet_SampleData = "99999"
                        Sng_X_Count_Width = 9

                        ' One data slot per detail row, so the arrays sized at the end hold
                        ' Int_ColumSuu entries for this column.
                        int_MaxPrintDataCount = Int_ColumSuu
                        Sng_AddY = 2                                            '追加する数値

                    ' Product names start at Y 13 and take two centred rows, while the single-line
                    ' numeric columns start one millimetre lower at Y 14.
                    Case 10 '品名
                        NSD_ItemName = "品名"
                        Sng_Print_X = 21
                        Sng_Print_Y = 13
                        StrBet_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* -------- 品名(1) --------- *," _
                                                                            & "* -------- 品名(2) --------- *", vbNewLine)
                        Sng_Print_Row = 2
                        NSDVA_Align = NSDClass.NSD_VerticalAlignment.Center
                        Sng_X_Count_Width = 30

                        int_MaxPrintDataCount = Int_ColumSuu
                        Sng_AddY = 2                                            '追加する数値

                    ' Fixed-count items print right-aligned into a fixed number of character cells
                    ' with 1 mm between them; here 7 cells, matching the seven digits of the
                    ' sample, so a shorter value such as 125 sits against the right edge.
                    Case 11 '数量
                        NSD_ItemName = "数量"
                        Sng_Print_X = 51
                        Sng_Print_Y = 14
                        StrBet_SampleData = "9999999"
                        NSDPPI_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        NSDHA_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right   '固定文字数の場合の印刷文字列(ALIGN)
                        Int_FixCount_Text = 7
                        Sng_Width_Space = 1
                        int_MaxPrintDataCount = Int_ColumSuu
                        Sng_AddY = 2                                                    '追加する数値

                    ' Two centred rows of two characters each, matching the two-entry sample.
                    Case 12 '引合
                        NSD_ItemName = "引合"
                        Sng_Print_X = 58
                        Sng_Print_Y = 13
                        StrBet_SampleData = Cls_Item.Cls_NSDString.NSDJoin("**,**", vbNewLine)
                        Sng_Print_Row = 2
                        NSDVA_Align = NSDClass.NSD_VerticalAlignment.Center
                        Sng_X_Count_Width = 2                                           '印刷文字数
                        int_MaxPrintDataCount = Int_ColumSuu
                        Sng_AddY = 2                                                    '追加する数値


                    ' Unit price and amount use nine cells, the length of their nine-digit sample;
                    ' the selling price and selling amount items below follow the same pattern
                    ' with 7 and 9 cells.
                    Case 13 '単価
                        NSD_ItemName = "単価"
                        Sng_Print_X = 60
                        Sng_Print_Y = 14
                        StrBet_SampleData = "999999999"
                        NSDPPI_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        NSDHA_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right   '固定文字数の場合の印刷文字列(ALIGN)
                        Int_FixCount_Text = 9
                        Sng_Width_Space = 1
                        int_MaxPrintDataCount = Int_ColumSuu
                        Sng_AddY = 2                                                    '追加する数値

                    Case 14 '金額
                        NSD_ItemName = "金額"
                        Sng_Print_X = 69
                        Sng_Print_Y = 14
                        StrBet_SampleData = "999999999"
                        NSDPPI_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        NSDHA_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right   '固定文字数の場合の印刷文字列(ALIGN)
                        Int_FixCount_Text = 9
                        Sng_Width_Space = 1
                        int_MaxPrintDataCount = Int_ColumSuu
                        Sng_AddY = 2                                                    '追加する数値

                    Case 15 '売単価
                        NSD_ItemName = "売単価"
                        Sng_Print_X = 87
                        Sng_Print_Y = 14
                        StrBet_SampleData = "9999999"
                        NSDPPI_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        NSDHA_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right   '固定文字数の場合の印刷文字列(ALIGN)
                        Int_FixCount_Text = 7
                        Sng_Width_Space = 1
                        int_MaxPrintDataCount = Int_ColumSuu
                        Sng_AddY = 2                                                    '追加する数値

                    Case 16 '売金額
                        NSD_ItemName = "売金額"
                        Sng_Print_X = 94
                        Sng_Print_Y = 14
                        StrBet_SampleData = "999999999"
                        NSDPPI_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        NSDHA_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right   '固定文字数の場合の印刷文字列(ALIGN)
                        Int_FixCount_Text = 9
                        Sng_Width_Space = 1
                        int_MaxPrintDataCount = Int_ColumSuu
                        Sng_AddY = 2                                                    '追加する数値

                    ' Two centred rows of up to 24 characters, repeated over the detail slots like
                    ' the other detail columns.
                    Case 17 '明細備考
                        NSD_ItemName = "明細備考"
                        Sng_Print_X = 79
                        Sng_Print_Y = 13
                        StrBet_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ----- 備考(1) ------ *," _
                                                                            & "*備考-2*", vbNewLine)
                        Sng_Print_Row = 2
                        NSDVA_Align = NSDClass.NSD_VerticalAlignment.Center
                        Sng_X_Count_Width = 24
                        int_MaxPrintDataCount = Int_ColumSuu
                        Sng_AddY = 2                                                    '追加する数値

                    Case 18 'フッター情報
                        Bln_Print = CstBln_NotStandardPrint                     '印字OK(ヘッダー情報項目は印字しない)
                        NSDPIS_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name   '印字項目情報スタイル
                        NSD_ItemName = "フッター情報"

                    ' With six slots starting at Y 13 and stepping 2 mm, the last detail slot sits
                    ' at Y 23, so the summary block at Y 25 follows it; it spans four centred rows
                    ' of 37 characters.
                    Case 19 'フッター摘要
                        NSD_ItemName = "摘要"
                        Sng_Print_X = 12
                        Sng_Print_Y = 25
                        StrBet_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------------ 摘要(1) ------------ *," _
                                                                            & "* ------------ 摘要(2) ------------ *," _
                                                                            & "* ------------ 摘要(3) ------------ *," _
                                                                            & "* ------------ 摘要(4) ------------ *", vbNewLine)
                        Sng_Print_Row = 4
                        NSDVA_Align = NSDClass.NSD_VerticalAlignment.Center
                        Sng_X_Count_Width = 37

                    ' Totals reuse the X positions and cell counts of their detail columns,
                    ' quantity at 51 with 7 cells, amount at 69 and selling amount at 94 with 9,
                    ' so each total lines up under its column; they keep one data slot.
                    Case 20 'フッター合計数量
                        NSD_ItemName = "合計数量"
                        Sng_Print_X = 51
                        Sng_Print_Y = 26
                        StrBet_SampleData = "9999999"
                        NSDPPI_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        NSDHA_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right   '固定文字数の場合の印刷文字列(ALIGN)
                        Int_FixCount_Text = 7
                        Sng_Width_Space = 1

                    Case 21 'フッター合計金額
                        NSD_ItemName = "合計金額"
                        Sng_Print_X = 69
                        Sng_Print_Y = 26
                        StrBet_SampleData = "999999999"
                        NSDPPI_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        NSDHA_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right   '固定文字数の場合の印刷文字列(ALIGN)
                        Int_FixCount_Text = 9
                        Sng_Width_Space = 1

                    Case 22 'フッター合計売価金額
                        NSD_ItemName = "合計売価金額"
                        Sng_Print_X = 94
                        Sng_Print_Y = 26
                        StrBet_SampleData = "999999999"
                        NSDPPI_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        NSDHA_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right   '固定文字数の場合の印刷文字列(ALIGN)
                        Int_FixCount_Text = 9
                        Sng_Width_Space = 1

                    Case 23 'その他情報
                        Bln_Print = CstBln_NotStandardPrint                     '印字OK(ヘッダー情報項目は印字しない)
                        NSDPIS_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name   '印字項目情報スタイル
                        NSD_ItemName = "その他情報"

                    ' Cases 24 and 25 carry full layout settings but start with printing off;
                    ' SetReadDataToPrintData skips them unless the entry's Bln_Print has been set
                    ' to True.
                    Case 24 '自社伝票№
                        Bln_Print = CstBln_NotStandardPrint                     '印字OK(ヘッダー情報項目は印字しない)
                        NSD_ItemName = "自社伝票№"
                        Sng_Print_X = 6
                        Sng_Print_Y = 1
                        ' The two-line sample uses vbNewLine directly and matches two
                        ' bottom-aligned rows, so a single-line value lands on the lower row.
                        StrBet_SampleData = "0000" & vbNewLine & "0001"

                        Sng_Print_Row = 2
                        NSDVA_Align = NSDClass.NSD_VerticalAlignment.Bottom
                        Sng_X_Count_Width = 5

                    ' The ten-character width equals the length of the yyyy/MM/dd format.
                    Case 25 '請求日
                        Bln_Print = CstBln_NotStandardPrint                     '印字OK(ヘッダー情報項目は印字しない)
                        NSD_ItemName = "請求日"
                        Sng_Print_X = 94
                        Sng_Print_Y = 27.5
                        StrBet_SampleData = "9999/99/99"
                        Sng_X_Count_Width = 10
                        BlnDayChange = True
                        ObjParam = "yyyy/MM/dd"


                    ' An unknown index only clears the result flag; execution still falls through
                    ' and fills ClsRef_Item with the defaults, giving a nameless one-slot entry.
                    Case Else
                        RtnVal_Boolean = False

                End Select


                ' ClsRef_Item is ByRef, so a new entry created here is returned to the caller; an
                ' existing one is overwritten field by field.
                If ClsRef_Item Is Nothing Then
                    ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                End If

                With ClsRef_Item
                    .Str_ItemName = NSD_ItemName                                '項目名称
                    .Int_ItemStyle = NSDPIS_Style                               '印字項目情報スタイル
                    .Bln_Print = Bln_Print                                      '印刷するしないの指示
                    .Sng_Print_X = Sng_Print_X                                  '印刷開始位置X(mm)
                    .Sng_Print_Y = Sng_Print_Y                                  '印刷開始位置Y(mm)
                    '追加する数値で補正して印刷する場合は、この項目へ補正結果が
                    '代入されます。
                    .Sng_Print_Hosei_X = Sng_Print_Hosei_X                      '印刷開始位置（補正）(mm)
                    .Sng_Print_Hosei_Y = Sng_Print_Hosei_Y                      '印刷開始位置（補正）(mm)
                    .Int_HorizontalSettingStyle = NSDPPI_Style                  '印刷文字数
                    .Sng_Print_Width_Count = Sng_X_Count_Width                  'そのまま表示する場合の横軸最大文字数
                    .Int_Print_Width_Align = NSDHA_Align                        '印刷文字列(ALIGN)
                    .Int_Print_FixCount = Int_FixCount_Text                     '固定文字の場合の文字数
                    .Int_Print_FixCount_Align = NSDHA_FixCount_Align            '固定文字の場合の印刷文字列(ALIGN)
                    .Sng_Print_Width_Space = Sng_Width_Space                    '印刷を行う場合の文字間の幅 
                    .Int_HorizontalMaxCount = int_HorizontalMaxCount            '横方向の最大文字数
                    .Sng_Print_Row_Count = Sng_Print_Row                        '印刷行数
                    .Int_Print_Row_Align = NSDVA_Align                          '印刷文字列(ALIGN)
                    .Int_VerticalMaxCount = int_VerticalMaxCount                '縦方向の最大文字数
                    .Sng_Print_AddX = Sng_AddX                                  '追加する数値
                    .Sng_Print_AddY = Sng_AddY                                  '追加する数値
                    .Str_Add_BeforeString = StrBeforeString                     '追加する文字列(前の文字列)
                    .Str_Add_AfterString = StrAfterString                       '追加する文字列(後ろの文字列)
                    .Bln_DayChange = BlnDayChange                               '年月日変換指示
                    .Str_DayChangeFormat = CStr(ObjParam)                       '書式指定文字列
                    ' NSD_Font keeps the Nothing set in the defaults in every Case above, so this
                    ' takes the first branch; the Clone branch would give the entry its own copy
                    ' of a font.
                    If NSD_Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = CType(NSD_Font.Clone(), NSDClass.NSD_FontInfo.NSDFontInfo)    '印刷するフォント
                    End If
                    ' The three arrays below are resized to the slot count, discarding earlier
                    ' contents; a count of 1 gives one element at index 0, and a detail count of 0
                    ' would give empty arrays.
                    .Int_MaxPrintDataCount = int_MaxPrintDataCount              '印刷項目データMAX数
                    '印刷文字列配列設定
                    ReDim .Str_PrintData(int_MaxPrintDataCount - 1)
                    '取消線情報配列設定
                    ReDim .Int_StrikethroughLineStyle(int_MaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(int_MaxPrintDataCount - 1)
                    ' The sample string and its usage style travel with the entry for printing
                    ' sample data in place of read data.
                    .Str_SampleData = StrBet_SampleData                         '印刷サンプル文字列
                    .Int_SampleDataStyle = Int_SampleDataSet                    '印刷時のサンプルデータの使用指定
                End With

            Catch ex As Exception
                ErrorException = ex
            End Try

            ' The flag becomes False only in Case Else, so it is False only for an index outside 0
            ' to 25.
            Return RtnVal_Boolean
        End Function


        ''' <summary>
        ''' Converts one type C slip, a header and its detail rows, into print data on the layout
        ''' ClsRef_PPI: the inputs go into one NSD_DATA_VALUE_INFO, then each printable entry up to
        ''' index 25 is filled and passed to SetPrintData. The preview flag and customer name style
        ''' are only carried in ExData for GetDataValue.
        ''' </summary>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_TypeC_Info, _
                                          ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeC_Info, _
                                          ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo, _
                                        Optional ByVal BlnVal_SampleDataSet As Boolean = False, _
                                       Optional ByVal BlnVal_Preview As Boolean = False, _
                                     Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown)
            '******************************************************************************************************************************
            '   機能    : 読込情報印字情報変換関数
            '   引数    : [I ]ClsVal_HeaderData    :ヘッダーデータ
            '           : [I ]ClsVal_MeisaiData() :明細データ配列
            '           : [IO]ClsRef_PPI          :印字位置情報
            '           : [I ]BlnVal_SampleDataSet:サンプルデータセット有無(True:セットする、False:セットしない)省略可
            '   戻り値  : なし
            '   条件    : なし
            '   備考    : なし
            '******************************************************************************************************************************
            Dim ExData As NSD_DATA_VALUE_INFO = Nothing              '内部変数引数群用格納クラス
            Dim StrRetVal As String                                 '取得文字列格納領域
            Dim IntCounter As Integer

            ' Any exception ends the conversion and is passed on. Items converted before it keep
            ' their print data.
            Try
                ' IntCounter is used only by the strike-through reset loop below.
                IntCounter = 0

                ' ExData carries the inputs, the current item index and the per-item results
                ' between this loop and GetDataValue, so both sides share one state object.
                ExData = New NSD_DATA_VALUE_INFO()

                With ExData
                    .Cls_HeaderData = ClsVal_HeaderData
                    .Cls_MeisaiData = ClsVal_MeisaiData
                    .Cls_PPI = ClsRef_PPI
                    .Bln_SampleDataSet = BlnVal_SampleDataSet
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle
                    ' The layout number of the target is converted to a slip kind and, with header
                    ' kind D_Type_C, resolved to this slip's own style index for GetDataValue.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C, CType(.Cls_PPI.Int_LayoutNo, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND)) '自身伝票判別用名称取得

                    ' Calculation info is looked up by the header's customer link number, so
                    ' ClsVal_HeaderData must not be Nothing here.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C)
                    ' A fresh NSDDate is provided for date handling during the item loop.
                    .OneDate = New NSDDate

                End With

                ' Walks the item indexes upward to 25, the highest index Set_Item defines; each
                ' path through the body either advances the index or leaves the method.
                While ExData.Int_ItemIndex <= 25

                    With ExData

                        ' Entries whose Bln_Print is not True are skipped, except that outside the
                        ' sample program the Header_Torihikisaki entry is switched on and
                        ' converted anyway.
                        If Not ExData.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Bln_Print = True Then
                            If Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False Then
                                If ExData.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki Then
                                    ExData.Cls_PPI.EntryItems(CInt(ExData.Int_ItemIndex)).Bln_Print = True
                                Else
                                    'ここでのContinue処理はインデックス変数を１つあげてからでないと、
                                    '永久に無限ループしてしまいます。
                                    'キーカット処理はここから始めてください。
                                    .Int_ItemIndex += 1
                                    Continue While
                                End If
                            Else
                                'ここでのContinue処理はインデックス変数を１つあげてからでないと、
                                '永久に無限ループしてしまいます。
                                'キーカット処理はここから始めてください。
                                .Int_ItemIndex += 1
                                Continue While
                            End If

                        End If

                        '印字情報領域作成
                        If ExData.Cls_PrintInfo Is Nothing Then ExData.Cls_PrintInfo = New NSDOneItemPrintInfo(ExData.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)).Int_MaxPrintDataCount)
                        ' A print info sized to this entry's slot count is made only when none is
                        ' held, and the sample flag is copied onto it before GetDataValue runs.
                        ExData.Cls_PrintInfo.BlnCls_SampleDataSet = ExData.Bln_SampleDataSet

                        '取消線情報領域クリア
                        If ExData.Cls_PrintInfo.IntCls_StrikethroughLineStyle IsNot Nothing Then

                            ' This reset reads Cls_GroupItem, so the GroupNo setter must have run
                            ' before conversion.
                            For IntCounter = 0 To ExData.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1

                                '取消線を印字するかどうかの印字情報をクリア
                                'すべて「印字しない」と初期化
                                ExData.Cls_PrintInfo.BlnCls_StrikethroughLine(IntCounter) = False
                                '取消線スタイル情報をクリア
                                '共通設定のスタイル設定に初期化
                                ExData.Cls_PrintInfo.IntCls_StrikethroughLineStyle(IntCounter) = _
                                    Me.Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                            Next IntCounter
                        End If

                        '印字データ取得
                        StrRetVal = GetDataValue(ExData)
                        ' With Bln_NotDataSet raised the returned string is dropped and slot 0
                        ' keeps what the print info already holds; otherwise the string is written
                        ' to slot 0 only.
                        If ExData.Bln_NotDataSet Then
                            'データをセットしない場合は何もしない
                        Else
                            ExData.Cls_PrintInfo.StrCls_Data(0) = StrRetVal     '取得した文字列をセット
                        End If

                        'データ取得中止の場合は、途中で下位の処理を行わず関数を終了
                        If ExData.Bln_Exit Then Exit Sub
                        '印字情報作成
                        Cls_UriageDenpyou.SetPrintData(ExData.Cls_PPI.EntryItems(CInt(.Int_ItemIndex)), ExData.Cls_PrintInfo, Cls_Item)

                        ' The index advances only after SetPrintData, so no printable item is
                        ' passed over; on Bln_Exit the method has already returned above before
                        ' SetPrintData ran for the current item.
                        .Int_ItemIndex += 1

                        '一項目印字情報破棄
                        If ExData.Cls_PrintInfo IsNot Nothing Then
                            ' Disposing and clearing the print info here makes the creation check
                            ' at the top of the loop build a new one sized for the next item.
                            ExData.Cls_PrintInfo.Dispose()
                            ExData.Cls_PrintInfo = Nothing
                        End If

                    End With
                End While

            Catch ex As Exception
                Throw
            Finally
                ' Runs on every exit path, including the early Exit Sub and a rethrown exception.
                ExData = Nothing
            End Try

        End Sub

    End Class

End Class
