Partial Public Class NSDUriageDenpyou
    Implements System.ICloneable

    ''' <summary>
    ''' 売上伝票類
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDUriage_Gyousai
        Implements IDisposable

        '--------------------------------------------------------------------------
        'クラス内で使う定義
        '--------------------------------------------------------------------------

        ''' <summary>
        ''' 自クラス名
        ''' </summary>
        ''' <remarks></remarks>
        Private Const StrCstCls_MyName As String = "Gyousai"

        '--------------------------------------------------------------------------
        '変数定義
        '--------------------------------------------------------------------------
        ''' <summary>
        ''' 項目クラス
        ''' </summary>
        ''' <remarks></remarks>
        Private Cls_Item As NSDUriageItemInfo = Nothing

        ''' <summary>
        ''' 売上伝票
        ''' </summary>
        ''' <remarks></remarks>
        Private Cls_UriageDenpyou As CYRIBEXUriageDenpyou = Nothing

        ''' <summary>
        ''' 印刷スタイル番号
        ''' </summary>
        ''' <remarks></remarks>
        Private IntCls_StyleNo As Integer = 0

#Region "相手先グループ"
        ''' <summary>
        ''' Any exception is discarded, so a failed construction leaves Cls_Item or
        ''' Cls_UriageDenpyou Nothing. Members without their own Try then throw
        ''' NullReferenceException.
        ''' </summary>
        Public Sub New()
            ' Cls_Item is built first, with the Gyousai style, the D_Gyousai header kind and
            ' StrCstCls_MyName. Every setting that is read later through Cls_Item, such as the
            ' style number, the detail row count, and the printer and structure info, therefore
            ' belongs to this slip type. If that constructor throws, the second assignment is
            ' skipped as well. If only the second one throws, Cls_Item stays usable and
            ' Cls_UriageDenpyou stays Nothing.
            Try
                '自クラス作成
                Cls_Item = New NSDUriageItemInfo(NSDUriage_D_Style.Style_D_Gyousai, CYRIBEX_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai, StrCstCls_MyName)

                '売上伝票クラス作成
                Cls_UriageDenpyou = New CYRIBEXUriageDenpyou

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Fields are set to Nothing after release, so a second Dispose does nothing.
        ''' Cls_UriageDenpyou is only dropped; no Dispose is called on it.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            ' One Try covers both releases. If Cls_Item.Dispose throws, the assignment after it
            ' and the Cls_UriageDenpyou step are both skipped and the exception is swallowed.
            ' Cls_Item then still holds its reference, so a later Dispose call reaches
            ' Cls_Item.Dispose again.
            Try
                '項目クラス開放
                If Cls_Item IsNot Nothing Then
                    ' Cls_Item is private, created in New and released here. No shown member hands
                    ' the object itself out, only values and sub-objects read through it.
                    Cls_Item.Dispose()
                    Cls_Item = Nothing
                End If

                '売上伝票
                If Cls_UriageDenpyou IsNot Nothing Then
                    Cls_UriageDenpyou = Nothing
                End If

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' 得意先グループNo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property GroupNo() As Integer
            Get
                ' There is no Try here. After Dispose or a failed New, Cls_Item is Nothing and
                ' this throws.
                Return Cls_Item.IntCls_GroupNo
            End Get
            Set(ByVal value As Integer)
                ' The number is stored before the lookup. If Cls_Item(value) throws,
                ' IntCls_GroupNo already holds the new value while Cls_GroupItem keeps the old
                ' one, and the exception reaches the caller.
                Cls_Item.IntCls_GroupNo = value
                ' Both fields are keyed by the same number, so after a successful set
                ' IntCls_GroupNo and Cls_GroupItem describe one group. The getter returns only the
                ' number and never reads ClsPub_Table again.
                Cls_Item.Cls_GroupItem = ClsPub_Table.MyCustomerGroupInfo.Cls_Item(value)
            End Set
        End Property

        ''' <summary>
        ''' Setting this replaces the whole path on Cls_PrinterInfo.
        ''' </summary>
        Public Property PrinterInformationFolder() As String
            Get
                ' There is no Try here either, so Nothing in Cls_Item or in its Cls_PrinterInfo
                ' throws to the caller. This class keeps no copy of the folder, so a read returns
                ' whatever Cls_PrinterInfo currently holds.
                Return Cls_Item.Cls_PrinterInfo.InformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_PrinterInfo.InformationFolder = value
            End Set
        End Property

        ''' <summary>
        ''' This passes straight through to StdInformationFolder on
        ''' Cls_Item.Cls_DenpyoReadStructureInfo, built like PrinterInformationFolder. It has no Try
        ''' and keeps no copy in this class, and it throws NullReferenceException when Cls_Item or
        ''' that object is Nothing.
        ''' </summary>
        Public Property DenpyoReadStructureInformationFolder() As String
            Get
                Return Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder
            End Get
            Set(ByVal value As String)
                Cls_Item.Cls_DenpyoReadStructureInfo.StdInformationFolder = value
            End Set
        End Property

        ''' <summary>
        ''' 印刷項目最大インデックス取得
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PrintStateMaxIndex() As Integer
            Get
                ' Inclusive bound, so a list covering every item needs this value + 1 entries.
                Return NSD_UriageDenpyou_Data_PrintState_Index.MaxIndex
            End Get
        End Property

        ''' <summary>
        ''' 項目印刷スタイル一覧
        ''' </summary>
        ''' <param name="IntVal_Index"></param>
        ''' <returns>続行可能か</returns>
        ''' <remarks></remarks>
        Public Function Set_Item(ByVal IntVal_Index As Integer, ByRef ClsRef_Item As CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' Stays True when an exception is caught, so a failing index does not stop the
            ' caller's loop. Only Case Else sets it False.
            Set_Item = True
            ' Everything from here to the end of the With block shares one Try. If a step throws
            ' before ClsRef_Item is touched, the caller's item is unchanged. If it throws inside
            ' the With block, the fields written so far keep their new values and the rest keep
            ' their earlier ones. In both cases the caller still gets True.
            Try
                ' Printing is on by default. Only the four group headings and the two その他 items,
                ' 自社伝票№ and 請求日, turn it off.
                Dim BlnW_Print As Boolean = True                '印刷するか
                ' Every shown Case assigns a name. Only Case Else leaves it Nothing, and that
                ' Nothing is then written to Str_ItemName.
                Dim StrW_Name As String = Nothing               '項目名
                ' This stays Style_Data for every item that has a position. Only the four group
                ' headings switch it to Style_Name.
                Dim IntW_ItemStyle As CYRIBEXClass.NSD_PrintOutItem_Style = CYRIBEX_PrintOutItem_Style.Style_Data   '項目タイプ(データ or ヘッダー)
                ' Nothing on a Single, Integer or enum local means 0, so any field a case does not
                ' set goes out as 0.
                Dim SngW_PrintPX As Single = Nothing            '印刷位置X
                Dim SngW_PrintPY As Single = Nothing            '印刷位置Y

                ' Items left in Style_Width give their size in SngW_PrintCountW. Items switched to
                ' Style_FixInputCount give IntW_PrintFixCount instead and leave SngW_PrintCountW
                ' at 0. Every fixed-count case in this method pairs its count with Right alignment
                ' and a cell space of 1.
                Dim IntW_HorizontalStyle As CYRIBEX_Print_Horizontal_Setting_Style = CYRIBEX_Print_Horizontal_Setting_Style.Style_Width
                Dim SngW_PrintCountW As Single = Nothing        '行幅
                ' Only 伝票種類名 changes this, to Center. Every other width-style item is written
                ' left-aligned.
                Dim IntW_PrintCountWAlign As CYRIBEX_HorizontalAlignment = CYRIBEX_HorizontalAlignment.Left '横幅寄せるスタイル

                Dim IntW_PrintFixCount As Integer = Nothing            '文字数固定の場合の配置文字数
                Dim IntW_PrintFixCountAlign As CYRIBEX_HorizontalAlignment = Nothing    '文字数固定の場合の寄せる位置

                ' No case assigns IntW_HorizontalMaxCount, IntW_VerticalMaxCount, the two Hosei
                ' offsets, SngW_Add_MoveX or the before and after strings. Each item therefore
                ' goes out with 0 or Nothing in those fields.
                Dim IntW_HorizontalMaxCount As Integer = Nothing '1行最大文字数
                ' This is set to 1 for the three yyMMdd dates, every fixed-count column and 伝票種類名.
                ' All other items, 請求日 included, keep 0.
                Dim SngW_PrintCellSpaceW As Single = Nothing    '横幅
                ' These are the defaults for items that set nothing else: one row, top aligned,
                ' width style, left aligned.
                Dim SngW_PrintRowCount As Single = 1            '行数
                Dim IntW_PrintRowStyle As CYRIBEX_VerticalAlignment = CYRIBEX_VerticalAlignment.Top '上下の寄せ方

                Dim IntW_VerticalMaxCount As Integer = Nothing  '縦幅最大文字数
                Dim SngW_PrintHoseiX As Single = Nothing        '位置補正X
                Dim SngW_PrintHoseiY As Single = Nothing        '位置補正Y

                Dim ClsW_Font As CYRIBEXClass.NSD_FontInfo.NSDFontInfo = Nothing '初期フォント
                ' Header and footer items hold one slot; detail items raise it to
                ' IntW_MeisaiMaxCount.
                Dim IntW_PrintDataMaxCount As Integer = 1       '印刷データ数
                ' Single-line samples are plain literals. Multi-line samples in the cases below
                ' are built with NSDJoin from one comma-separated literal and vbNewLine.
                Dim StrW_SampleData As String = Nothing         'サンプルデータ
                ' No case changes the sample style, so every item is written with Style_Normal.
                Dim IntW_SampleDataStyle As CYRIBEX_PrintOutItem_SampleDataStyle = CYRIBEX_PrintOutItem_SampleDataStyle.Style_Normal    'サンプルデータタイプ

                Dim SngW_Add_MoveX As Single = Nothing          '移動量追加 X
                Dim SngW_Add_MoveY As Single = Nothing          '移動量追加 Y

                Dim StrW_AddBeforeString As String = Nothing    '前に追加する文字列
                Dim StrW_AddAfterString As String = Nothing     '後に追加する文字列

                ' Four items turn this on: 発注日, 年月日 and 実納品日 with yyMMdd, and 請求日 with yyyy/MM/dd.
                ' ObjW_DayFormat stays Nothing for all the others.
                Dim BlnW_DayChange As Boolean = False           '日付かバリューを加工するか
                Dim ObjW_DayFormat As Object = Nothing          '日付加工書式

                ' The row count is fixed before the Select because every detail case copies it
                ' into IntW_PrintDataMaxCount.
                Dim IntW_MeisaiMaxCount As Integer = Cls_Item.IntCls_MaxMeisaiCount
                ' The style number is read from Cls_Item on every call. If it changes between
                ' calls, detail items built earlier keep the row count that applied when they were
                ' built.
                Select Case Cls_Item.IntCls_DenpyouStyleNo

                    ' This style always prints 8 detail rows, while every other style takes
                    ' IntCls_MaxMeisaiCount.
                    Case NSDUriage_D_Gyousai_Style.Style_TeitanDentyouDefault
                        IntW_MeisaiMaxCount = 8
                    ' Every other style takes IntCls_MaxMeisaiCount as it stands; no lower or
                    ' upper limit is applied here.
                    Case Else

                End Select

                ' The cases are members of NSD_UriageDenpyou_Data_PrintState_Index, the enum whose
                ' MaxIndex PrintStateMaxIndex returns. They come in groups: a non-printing heading
                ' followed by its items, for header, detail, footer and other. Each Case sets only
                ' the locals that differ from the defaults above.
                Select Case IntVal_Index
                    '------------------------------------------------------------------------------------
                    'ヘッダー情報
                    '------------------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                        ' Group heading: a named entry with Style_Name that is never printed.
                        BlnW_Print = False
                        IntW_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        StrW_Name = "ヘッダー情報"
                        '---------------------------------------------------------------------------
                        '得意先№
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                        StrW_Name = "得意先№"
                        ' The ! suffix makes 10.0! a Single literal with the same value as 10. The
                        ' positions in this method mix both forms.
                        SngW_PrintPX = 10.0!
                        SngW_PrintPY = 1
                        ' The number at X 10 with width 10 ends at 20, where 得意先 starts. お届先コード
                        ' and お届先名 follow the same pattern.
                        StrW_SampleData = "99999"

                        SngW_PrintCountW = 10
                        '---------------------------------------------------------------------------
                        '得意先
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                        StrW_Name = "得意先"
                        ' 得意先 shares X 20 and width 29 with お届先名 and お届先住所, so the three names
                        ' line up in one column. Moving one of them leaves the other two where
                        ' they are.
                        SngW_PrintPX = 20
                        SngW_PrintPY = 1
                        ' The sample has two parts while SngW_PrintRowCount below is 3, so a
                        ' sample's line count need not equal its row count.
                        StrW_SampleData = Cls_Item.Cls_NSDString.NSDJoin( _
                                                "* ------ 得意先(1) -------- *," & _
                                                "* ------ 得意先(2) -------- *", vbNewLine)
                        SngW_PrintRowCount = 3
                        ' 得意先 is the only item aligned vertically with Justification. The other
                        ' multi-row items use Top, Bottom or Center.
                        IntW_PrintRowStyle = CYRIBEX_VerticalAlignment.Justification
                        SngW_PrintCountW = 29
                        '---------------------------------------------------------------------------
                        'お届先コード
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokesakiCode
                        StrW_Name = "お届先コード"
                        SngW_PrintPX = 10
                        ' At one unit per row, 得意先's three rows from Y 1 end at Y 3. That leaves Y
                        ' 4 empty above this line at Y 5.
                        SngW_PrintPY = 5
                        StrW_SampleData = "999999999"

                        SngW_PrintCountW = 10
                        '---------------------------------------------------------------------------
                        'お届先名
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokesakiName
                        StrW_Name = "お届先名"
                        SngW_PrintPX = 20
                        SngW_PrintPY = 5
                        StrW_SampleData = "* ------- お届け先名 ------ *"
                        SngW_PrintCountW = 29
                        '---------------------------------------------------------------------------
                        'お届先住所
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OtodokesakiAddress
                        StrW_Name = "お届先住所"
                        SngW_PrintPX = 20
                        ' お届先住所 starts at Y 6, the line after お届先名 at Y 5, with the same X 20 and
                        ' width 29. Its two rows are Bottom-aligned, so a one-line address is
                        ' placed on the lower row.
                        SngW_PrintPY = 6
                        StrW_SampleData = Cls_Item.Cls_NSDString.NSDJoin( _
                                                "* ----- お届先住所(1) ----- *," & _
                                                "* ----- お届先住所(2) ----- *", vbNewLine)
                        SngW_PrintRowCount = 2
                        IntW_PrintRowStyle = CYRIBEX_VerticalAlignment.Bottom
                        SngW_PrintCountW = 29
                        '---------------------------------------------------------------------------
                        '取引先
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiName
                        StrW_Name = "取引先"
                        ' At X 81 with width 26 the block ends at X 107. Three rows from Y 0.8
                        ' reach 3.8 at one unit per row, which keeps them clear of the Y 6.8 code
                        ' line below.
                        SngW_PrintPX = 81
                        SngW_PrintPY = 0.8
                        StrW_SampleData = Cls_Item.Cls_NSDString.NSDJoin( _
                                                "* ----- 取引先(1) ------ *," & _
                                                "* ----- 取引先(2) ------ *," & _
                                                "* ----- 取引先(3) ------ *", vbNewLine)
                        SngW_PrintRowCount = 3
                        IntW_PrintRowStyle = CYRIBEX_VerticalAlignment.Bottom
                        SngW_PrintCountW = 26
                        '---------------------------------------------------------------------------
                        '取引区分
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikiKbn
                        StrW_Name = "取引区分"
                        SngW_PrintPX = 52.8
                        ' Every code and date item from 取引区分 (X 52.8) to 実納品日 (X 106.8) uses Y
                        ' 6.8, so they print on one line. Moving one X means checking its
                        ' neighbours on that line.
                        SngW_PrintPY = 6.8
                        ' Each single-line sample in this block is as long as its
                        ' SngW_PrintCountW. For example, "*-*" goes with width 3 and "99999999"
                        ' with width 8.
                        StrW_SampleData = "*-*"
                        SngW_PrintCountW = 3
                        '---------------------------------------------------------------------------
                        '発注番号
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderNo
                        StrW_Name = "発注番号"
                        SngW_PrintPX = 56.5
                        SngW_PrintPY = 6.8
                        StrW_SampleData = "99999999"
                        SngW_PrintCountW = 8
                        '---------------------------------------------------------------------------
                        '発注日
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderDay
                        StrW_Name = "発注日"
                        SngW_PrintPX = 63.8
                        SngW_PrintPY = 6.8
                        StrW_SampleData = "999999"
                        SngW_PrintCountW = 6
                        SngW_PrintCellSpaceW = 1
                        ' BlnW_DayChange with yyMMdd yields 6 characters, matching width 6.
                        BlnW_DayChange = True
                        ObjW_DayFormat = "yyMMdd"
                        '---------------------------------------------------------------------------
                        '分類コード
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_BunruiCode
                        StrW_Name = "分類コード"
                        SngW_PrintPX = 70.2
                        SngW_PrintPY = 6.8
                        StrW_SampleData = "*----*"
                        SngW_PrintCountW = 6
                        '---------------------------------------------------------------------------
                        '伝票区分
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKbn
                        StrW_Name = "伝票区分"
                        SngW_PrintPX = 76
                        SngW_PrintPY = 6.8
                        StrW_SampleData = "999"
                        SngW_PrintCountW = 3
                        '---------------------------------------------------------------------------
                        '取引先コード
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                        StrW_Name = "取引先コード"
                        SngW_PrintPX = 79.5
                        SngW_PrintPY = 6.8
                        StrW_SampleData = "*T-Code*"
                        SngW_PrintCountW = 8
                        '---------------------------------------------------------------------------
                        '伝票番号
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                        StrW_Name = "伝票番号"
                        SngW_PrintPX = 87.5
                        SngW_PrintPY = 6.8
                        StrW_SampleData = "9999999999"
                        SngW_PrintCountW = 10
                        '---------------------------------------------------------------------------
                        '年月日
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_YMD
                        StrW_Name = "年月日"
                        SngW_PrintPX = 98.8
                        SngW_PrintPY = 6.8
                        StrW_SampleData = "999999"
                        SngW_PrintCountW = 6
                        SngW_PrintCellSpaceW = 1
                        ' Same 6-character yyMMdd rule as 発注日.
                        BlnW_DayChange = True
                        ObjW_DayFormat = "yyMMdd"
                        '---------------------------------------------------------------------------
                        '実納品日
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_JituNouhinDay
                        StrW_Name = "実納品日"
                        SngW_PrintPX = 106.8
                        SngW_PrintPY = 6.8
                        StrW_SampleData = "999999"
                        SngW_PrintCountW = 6
                        SngW_PrintCellSpaceW = 1
                        BlnW_DayChange = True
                        ObjW_DayFormat = "yyMMdd"
                        '---------------------------------------------------------------------------
                        '明細備考名
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_MeisaiBikouName
                        StrW_Name = "明細備考名"
                        ' 明細備考名 uses the same X 97 and width 18 as the 明細備考 detail item at Y 9, so
                        ' this line at Y 8 sits directly above that column.
                        SngW_PrintPX = 97
                        SngW_PrintPY = 8.0!
                        StrW_SampleData = "*---明細備考名---*"
                        SngW_PrintCountW = 18
                        '---------------------------------------------------------------------------
                        '伝票種類名
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouKindName
                        StrW_Name = "伝票種類名"
                        ' 伝票種類名 starts at the same X 52.8 as 取引区分. At 19 units wide it reaches
                        ' 71.8, and Center alignment places a shorter name in the middle of that
                        ' span.
                        SngW_PrintPX = 52.8
                        SngW_PrintPY = 3
                        StrW_SampleData = "*---伝票種類名---*"
                        SngW_PrintCountW = 19
                        IntW_PrintCountWAlign = CYRIBEX_HorizontalAlignment.Center
                        SngW_PrintCellSpaceW = 1
                        '------------------------------------------------------------------------------------
                        '明細情報
                        '------------------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                        BlnW_Print = False
                        IntW_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        StrW_Name = "明細情報"
                        '---------------------------------------------------------------------------
                        '商品№
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                        StrW_Name = "商品№"
                        SngW_PrintPX = 11
                        SngW_PrintPY = 9
                        StrW_SampleData = "99999999"
                        SngW_PrintCountW = 8
                        ' For the Teitan default style this is 8, so Int_MaxPrintDataCount is 8
                        ' and each of the three arrays written below gets indexes 0 to 7.
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        ' Each detail item holds one value per row and a Y step of 2. Read as a
                        ' per-row step, with 8 rows the last row sits at 9 + 7 × 2 = 23, above the
                        ' footer items that start at Y 26.
                        SngW_Add_MoveY = 2
                        '---------------------------------------------------------------------------
                        '品名
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                        StrW_Name = "品名"
                        ' 品名 has two Bottom-aligned rows from Y 9, and with the Y step of 2, row n
                        ' starts at Y 9 + 2 × n (n from 0). At one unit per row, each detail row's
                        ' name uses Y 9 and 10, and the next row's name starts at 11.
                        SngW_PrintPX = 18
                        SngW_PrintPY = 9
                        StrW_SampleData = Cls_Item.Cls_NSDString.NSDJoin( _
                                            "* -------------- 品名(1) ------------- *," & _
                                            "* -------------- 品名(2) ------------- *", vbNewLine)
                        SngW_PrintRowCount = 2
                        IntW_PrintRowStyle = CYRIBEX_VerticalAlignment.Bottom
                        ' At 40 wide from X 18 the name reaches X 58 on the Y 9 line. No other Y 9
                        ' item starts after X 18 until 引合 at X 76.
                        SngW_PrintCountW = 40
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        SngW_Add_MoveY = 2
                        '---------------------------------------------------------------------------
                        '入数
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_IriSuu
                        StrW_Name = "入数"
                        ' At one unit per character the columns follow each other without overlap:
                        ' 50.9 + 5 = 55.9 (ケース数), 55.9 + 5 = 60.9 (数量), 68.9 + 7 = 75.9 (単価), 75.9
                        ' + 10 = 85.9 (金額).
                        SngW_PrintPX = 50.9
                        ' Quantity columns sit at Y 10, one unit below the code, name, 引合 and 備考
                        ' items at Y 9 of the same detail row.
                        SngW_PrintPY = 10
                        StrW_SampleData = "99999"
                        ' In the fixed-count style IntW_PrintFixCount is the character count,
                        ' placed right-aligned. Keep it equal to the sample length, here 5 for
                        ' "99999".
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        IntW_PrintFixCount = 5
                        SngW_PrintCellSpaceW = 1
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        SngW_Add_MoveY = 2
                        '---------------------------------------------------------------------------
                        'ケース数
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_CaseSuu
                        StrW_Name = "ケース数"
                        SngW_PrintPX = 55.9
                        SngW_PrintPY = 10
                        StrW_SampleData = "99999"
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        IntW_PrintFixCount = 5
                        SngW_PrintCellSpaceW = 1
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        SngW_Add_MoveY = 2
                        '---------------------------------------------------------------------------
                        '数量
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                        StrW_Name = "数量"
                        SngW_PrintPX = 60.9
                        SngW_PrintPY = 10
                        StrW_SampleData = "9999999"
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        ' Seven digits from 60.9 end at 67.9, leaving a one-unit gap before 納品数量
                        ' at 68.9.
                        IntW_PrintFixCount = 7
                        SngW_PrintCellSpaceW = 1
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        SngW_Add_MoveY = 2
                        '---------------------------------------------------------------------------
                        '納品数量
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_NouhinSuu
                        StrW_Name = "納品数量"
                        SngW_PrintPX = 68.9
                        SngW_PrintPY = 10
                        StrW_SampleData = "9999999"
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        IntW_PrintFixCount = 7
                        SngW_PrintCellSpaceW = 1
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        SngW_Add_MoveY = 2
                        '---------------------------------------------------------------------------
                        '引合
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Hikiai
                        StrW_Name = "引合"
                        SngW_PrintPX = 76
                        ' Covers the same X range as 単価 but on Y 9, the line above the price.
                        SngW_PrintPY = 9
                        StrW_SampleData = "**"
                        SngW_PrintCountW = 2
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        SngW_Add_MoveY = 2
                        '---------------------------------------------------------------------------
                        '単価
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Tanka
                        StrW_Name = "単価"
                        SngW_PrintPX = 75.9
                        SngW_PrintPY = 10
                        StrW_SampleData = "9999999999"
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        IntW_PrintFixCount = 10
                        SngW_PrintCellSpaceW = 1
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        SngW_Add_MoveY = 2
                        '---------------------------------------------------------------------------
                        '金額
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kin
                        StrW_Name = "金額"
                        SngW_PrintPX = 85.9
                        SngW_PrintPY = 10
                        StrW_SampleData = "9999999999"
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        IntW_PrintFixCount = 10
                        SngW_PrintCellSpaceW = 1
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        SngW_Add_MoveY = 2
                        '---------------------------------------------------------------------------
                        '明細備考
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiBikou
                        StrW_Name = "明細備考"
                        SngW_PrintPX = 97
                        SngW_PrintPY = 9
                        StrW_SampleData = Cls_Item.Cls_NSDString.NSDJoin( _
                                            "* --- 備考(1) -- *," & _
                                            "* --- 備考(2) -- *", vbNewLine)
                        ' Two rows match the Y step of 2, so at one unit per row each detail row's
                        ' note spans both its Y 9 and Y 10 lines. Center places a one-line note
                        ' between them.
                        SngW_PrintRowCount = 2
                        IntW_PrintRowStyle = CYRIBEX_VerticalAlignment.Center
                        SngW_PrintCountW = 18
                        IntW_PrintDataMaxCount = IntW_MeisaiMaxCount
                        SngW_Add_MoveY = 2
                        '------------------------------------------------------------------------------------
                        'フッター情報
                        '------------------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo
                        BlnW_Print = False
                        IntW_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        StrW_Name = "フッター情報"
                        '---------------------------------------------------------------------------
                        '摘要
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo
                        StrW_Name = "摘要"
                        ' At X 12 with width 40, the summary reaches X 52, left of the first total
                        ' column at X 56.
                        SngW_PrintPX = 12
                        ' Footer items start at Y 26, below the last detail row.
                        SngW_PrintPY = 26
                        StrW_SampleData = Cls_Item.Cls_NSDString.NSDJoin( _
                                            "* ------------- 摘要(1) -------------- *," & _
                                            "* ------------- 摘要(2) -------------- *," & _
                                            "* ------------- 摘要(3) -------------- *", vbNewLine)
                        ' 摘要 has three Top-aligned rows from Y 26, so a short summary lands on its
                        ' first row, level with the totals at Y 26.
                        SngW_PrintRowCount = 3
                        IntW_PrintRowStyle = CYRIBEX_VerticalAlignment.Top
                        SngW_PrintCountW = 40
                        '---------------------------------------------------------------------------
                        '合計ケース数
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalCaseSuu
                        StrW_Name = "合計ケース数"
                        ' 合計ケース数 has five right-aligned digits, the same count as the detail ケース数
                        ' column.
                        SngW_PrintPX = 56
                        SngW_PrintPY = 26
                        StrW_SampleData = "99999"
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        IntW_PrintFixCount = 5
                        SngW_PrintCellSpaceW = 1
                        '------------------------------------------------------------------------------------
                        '合計数量
                        '------------------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                        StrW_Name = "合計数量"
                        ' X 60.9 and 68.9 match the detail 数量 and 納品数量 columns, so totals print
                        ' under their rows.
                        SngW_PrintPX = 60.9
                        SngW_PrintPY = 26
                        StrW_SampleData = "9999999"
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        IntW_PrintFixCount = 7
                        SngW_PrintCellSpaceW = 1
                        '------------------------------------------------------------------------------------
                        '合計納品数量
                        '------------------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalNouhinSuu
                        StrW_Name = "合計納品数量"
                        SngW_PrintPX = 68.9
                        SngW_PrintPY = 26
                        StrW_SampleData = "9999999"
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        IntW_PrintFixCount = 7
                        SngW_PrintCellSpaceW = 1
                        '------------------------------------------------------------------------------------
                        '合計金額
                        '------------------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalKin
                        StrW_Name = "合計金額"
                        ' Twelve digits from 83.9 end at 95.9, the same right edge as the 10-digit
                        ' 金額 column (85.9 + 10).
                        SngW_PrintPX = 83.9
                        SngW_PrintPY = 26
                        StrW_SampleData = "999999999999"
                        IntW_HorizontalStyle = CYRIBEX_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntW_PrintFixCountAlign = CYRIBEX_HorizontalAlignment.Right
                        IntW_PrintFixCount = 12
                        SngW_PrintCellSpaceW = 1
                        '------------------------------------------------------------------------------------
                        'その他情報
                        '------------------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo
                        BlnW_Print = False
                        IntW_ItemStyle = CYRIBEX_PrintOutItem_Style.Style_Name
                        StrW_Name = "その他情報"
                        '---------------------------------------------------------------------------
                        '自社伝票№
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                        ' Kept in the layout but not printed by default. Its two-line sample
                        ' matches RowCount 2.
                        BlnW_Print = False
                        StrW_Name = "自社伝票№"
                        ' At X 5 and Y 2.2 this item sits left of 得意先№ at X 10, the leftmost
                        ' printed header item.
                        SngW_PrintPX = 5
                        SngW_PrintPY = 2.2
                        ' Each sample line is four characters, within width 5. The two lines are
                        ' joined with vbNewLine directly rather than through NSDJoin.
                        StrW_SampleData = "0000" & vbNewLine & "0001"
                        SngW_PrintRowCount = 2
                        IntW_PrintRowStyle = CYRIBEX_VerticalAlignment.Bottom
                        SngW_PrintCountW = 5
                        '---------------------------------------------------------------------------
                        '請求日
                        '---------------------------------------------------------------------------
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                        BlnW_Print = False
                        StrW_Name = "請求日"
                        SngW_PrintPX = 104
                        ' Y 28 lies below the footer line at Y 26, and X 104 lies right of the
                        ' 合計金額 column, which ends at 95.9.
                        SngW_PrintPY = 28
                        StrW_SampleData = "9999/99/99"
                        SngW_PrintCountW = 10
                        BlnW_DayChange = True
                        ' yyyy/MM/dd yields 10 characters, matching width 10.
                        ObjW_DayFormat = "yyyy/MM/dd"
                    ' Any index without its own Case, not only one past MaxIndex, makes the
                    ' caller's loop stop. The item is still written below with the default values.
                    Case Else
                        Set_Item = False
                End Select

                ' ClsRef_Item is ByRef, so when the caller passes an array element the new item
                ' lands in that slot.
                If ClsRef_Item Is Nothing Then
                    ' Only a Nothing argument gets a new object. A passed item is edited in place,
                    ' so any other reference to that same object sees the new values too.
                    ClsRef_Item = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo
                End If
                ' Every field is overwritten, including unset defaults, so an item reused for
                ' another index keeps nothing from before.
                With ClsRef_Item
                    .Str_ItemName = StrW_Name
                    .Int_ItemStyle = IntW_ItemStyle
                    .Bln_Print = BlnW_Print
                    .Sng_Print_X = SngW_PrintPX
                    .Sng_Print_Y = SngW_PrintPY
                    .Sng_Print_Hosei_X = SngW_PrintHoseiX
                    .Sng_Print_Hosei_Y = SngW_PrintHoseiY
                    ' Both sizing groups are written for every item, whatever its style. A
                    ' width-style item carries Int_Print_FixCount 0, and a fixed-count item
                    ' carries Sng_Print_Width_Count 0 with Left width alignment.
                    .Int_HorizontalSettingStyle = IntW_HorizontalStyle
                    .Sng_Print_Width_Count = SngW_PrintCountW
                    .Int_Print_Width_Align = IntW_PrintCountWAlign
                    .Int_Print_FixCount = IntW_PrintFixCount
                    .Int_Print_FixCount_Align = IntW_PrintFixCountAlign
                    .Sng_Print_Width_Space = SngW_PrintCellSpaceW
                    .Int_HorizontalMaxCount = IntW_HorizontalMaxCount
                    ' Sng_Print_Row_Count is a Single, though every case uses a whole number from
                    ' 1 to 3.
                    .Sng_Print_Row_Count = SngW_PrintRowCount
                    .Int_Print_Row_Align = IntW_PrintRowStyle
                    .Int_VerticalMaxCount = IntW_VerticalMaxCount
                    .Sng_Print_AddX = SngW_Add_MoveX
                    ' Only detail items carry a nonzero Sng_Print_AddY, which is 2. Sng_Print_AddX
                    ' is 0 for every item.
                    .Sng_Print_AddY = SngW_Add_MoveY
                    .Str_Add_BeforeString = StrW_AddBeforeString
                    .Str_Add_AfterString = StrW_AddAfterString
                    .Bln_DayChange = BlnW_DayChange
                    ' The Object format converts to String on assignment, and Nothing stays
                    ' Nothing.
                    .Str_DayChangeFormat = ObjW_DayFormat
                    ' A clone is stored rather than the shared font object. ClsW_Font is never
                    ' assigned in this method, so Cls_Font is always Nothing here.
                    If ClsW_Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = CType(ClsW_Font.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    End If
                    ' This stays equal to the array lengths set next. A header item gets 1 here
                    ' and a single slot at index 0.
                    .Int_MaxPrintDataCount = IntW_PrintDataMaxCount
                    ' ReDim without Preserve recreates the three parallel arrays empty, each with
                    ' IntW_PrintDataMaxCount elements (upper bound n - 1). A count of 0 gives
                    ' zero-length arrays.
                    ReDim .Str_PrintData(IntW_PrintDataMaxCount - 1)
                    ReDim .Int_StrikethroughLineStyle(IntW_PrintDataMaxCount - 1)
                    ReDim .Bln_StrikethroughLine(IntW_PrintDataMaxCount - 1)
                    ' Str_SampleData is one string for the whole item, even for detail items that
                    ' have several data slots.
                    .Str_SampleData = StrW_SampleData
                    .Int_SampleDataStyle = IntW_SampleDataStyle
                End With
            Catch ex As Exception
            End Try
        End Function

#End Region

    End Class

End Class
