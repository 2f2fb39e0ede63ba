' Builds the print layout for one item of a sales slip form, chosen by an index from 0 to 39, and
' writes it into a caller-supplied item info object. Each call first resets every layout setting
' to a default. A Select Case then overrides only the settings that item needs, such as position,
' width, row count, fixed digit count and sample text. The finished values are then copied into
' the ByRef object, which is created when Nothing is passed. Detail items are repeated once per
' detail row, using the maximum detail count read from Cls_Item. Indexes 0, 13, 27 and 37 are
' non-printing captions that divide the items into header, detail, footer and other sections.
Partial Public Class NSDUriageDenpyou
    Partial Public Class NSDUriage_Kagu
        Implements System.IDisposable
#Region "処理領域"

        '*****************************************************************
        '*  レイアウト設定
        '*
        '*  VAL1:IntVal_Index As Integer	    :   設定レイアウト情報インデックス
        '*  RET1:ClsRef_Item As NSDPPI_ItemInfo	:   設定レイアウト
        '*  機能
        '*
        '*  履歴
        '*                                          2009.03.04:作成
        '*****************************************************************
        Public Function Set_Item(ByVal IntVal_Index As Integer, _
                                 ByRef ClsRef_Item As CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo) As Boolean
            ' The result stays True unless the index falls through to Case Else. The Catch at the
            ' end of the method does not change it.
            Dim BlnRet As Boolean = True
            ' The working copies below hold one item's settings until they are copied into
            ' ClsRef_Item at the end. Items that keep a default never mention that setting in
            ' their Case.
            Dim BlnPrint As Boolean                                                 '印字する／しない
            Dim StrItemName As String = Nothing                                     '項目名
            Dim IntItemStyle As CYRIBEXClass.NSD_PrintOutItem_Style = Nothing           '項目構造
            Dim SngPrintX As Single = 0.0!                                          'X位置
            Dim SngPrintY As Single = 0.0!                                          'Y位置
            Dim IntHorizontalSettingStyle As CYRIBEXClass.NSD_Print_Horizontal_Setting_Style = Nothing
            ' Used when the horizontal style is Style_Width. Items that use Style_FixInputCount
            ' leave this at 0 and set IntPrintFixCount instead.
            Dim SngPrintWidthCount As Single = 0.0!                                 '幅（文字数） 
            Dim IntPrintWidthAlign As CYRIBEXClass.NSD_HorizontalAlignment = Nothing    '印字文字列
            Dim IntPrintFixCount As Integer = 0                                     '文字数
            Dim IntPrintFixCountAlign As CYRIBEXClass.NSD_HorizontalAlignment = Nothing '文字数位置
            Dim IntHorizontalMaxCount As Integer = 0                                '最大列数
            Dim SngPrintWidthSpace As Single = 0.0!                                 '列間隔
            Dim SngPrintRowCount As Single = 1.0!                                   '行数
            Dim IntPrintRowAlign As CYRIBEXClass.NSD_VerticalAlignment = CYRIBEXClass.NSD_VerticalAlignment.Top       '行の整列
            Dim IntVerticalMaxCount As Integer = 0                                  '最大行数
            Dim SngPrintAddX As Single = 0.0!                                       'X軸追加
            Dim SngPrintAddY As Single = 0.0!                                       'Y軸追加
            Dim ClsPrnFont As CYRIBEXClass.NSD_FontInfo.NSDFontInfo = Nothing           'フォント情報
            ' Sets the length of the per-item data arrays at the end of the method. It stays 1 for
            ' single-value items and becomes the detail row count for items 14 to 26.
            Dim IntMaxPrintDataCount As Integer = 1                                 '最大印字データ件数
            ' Has no initializer because it is always assigned from Cls_Item before the Select
            ' uses it.
            Dim IntMaxMeisaiCount As Integer                                        '最大明細件数
            Dim StrSampleData As String = Nothing
            Dim IntSamplePrint As CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle = CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal    'サンプルデータ設定
            Dim SngPrintAddAfterX As Single = 0.0!                                  'X軸追加
            Dim SngPrintAddAfterY As Single = 0.0!                                  'Y軸追加
            Dim StrAddBeforeString As String = Nothing
            Dim StrAddAfterString As String = Nothing
            Dim BlnPrint_DayChange As Boolean = False                               '日付変換
            ' Declared as Object but only ever given a String or Nothing. It is converted with
            ' CStr when stored in the item.
            Dim StrPrint_DayChangeFormat As Object = Nothing                        '日付変換書式
            Try

                ' The initializers above are applied again here so that every setting is known
                ' before the Select. Each Case then relies on these defaults for anything it does
                ' not assign.
                BlnPrint = True
                StrItemName = Nothing
                IntItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Data
                SngPrintX = 0.0!
                SngPrintY = 0.0!
                IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                SngPrintWidthCount = 0.0!
                IntPrintWidthAlign = CYRIBEXClass.NSD_HorizontalAlignment.Left
                IntPrintFixCount = 0
                IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Left
                IntHorizontalMaxCount = 0
                SngPrintWidthSpace = 0.0!
                SngPrintRowCount = 1.0!
                IntPrintRowAlign = CYRIBEXClass.NSD_VerticalAlignment.Top
                IntVerticalMaxCount = 0
                SngPrintAddX = 0.0!
                SngPrintAddY = 0.0!
                ClsPrnFont = Nothing
                IntMaxPrintDataCount = 1
                StrSampleData = Nothing
                IntSamplePrint = CYRIBEXClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal
                SngPrintAddAfterX = 0.0!
                SngPrintAddAfterY = 0.0!
                StrAddBeforeString = Nothing
                StrAddAfterString = Nothing
                BlnPrint_DayChange = False                               '日付変換
                StrPrint_DayChangeFormat = Nothing                        '日付変換書式
                ' The configured detail count is the starting value. The slip style below can
                ' replace it.
                IntMaxMeisaiCount = Cls_Item.IntCls_MaxMeisaiCount '最大明細件数
                ' Style number 0 forces six detail rows whatever count was configured. Any other
                ' style number keeps the configured count.
                Select Case Cls_Item.IntCls_DenpyouStyleNo
                    Case 0
                        IntMaxMeisaiCount = 6
                End Select

                ' Index ranges are 0 header caption, 1 to 12 header fields, 13 detail caption, 14
                ' to 26 detail fields, 27 footer caption, 28 to 36 footer fields, 37 other
                ' caption, and 38 to 39 fields that are not printed by default.
                Select Case IntVal_Index
                    ' Caption entries only set Style_Name, switch printing off and give a name.
                    ' Every position and size stays at its default of 0.
                    Case 0
                        IntItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        BlnPrint = False
                        StrItemName = "ヘッダー情報"

                    ' X and Y are given in the same layout units as every other Case. The width of
                    ' 10 characters is wider than the 5-digit sample.
                    Case 1
                        StrItemName = "得意先№"
                        SngPrintX = 12.0!
                        SngPrintY = 4.0!
                        StrSampleData = "99999"
                        SngPrintWidthCount = 10.0!

                    ' The four sample lines are joined with vbNewLine by NSDJoin. This matches the
                    ' row count of 4 set below, so the sample fills every row of the block.
                    Case 2
                        StrItemName = "得意先名"
                        SngPrintX = 21.0!
                        SngPrintY = 1.0!
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ----- 得意先名(1) ----- *,* ----- 得意先名(2) ----- *,* ----- 得意先名(3) ----- *,* ----- 得意先名(4) ----- *", vbNewLine)
                        ' A multi-row item takes SngPrintRowCount rows, and Center places the text
                        ' vertically within that block instead of at the default Top.
                        SngPrintRowCount = 4.0!
                        IntPrintRowAlign = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 27.0!

                    Case 3
                        StrItemName = "営業所コード"
                        SngPrintX = 12.0!
                        SngPrintY = 6.0!
                        StrSampleData = "99999"
                        SngPrintWidthCount = 10.0!

                    Case 4
                        StrItemName = "営業所名"
                        SngPrintX = 21.0!
                        SngPrintY = 5.0!
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ----- 営業所名(1) ----- *,* ----- 営業所名(2) ----- *", vbNewLine)
                        SngPrintRowCount = 2.0!
                        IntPrintRowAlign = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 27.0!

                    ' Items 5 to 8, 11 and 12 all use Y 5.8 and so share one printed line. Their X
                    ' values step across it as 54, 59.5, 67, 80.5, 88 and 95.
                    Case 5
                        StrItemName = "取引区分"
                        SngPrintX = 54.0!
                        SngPrintY = 5.8!
                        StrSampleData = "99999"
                        SngPrintWidthCount = 5.0!

                    Case 6
                        StrItemName = "注文番号"
                        SngPrintX = 59.5!
                        SngPrintY = 5.8!
                        StrSampleData = "9999999"
                        SngPrintWidthCount = 7.0!

                    Case 7
                        StrItemName = "ご注文者"
                        SngPrintX = 67.0!
                        SngPrintY = 5.8!
                        StrSampleData = "*--ご注文者--*"
                        SngPrintWidthCount = 14.0!

                    ' The width of 7 characters equals the length of the 7-character sample.
                    Case 8
                        StrItemName = "取引先コード"
                        SngPrintX = 80.5!
                        SngPrintY = 5.8!
                        StrSampleData = "*TCode*"
                        SngPrintWidthCount = 7.0!

                    ' This block starts at Y 1.0 and has three centered rows. It sits at X 74, to
                    ' the right of the customer name block at X 21.
                    Case 9
                        StrItemName = "取引先名"
                        SngPrintX = 74.0!
                        SngPrintY = 1.0!
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ------- 取引先名(1) ------- *,* ------- 取引先名(2) ------- *,* ------- 取引先名(3) ------- *", vbNewLine)
                        SngPrintRowCount = 3.0!
                        IntPrintRowAlign = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 31.0!

                    ' This caption-like field sits at Y 10, one line above the detail remarks item
                    ' 26 at the same X of 75.
                    Case 10
                        StrItemName = "明細備考名"
                        SngPrintX = 75.0!
                        SngPrintY = 10.0!
                        StrSampleData = "*-明細備考名-*"
                        SngPrintWidthCount = 14.0!

                    ' Date conversion is switched on with the format yyMMdd, so a value prints as
                    ' six digits. This matches the six-character sample and the width of 6.
                    Case 11
                        StrItemName = "発行年月日"
                        SngPrintX = 88.0!
                        SngPrintY = 5.8!
                        BlnPrint_DayChange = True
                        StrPrint_DayChangeFormat = "yyMMdd"
                        StrSampleData = "999999"
                        SngPrintWidthCount = 6.0!
                        SngPrintWidthSpace = 1.0!

                    ' At 11 characters, the slip number is the widest field on the shared Y 5.8
                    ' line.
                    Case 12
                        StrItemName = "伝票番号"
                        SngPrintX = 95.0!
                        SngPrintY = 5.8!
                        StrSampleData = "99999999999"
                        SngPrintWidthCount = 11.0!

                    Case 13
                        IntItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        BlnPrint = False
                        StrItemName = "明細情報"

                    ' Every detail item from here to 26 sets IntMaxPrintDataCount to the detail
                    ' row count and SngPrintAddY to 2.0. That makes each item a column of repeated
                    ' values.
                    Case 14
                        StrItemName = "商品№"
                        SngPrintX = 12.0!
                        SngPrintY = 11.0!
                        StrSampleData = "99999"
                        SngPrintWidthCount = 10.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        ' Detail fields use Y 11 and 12, a two-line span that equals this 2.0
                        ' step. With the six rows of style 0, 11 + 6 × 2 = 23, which ends just
                        ' above the footer items that start at Y 23.5.
                        SngPrintAddY = 2.0!

                    Case 15
                        StrItemName = "品名"
                        SngPrintX = 21.0!
                        SngPrintY = 11.0!
                        StrSampleData = "* -------- 品名 --------- *"
                        SngPrintWidthCount = 27.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    ' This item starts at X 12 on the second detail line, Y 12, below the product
                    ' number. At 36 characters it is the widest detail field.
                    Case 16
                        StrItemName = "規格"
                        SngPrintX = 12.0!
                        SngPrintY = 12.0!
                        StrSampleData = "* ------------- 規格 ------------- *"
                        SngPrintWidthCount = 36.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    ' Style_FixInputCount lays the value out as a fixed count of 5 characters,
                    ' right aligned, with a spacing of 1.0 between positions. The 5-digit sample
                    ' fills every position.
                    Case 17
                        StrItemName = "訂正数量"
                        SngPrintX = 48.0!
                        SngPrintY = 11.0!
                        StrSampleData = "99999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 5
                        SngPrintWidthSpace = 1.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    ' This item shares X 48 with the corrected quantity above it. The corrected
                    ' value is on the first detail line, Y 11, and the plain value is on the
                    ' second, Y 12.
                    Case 18
                        StrItemName = "数量"
                        SngPrintX = 48.0!
                        SngPrintY = 12.0!
                        StrSampleData = "99999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 5
                        SngPrintWidthSpace = 1.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    ' This two-line item is centered in a narrow width of 3. Its sample has one
                    ' short entry per line.
                    Case 19
                        StrItemName = "引合"
                        SngPrintX = 53.0!
                        SngPrintY = 11.0!
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*1*,*2*", vbNewLine)
                        SngPrintRowCount = 2.0!
                        IntPrintRowAlign = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 3.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    ' The unit price uses a fixed count of 10, matching its 10-digit sample. Other
                    ' money fields use 8.
                    Case 20
                        StrItemName = "単価"
                        SngPrintX = 56.0!
                        SngPrintY = 12.0!
                        StrSampleData = "9999999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 10
                        SngPrintWidthSpace = 1.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    ' The same pairing as quantity repeats at X 66 for amounts and X 97 for
                    ' selling amounts. In each pair, the corrected value is on Y 11 and the plain
                    ' value is on Y 12.
                    Case 21
                        StrItemName = "訂正金額"
                        SngPrintX = 66.0!
                        SngPrintY = 11.0!
                        StrSampleData = "99999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 8
                        SngPrintWidthSpace = 1.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    Case 22
                        StrItemName = "金額"
                        SngPrintX = 66.0!
                        SngPrintY = 12.0!
                        StrSampleData = "99999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 8
                        SngPrintWidthSpace = 1.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    ' This item sits alone at X 89 on the second detail line, with no corrected
                    ' counterpart on Y 11.
                    Case 23
                        StrItemName = "売単価"
                        SngPrintX = 89.0!
                        SngPrintY = 12.0!
                        StrSampleData = "99999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 8
                        SngPrintWidthSpace = 1.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    Case 24
                        StrItemName = "訂正売価金額"
                        SngPrintX = 97.0!
                        SngPrintY = 11.0!
                        StrSampleData = "99999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 8
                        SngPrintWidthSpace = 1.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    Case 25
                        StrItemName = "売価金額"
                        SngPrintX = 97.0!
                        SngPrintY = 12.0!
                        StrSampleData = "99999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 8
                        SngPrintWidthSpace = 1.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    ' This two-row block at X 75 starts on Y 11 and so covers both detail lines of
                    ' each row. It sits below item 10 at the same X.
                    Case 26
                        StrItemName = "明細備考"
                        SngPrintX = 75.0!
                        SngPrintY = 11.0!
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("*明細備考(1)-*,*明細備考(2)-*", vbNewLine)
                        SngPrintRowCount = 2.0!
                        IntPrintRowAlign = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 14.0!
                        IntMaxPrintDataCount = IntMaxMeisaiCount
                        SngPrintAddY = 2.0!

                    Case 27
                        IntItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        BlnPrint = False
                        StrItemName = "フッター情報"

                    ' Items 28 and 29 are two-row text blocks at X 12. They start at Y 23.5 and
                    ' 26.5, and that 3.0 gap leaves room for the two rows of the first block.
                    Case 28
                        StrItemName = "摘要1"
                        SngPrintX = 12.0!
                        SngPrintY = 23.5!
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---------- 摘要1(1) ---------- *,* ---------- 摘要1(2) ---------- *", vbNewLine)
                        SngPrintRowCount = 2.0!
                        IntPrintRowAlign = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 34.0!

                    Case 29
                        StrItemName = "摘要2"
                        SngPrintX = 12.0!
                        SngPrintY = 26.5!
                        StrSampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---------- 摘要2(1) ---------- *,* ---------- 摘要2(2) ---------- *", vbNewLine)
                        SngPrintRowCount = 2.0!
                        IntPrintRowAlign = CYRIBEXClass.NSD_VerticalAlignment.Center
                        SngPrintWidthCount = 34.0!

                    ' Totals reuse the X values of the matching detail columns, which are 48, 66
                    ' and 97. Plain totals sit at Y 24.0 and corrected totals at Y 25.8. They are
                    ' printed once, so IntMaxPrintDataCount stays 1.
                    Case 30
                        StrItemName = "数量合計"
                        SngPrintX = 48.0!
                        SngPrintY = 24.0!
                        StrSampleData = "99999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 5
                        SngPrintWidthSpace = 1.0!

                    Case 31
                        StrItemName = "訂正数量合計"
                        SngPrintX = 48.0!
                        SngPrintY = 25.8!
                        StrSampleData = "99999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 5
                        SngPrintWidthSpace = 1.0!

                    Case 32
                        StrItemName = "金額合計"
                        SngPrintX = 66.0!
                        SngPrintY = 24.0!
                        StrSampleData = "99999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 8
                        SngPrintWidthSpace = 1.0!

                    Case 33
                        StrItemName = "訂正金額合計"
                        SngPrintX = 66.0!
                        SngPrintY = 25.8!
                        StrSampleData = "99999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 8
                        SngPrintWidthSpace = 1.0!

                    Case 34
                        StrItemName = "売価金額合計"
                        SngPrintX = 97.0!
                        SngPrintY = 24.0!
                        StrSampleData = "99999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 8
                        SngPrintWidthSpace = 1.0!

                    Case 35
                        StrItemName = "訂正売価金額合計"
                        SngPrintX = 97.0!
                        SngPrintY = 25.8!
                        StrSampleData = "99999999"
                        IntHorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        IntPrintFixCountAlign = CYRIBEXClass.NSD_HorizontalAlignment.Right
                        IntPrintFixCount = 8
                        SngPrintWidthSpace = 1.0!

                    ' The date format contains spaces, so a converted date prints as 8 characters
                    ' like the sample "99 99 99". The horizontal style is not changed here, so it
                    ' stays Style_Width.
                    Case 36
                        StrItemName = "受領年月日"
                        SngPrintX = 75.3!
                        SngPrintY = 24.2!
                        BlnPrint_DayChange = True
                        StrPrint_DayChangeFormat = "yy MM dd"
                        StrSampleData = "99 99 99"
                        IntPrintFixCount = 10
                        SngPrintWidthSpace = 1.05!

                    Case 37
                        IntItemStyle = CYRIBEXClass.NSD_PrintOutItem_Style.Style_Name
                        BlnPrint = False
                        StrItemName = "その他情報"

                    ' Items 38 and 39 have full positions and sample data but switch printing off.
                    ' Their layout is therefore stored but not printed by default.
                    Case 38
                        StrItemName = "自社伝票№"
                        BlnPrint = False
                        SngPrintX = 6.0!
                        SngPrintY = 1.0!
                        ' This sample is built by direct concatenation rather than NSDJoin. It
                        ' still gives two lines, matching the row count of 2 with Bottom
                        ' alignment.
                        StrSampleData = "0000" & vbNewLine & "0001"
                        SngPrintRowCount = 2.0!
                        IntPrintRowAlign = CYRIBEXClass.NSD_VerticalAlignment.Bottom
                        SngPrintWidthCount = 5.0!

                    ' The four-digit-year format produces 10 characters, which matches both the
                    ' sample and the width of 10.
                    Case 39
                        StrItemName = "請求日"
                        BlnPrint = False
                        SngPrintX = 64.0!
                        SngPrintY = 28.0!
                        BlnPrint_DayChange = True
                        StrPrint_DayChangeFormat = "yyyy/MM/dd"
                        StrSampleData = "9999/99/99"
                        SngPrintWidthCount = 10.0!

                    ' Any index below 0 or above 39 gives False. The code after the Select still
                    ' runs, so the item is filled with the default settings.
                    Case Else
                        BlnRet = False
                End Select

                ' When the caller passes Nothing, a new object is created and returned through
                ' ByRef. Otherwise the existing object is overwritten field by field.
                If ClsRef_Item Is Nothing = True Then
                    ClsRef_Item = New CYRIBEXPrinterPrintInfo.NSDPPI_ItemInfo
                End If
                With ClsRef_Item
                    .Str_ItemName = StrItemName               '項目名
                    .Int_ItemStyle = IntItemStyle             '項目構造
                    .Bln_Print = BlnPrint                     '印字する／しない
                    .Sng_Print_X = SngPrintX                  '印字Ｘ軸
                    .Sng_Print_Y = SngPrintY                  '印字Ｙ軸
                    ' No Case changes the after-adjustment values, so both correction fields are 0
                    ' for every item.
                    .Sng_Print_Hosei_X = SngPrintAddAfterX    'Ｘ軸補正
                    .Sng_Print_Hosei_Y = SngPrintAddAfterY    'Ｙ軸補正
                    .Int_HorizontalSettingStyle = IntHorizontalSettingStyle
                    .Sng_Print_Width_Count = SngPrintWidthCount      '設定幅（文字数）
                    .Int_Print_Width_Align = IntPrintWidthAlign      '設定幅位置
                    .Int_Print_FixCount = IntPrintFixCount      '設定文字数
                    .Int_Print_FixCount_Align = IntPrintFixCountAlign      '設定文字数位置
                    .Sng_Print_Width_Space = SngPrintWidthSpace             '幅間空白（文字数）
                    ' No Case sets the maximum column or row counts, so both stay 0 for every
                    ' item.
                    .Int_HorizontalMaxCount = IntHorizontalMaxCount        '最大列数
                    .Sng_Print_Row_Count = SngPrintRowCount               '行数
                    .Int_Print_Row_Align = IntPrintRowAlign       '行の位置
                    .Int_VerticalMaxCount = IntVerticalMaxCount                '最大行数
                    .Sng_Print_AddX = SngPrintAddX                            'X軸追加
                    .Sng_Print_AddY = SngPrintAddY                           'Y軸追加
                    .Str_Add_BeforeString = StrAddBeforeString                       '前に追加する文字列
                    .Str_Add_AfterString = StrAddAfterString                       '後に追加する文字列
                    .Bln_DayChange = BlnPrint_DayChange                       '日付変換
                    ' CStr converts the Object-typed format before it is stored. For items without
                    ' date conversion the format is still Nothing.
                    .Str_DayChangeFormat = CStr(StrPrint_DayChangeFormat)                       '日付変換書式
                    ' No Case assigns ClsPrnFont, so every item currently takes the Nothing branch
                    ' and gets no font of its own.
                    If ClsPrnFont Is Nothing = True Then    'フォント設定
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = DirectCast(ClsPrnFont.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    End If
                    ' The stored count and the array sizes below come from the same value, so they
                    ' always agree.
                    .Int_MaxPrintDataCount = IntMaxPrintDataCount             '最大印字データ件数
                    ' ReDim uses an upper bound of count - 1 and discards any earlier contents. A
                    ' single-value item gets one slot, and a detail item under style 0 gets six
                    ' slots, indexed 0 to 5.
                    ReDim .Str_PrintData(IntMaxPrintDataCount - 1)            '印字データ
                    ' This array and the next are sized the same as the print data array, so each
                    ' data slot has its own strikethrough style and flag.
                    ReDim .Int_StrikethroughLineStyle(IntMaxPrintDataCount - 1)
                    ReDim .Bln_StrikethroughLine(IntMaxPrintDataCount - 1)
                    ' The sample text is stored as is. The sample style stays Style_Normal,
                    ' because no Case changes it.
                    .Str_SampleData = StrSampleData
                    .Int_SampleDataStyle = IntSamplePrint
                End With
            Catch ex As Exception
            End Try
            ' The Catch above discards any exception without touching BlnRet, so the result
            ' reflects only whether the index matched a Case.
            Return BlnRet
        End Function
#End Region

    End Class
End Class
