' Builds the layout descriptions for the TypeE sales slip's printable items and moves one slip's
' read data into a print layout. Set_Item maps an item index to fixed positions, widths, row
' counts, alignments and sample text, and writes them into one NSDPPI_ItemInfo; that object is
' created if the caller passes Nothing, otherwise it is overwritten. SetReadDataToPrintData packs
' the header, the detail rows and the layout into one NSD_DATA_VALUE_INFO. It then walks the item
' indexes up to Other_SeikyuDay, asking GetDataValue for each printable item's value and passing
' the result to Cls_UriageDenpyou.SetPrintData. Both methods read the shared Cls_Item (detail
' count, slip style number, string helper, strikethrough settings). The loop reads Bln_Print and
' Int_MaxPrintDataCount from each layout entry, so those values must be in place before it runs.
Imports SyneLin

Partial Public Class NSDUriageDenpyou

    Partial Public Class NSDUriage_TypeE
        Implements IDisposable

        ''' <summary>
        ''' 項目情報クラスを取得する関数(サンプル用プリントアウトイメージ作成処理用)
        ''' </summary>
        ''' <param name="IntVal_Index">項目インデックス</param>
        ''' <param name="ClsRef_Item">項目情報クラス(値をセットした後のPPI内、コース情報のところの項目一覧情報クラスへのアドレスでコール)</param>
        ''' <returns>項目情報クラス に 値を設定した場合 True 
        ''' そうでない場合 False が返ります</returns>
        Public Function Set_Item(ByVal IntVal_Index As Integer _
                                 , ByRef ClsRef_Item As NSDPrinterPrintInfo.NSDPPI_ItemInfo _
                                ) As Boolean

            ' Starts True and is cleared only by Case Else, so every index the Select recognises
            ' returns True, section-header entries included.
            Dim OneBln_Return As Boolean = True         '戻り値

            ' Any exception raised in this block is caught and dropped, so the caller receives the
            ' OneBln_Return value held at that moment, and ClsRef_Item may already be created but
            ' only partly filled.
            Try
                ' Copied into Bln_Print at the end; the four section-header cases and the two
                ' Other_ item cases set it False, and every other case leaves it True.
                Dim OneBln_Data As Boolean = True           '1件のデータの中に複数データがある場合
                Dim OneStr_Item As String = Nothing         '項目名称
                ' Items default to Style_Data; only the section-header cases switch to Style_Name.
                Dim OneInt_Style As NSDClass.NSD_PrintOutItem_Style = NSDClass.NSD_PrintOutItem_Style.Style_Data     '帳票上に表示する情報の意味合い

                '項目の表示位置
                Dim OneSng_Print_X As Single = 0
                ' Case Else and the section-header cases never set a position, so their entries
                ' keep 0,0. Some cases use fractional values such as 4.3 or 63.5, which is why
                ' these are Single.
                Dim OneSng_Print_Y As Single = 0

                ' Style_Width means the width comes from Sng_Print_Width_Count. The numeric cases
                ' (quantity, unit price, amount and the two totals) switch to Style_FixInputCount,
                ' set Int_Print_FixCount instead and leave Width_Count at 0.
                Dim OneInt_Print_HorizontalSettingStyle As NSDClass.NSD_Print_Horizontal_Setting_Style = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_Width 'プリントアウト時の横幅の設定方法
                Dim OneSng_Print_Width_Count As Single = 0          'プリントアウト時の横幅(文字数の時)
                Dim OneInt_Print_Width_Align As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left       'プリントアウト時の横揃えの設定
                Dim OneInt_Print_FixCount As Integer = 0            'プリントアウト時の横幅(数量指定)
                Dim OneInt_Print_FixCount_Align As NSDClass.NSD_HorizontalAlignment = NSDClass.NSD_HorizontalAlignment.Left    'プリントアウト時の横幅(数量指定)の横揃え指定
                ' No case changes this value, so every entry this method writes gets 0 here.
                Dim OneInt_HorizontalMaxCount As Integer = 0        '横文字数指定設定
                ' Stays 0 unless a case sets it; the date and code items use 1.1 or 1, and every
                ' right-aligned numeric item uses 1.
                Dim OneSng_Print_Width_Space As Single = 0          '左上座標(突き出し文字)

                '文字列が複数行にわたる場合の行数の設定
                Dim OneSng_Print_Row_Count As Single = 1
                ' Multi-row items switch this to Center, except Other_JisyaDenpyouNo, which uses
                ' Bottom.
                Dim OneInt_Print_Row_Align As NSDClass.NSD_VerticalAlignment = NSDClass.NSD_VerticalAlignment.Top               'プリントアウト時の縦揃えの設定
                ' No case changes this value, so every entry gets 0.
                Dim OneInt_VerticalMaxCount As Integer = 0          '縦行数指定設定(文字数指定で数指定の上限)

                '補正値
                Dim OneSng_Print_Hosei_X As Single = 0
                ' No case sets a correction value, so Sng_Print_Hosei_X and Sng_Print_Hosei_Y are
                ' always written as 0 by this method.
                Dim OneSng_Print_Hosei_Y As Single = 0

                '文字列関連
                Dim OneCls_Font As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing      'フォント指定
                ' Sets the length of the three per-entry arrays that are ReDim'd at the end.
                ' Header, footer and Other_ items keep 1 slot; every Meisai_ case raises it to
                ' OneInt_MaxMeisaiCount.
                Dim OneInt_MaxPrintDataCount As Integer = 1     'プリントアウトする情報の最大件数
                Dim OneStr_SampleData As String = Nothing       'サンプル表示用データ
                ' No case changes the sample style, so every entry gets Style_Normal.
                Dim OneInt_SampleDataStyle As NSDClass.NSD_PrintOutItem_SampleDataStyle = NSDClass.NSD_PrintOutItem_SampleDataStyle.Style_Normal          'サンプル表示方法
                ' No case sets AddX. AddY stays 0 except in the ten Meisai_ cases, which all set
                ' it to 2.
                Dim OneSng_Print_AddX As Single = 0
                Dim OneSng_Print_AddY As Single = 0
                ' No case sets the before or after strings, so both are written as Nothing.
                Dim OneStr_Add_BeforeString As String = Nothing
                Dim OneStr_Add_AfterString As String = Nothing      '追加文字列(後)
                Dim OneBln_DayChange As Boolean = False         '変換指定有無
                ' Declared as Object but only ever given format strings. It is converted with CStr
                ' when written to Str_DayChangeFormat.
                Dim OneStr_Day As Object = Nothing              '指定方法

                ' Both values come from the shared Cls_Item, so the same index can produce
                ' different slot counts depending on how Cls_Item is set up.
                Dim OneInt_MaxMeisaiCount As Integer = Cls_Item.IntCls_MaxMeisaiCount               '指定明細数(横)
                Dim OneInt_DenpyouStyleNo As Integer = Cls_Item.IntCls_DenpyouStyleNo               '伝票形態

                ' A slip style number of 0 forces six detail slots whatever IntCls_MaxMeisaiCount
                ' holds. For example, style 0 with a stored count of 10 gives 6 slots, while style
                ' 2 with a stored count of 8 gives 8 slots.
                If OneInt_DenpyouStyleNo = 0 Then
                    OneInt_MaxMeisaiCount = 6
                End If

                '項目の情報を設定する
                Select Case IntVal_Index
                    ' The section-header entries (HeaderInfo, MeisaiInfo, FooterInfo, OtherInfo)
                    ' carry only a name, Style_Name and Bln_Print False. Their positions, widths
                    ' and sample text keep the defaults.
                    Case NSD_UriageDenpyou_Data_PrintState_Index.HeaderInfo
                        OneBln_Data = False
                        OneInt_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name   '帳票上に表示する情報の意味合い
                        OneStr_Item = "ヘッダー情報"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiNo
                        ' For plain text items the width is a character count given in
                        ' Sng_Print_Width_Count. Here it is 10 for a 5-digit sample, so the slot
                        ' is wider than the sample.
                        OneStr_Item = "得意先№"     '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 18         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 3          'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "99999"         'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 10           'プリントアウト時の横幅(文字数の時)

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TokuisakiName
                        OneStr_Item = "得意先"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 11         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 1          'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "* -------- 得意先名 -------- *" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 30           'プリントアウト時の横幅(文字数の時)

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinArea
                        OneStr_Item = "納品場所"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 14         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 4          'プリントアウト時の左上座標(縦位置)

                        ' Four comma-separated parts are passed with vbNewLine, and the row count
                        ' set below is 4, one row per part. The width of 38 fits one part.
                        OneStr_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ---------- 納品場所(1) ----------- *," _
                                             & "* ---------- 納品場所(2) ----------- *," _
                                             & "* ---------- 納品場所(3) ----------- *," _
                                             & "* ---------- 納品場所(4) ----------- *" _
                                             , vbNewLine) 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 38           'プリントアウト時の横幅(文字数の時)

                        'プリントアウトする行数
                        OneSng_Print_Row_Count = 4      '最大行数

                        ' With four rows reserved, Center positions the printed lines vertically
                        ' inside that four-row block.
                        OneInt_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center   'プリントアウト時の縦揃えの設定

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_TorihikisakiCode
                        OneStr_Item = "取引先コード"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 54         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 7          'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "9999999999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 10           'プリントアウト時の横幅(文字数の時)

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_SyukkaDay
                        OneStr_Item = "出荷日"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 54         'プリントアウト時の左上座標(横位置)
                        ' The vertical position here is fractional (4.3), placing the date between
                        ' whole rows.
                        OneSng_Print_Y = 4.3        'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "99 99 99" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 6            'プリントアウト時の横幅(文字数の時)

                        ' This is the only item that uses a fractional value (1.1) for
                        ' Sng_Print_Width_Space.
                        OneSng_Print_Width_Space = 1.1F

                        '変換指定
                        OneBln_DayChange = True         '変換指定有無
                        OneStr_Day = "yy MM dd"      '指定方法

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki
                        OneStr_Item = "取引先"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 68         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 5          'プリントアウト時の左上座標(縦位置)

                        ' Three comma-separated parts match the row count of 3 set below, with a
                        ' width of 25 characters per row.
                        OneStr_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* ----- 取引先(1) ----- *," _
                                             & "* ----- 取引先(2) ----- *," _
                                             & "* ----- 取引先(3) ----- *" _
                                             , vbNewLine) 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 25           'プリントアウト時の横幅(文字数の時)

                        'プリントアウトする行数
                        OneSng_Print_Row_Count = 3      '最大行数

                        OneInt_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center   'プリントアウト時の縦揃えの設定

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_SeikyuMonth
                        OneStr_Item = "請求月"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 63.5       'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 7          'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 3           'プリントアウト時の横幅(文字数の時)

                        ' Center alignment puts the 3-digit sample in the middle of its
                        ' 3-character slot.
                        OneInt_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Center   'プリントアウト時の横揃えの設定

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderName
                        OneStr_Item = "発注者"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 71.5       'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 1          'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "*発注者 *" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 9           'プリントアウト時の横幅(文字数の時)

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderNo
                        OneStr_Item = "発注№"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 71.5       'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 2.8        'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "999999999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 9           'プリントアウト時の横幅(文字数の時)

                    ' The three items that follow all use row 22.5 and sit left to right at X 14,
                    ' 23 and 33.
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_NouhinKbn
                        OneStr_Item = "納品区分"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 14         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 22.5       'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "*---*" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 5           'プリントアウト時の横幅(文字数の時)

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderShopCode
                        OneStr_Item = "発注店コード"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 23         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 22.5       'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "*-----*" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 7           'プリントアウト時の横幅(文字数の時)

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_OderShopName
                        OneStr_Item = "発注店名"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 33         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 22.5       'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "* --- 発注店名 -- *" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 19           'プリントアウト時の横幅(文字数の時)

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_DenpyouNo
                        OneStr_Item = "伝票番号"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 81         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 2          'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "9999999999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 10           'プリントアウト時の横幅(文字数の時)

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Header_CD
                        OneStr_Item = "CD(チェックデジット)"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 90         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 2          'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 3           'プリントアウト時の横幅(文字数の時)

                        ' Center alignment puts the 3-character sample in the middle of its
                        ' 3-character slot.
                        OneInt_Print_Width_Align = NSDClass.NSD_HorizontalAlignment.Center   'プリントアウト時の横揃えの設定

                    Case NSD_UriageDenpyou_Data_PrintState_Index.MeisaiInfo
                        OneBln_Data = False
                        OneInt_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name   '帳票上に表示する情報の意味合い
                        OneStr_Item = "明細情報"

                    ' Every Meisai_ case repeats once per detail row: each one sets
                    ' OneInt_MaxPrintDataCount to OneInt_MaxMeisaiCount and OneSng_Print_AddY to
                    ' 2.
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsNo
                        OneStr_Item = "商品№"       '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 13         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 10         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        OneStr_SampleData = "99999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 9           'プリントアウト時の横幅(文字数の時)
                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_OderNo
                        OneStr_Item = "発注№"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 13         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 10         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        ' Two comma-separated parts match the row count of 2 set below, so each
                        ' detail slot of this item holds two lines.
                        OneStr_SampleData = Cls_Item.Cls_NSDString.NSDJoin("99999999,99999999" _
                                             , vbNewLine) 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 8           'プリントアウト時の横幅(文字数の時)

                        'プリントアウトする行数
                        OneSng_Print_Row_Count = 2      '最大行数

                        OneInt_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center   'プリントアウト時の縦揃えの設定
                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsCode

                        OneStr_Item = "商品コード"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 20         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 10         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        OneStr_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*商品コード1*," _
                                                                           & "*商品コード2*" _
                                                                           , vbNewLine) 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 13           'プリントアウト時の横幅(文字数の時)

                        'プリントアウトする行数
                        OneSng_Print_Row_Count = 2      '最大行数

                        OneInt_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center   'プリントアウト時の縦揃えの設定

                        ' Besides the two-row layout, this detail item also uses a Width_Space of
                        ' 1, like the numeric columns.
                        OneSng_Print_Width_Space = 1     'プリントアウト時の左上座標(突き出し文字数)
                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_GoodsName
                        OneStr_Item = "商品名"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 34         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 10         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        OneStr_SampleData = "* ------ 商品名 ------ *" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 24           'プリントアウト時の横幅(文字数の時)
                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_KataBan
                        OneStr_Item = "型番"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 34         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 11         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        OneStr_SampleData = "* -------- 型番 ------ *" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 24           'プリントアウト時の横幅(文字数の時)
                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Suu
                        ' Numeric columns use a fixed digit count with right alignment, so values
                        ' line up on their last digit. Here the 6-digit sample matches
                        ' Int_Print_FixCount 6.
                        OneStr_Item = "数量"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 57         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 11         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        OneStr_SampleData = "999999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneInt_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount    'プリントアウト時の横幅の設定方法
                        OneInt_Print_FixCount = 6           'プリントアウト時の横幅(数量指定)
                        OneInt_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right    'プリントアウト時の横幅(数量指定)の横揃え指定
                        OneSng_Print_Width_Space = 1
                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Tanka
                        OneStr_Item = "単価"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 63         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 11         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        OneStr_SampleData = "999999999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneInt_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount    'プリントアウト時の横幅の設定方法
                        ' Uses the same pattern with 9 digits, matching the 9-digit sample
                        ' "999999999".
                        OneInt_Print_FixCount = 9           'プリントアウト時の横幅(文字数の時)
                        OneInt_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right    'プリントアウト時の横幅(数量指定)の横揃え指定
                        OneSng_Print_Width_Space = 1
                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_Kin
                        OneStr_Item = "金額"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 72         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 11         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        OneStr_SampleData = "9999999999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneInt_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount    'プリントアウト時の横幅の設定方法
                        ' Uses the same pattern with 10 digits, matching the 10-digit sample
                        ' "9999999999".
                        OneInt_Print_FixCount = 10           'プリントアウト時の横幅(文字数の時)
                        OneInt_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right      'プリントアウト時の横幅(数量指定)の横揃え指定
                        OneSng_Print_Width_Space = 1
                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiCheck
                        OneStr_Item = "明細チェック"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 82         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 10         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        ' The two parts "**" and "**" give a two-row item whose width is 2
                        ' characters per row.
                        OneStr_SampleData = Cls_Item.Cls_NSDString.NSDJoin("**,**" _
                                                                           , vbNewLine) 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 2           'プリントアウト時の左上座標(横幅)

                        'プリントアウトする行数
                        OneSng_Print_Row_Count = 2      '最大行数

                        OneInt_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center   'プリントアウト時の縦揃えの設定
                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Meisai_MeisaiTekiyo
                        OneStr_Item = "明細摘要"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 85         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 10         'プリントアウト時の左上座標(縦位置)

                        OneInt_MaxPrintDataCount = OneInt_MaxMeisaiCount    'プリントアウトする情報の最大件数
                        OneStr_SampleData = Cls_Item.Cls_NSDString.NSDJoin("*--(1)--*," _
                                                                           & "*--(2)--*" _
                                                                           , vbNewLine) 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 9           'プリントアウト時の横幅(文字数の時)

                        'プリントアウトする行数
                        OneSng_Print_Row_Count = 2      '最大行数

                        OneInt_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center   'プリントアウト時の縦揃えの設定

                        OneSng_Print_AddY = 2

                    Case NSD_UriageDenpyou_Data_PrintState_Index.FooterInfo
                        OneBln_Data = False
                        OneInt_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name   '帳票上に表示する情報の意味合い
                        OneStr_Item = "フッター情報"

                    ' The footer memo is the tallest item, 5 rows of 44 characters, matching the
                    ' five comma-separated parts in its sample.
                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_Tekiyo
                        OneStr_Item = "摘要"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 13         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 24         'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = Cls_Item.Cls_NSDString.NSDJoin("* --------------- 摘要(1) ---------------- *," _
                                                                           & "* --------------- 摘要(2) ---------------- *," _
                                                                           & "* --------------- 摘要(3) ---------------- *," _
                                                                           & "* --------------- 摘要(4) ---------------- *," _
                                                                           & "* --------------- 摘要(5) ---------------- *" _
                                                                           , vbNewLine) 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 44           'プリントアウト時の横幅(文字数の時)

                        'プリントアウトする行数
                        OneSng_Print_Row_Count = 5      '最大行数

                        OneInt_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Center   'プリントアウト時の縦揃えの設定

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalSuu
                        ' Uses the same fixed-digit, right-aligned pattern as Meisai_Suu, but
                        ' without a per-detail count. It keeps 1 slot and AddY stays 0.
                        OneStr_Item = "合計数量"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 57         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 23         'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "999999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneInt_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount    'プリントアウト時の横幅の設定方法
                        OneInt_Print_FixCount = 6           'プリントアウト時の横幅(数量指定)
                        OneInt_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right    'プリントアウト時の横幅(数量指定)の横揃え指定
                        OneSng_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_TotalKin
                        ' Mirrors Meisai_Kin, with a 10-digit fixed width, but has a single slot
                        ' at row 23.
                        OneStr_Item = "合計金額"        '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 72         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 23         'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "9999999999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneInt_Print_HorizontalSettingStyle = NSDClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount    'プリントアウト時の横幅の設定方法
                        OneInt_Print_FixCount = 10           'プリントアウト時の横幅(文字数の時)
                        OneInt_Print_FixCount_Align = NSDClass.NSD_HorizontalAlignment.Right    'プリントアウト時の横幅(数量指定)の横揃え指定
                        OneSng_Print_Width_Space = 1

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_JyuryoKakuninCode
                        ' Sits at X 71, above Footer_JyuryoKakuninName at the same X; both use a
                        ' width of 12 characters.
                        OneStr_Item = "受領確認コード"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 71.0       'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 25         'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "999999999999" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 12           'プリントアウト時の横幅(文字数の時)

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Footer_JyuryoKakuninName
                        OneStr_Item = "受領確認者"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 71         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 27         'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "*受領確認者*" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 12           'プリントアウト時の横幅(文字数の時)


                    Case NSD_UriageDenpyou_Data_PrintState_Index.OtherInfo
                        OneBln_Data = False
                        OneInt_Style = NSDClass.NSD_PrintOutItem_Style.Style_Name   '帳票上に表示する情報の意味合い
                        OneStr_Item = "その他情報"

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Other_JisyaDenpyouNo
                        ' Both Other_ items carry a full layout but set Bln_Print False. An entry
                        ' holding False is skipped by SetReadDataToPrintData's loop.
                        OneBln_Data = False
                        OneStr_Item = "自社伝票№"       '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 6         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 1          'プリントアウト時の左上座標(縦位置)

                        ' The sample is built directly with vbNewLine instead of NSDJoin, giving
                        ' the two rows reserved below.
                        OneStr_SampleData = "0000" & vbNewLine & "0001" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 5           'プリントアウト時の横幅(文字数の時)

                        'プリントアウトする行数
                        OneSng_Print_Row_Count = 2      '最大行数

                        ' Bottom alignment places the lines at the lower edge of the two-row
                        ' block.
                        OneInt_Print_Row_Align = NSDClass.NSD_VerticalAlignment.Bottom   'プリントアウト時の縦揃えの設定

                    Case NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay
                        OneBln_Data = False
                        OneStr_Item = "請求日"      '項目名称

                        ''項目の表示位置
                        OneSng_Print_X = 83         'プリントアウト時の左上座標(横位置)
                        OneSng_Print_Y = 8          'プリントアウト時の左上座標(縦位置)

                        OneStr_SampleData = "9999/99/99" 'サンプル表示用データ

                        'プリントアウト時の横幅
                        OneSng_Print_Width_Count = 10           'プリントアウト時の横幅(文字数の時)

                        '変換指定
                        OneBln_DayChange = True         '変換指定有無
                        ' The format "yyyy/MM/dd" is 10 characters long, the same as the sample
                        ' "9999/99/99" and Width_Count 10.
                        OneStr_Day = "yyyy/MM/dd"      '指定方法

                    Case Else
                        ' An unknown index returns False, but execution still reaches the code
                        ' below. The entry is then written with all defaults: name Nothing,
                        ' Bln_Print True, position 0,0 and one data slot.
                        OneBln_Return = False
                End Select

                '項目情報クラスを生成していない場合、項目情報クラスを生成する
                If ClsRef_Item Is Nothing Then
                    ClsRef_Item = New NSDPrinterPrintInfo.NSDPPI_ItemInfo
                End If

                With ClsRef_Item
                    .Str_ItemName = OneStr_Item         '項目名称
                    .Int_ItemStyle = OneInt_Style   '帳票上に表示する情報の意味合い
                    ' Section headers and Other_ items arrive here as False, and every other known
                    ' index arrives as True.
                    .Bln_Print = OneBln_Data    '印字するかしないか or 1件のデータの中に複数データがある場合の設定

                    .Sng_Print_X = OneSng_Print_X   'プリントアウト時の左上座標(横位置)
                    .Sng_Print_Y = OneSng_Print_Y    'プリントアウト時の左上座標(縦位置)

                    .Sng_Print_Hosei_X = OneSng_Print_Hosei_X    'プリントアウト時の補正値(横位置)
                    .Sng_Print_Hosei_Y = OneSng_Print_Hosei_Y    'プリントアウト時の補正値(縦位置)

                    .Int_HorizontalSettingStyle = OneInt_Print_HorizontalSettingStyle  'プリントアウト時の横幅の設定方法
                    .Sng_Print_Width_Count = OneSng_Print_Width_Count    'プリントアウト時の横幅
                    .Int_Print_Width_Align = OneInt_Print_Width_Align   'プリントアウト時の横揃えの設定
                    .Int_Print_FixCount = OneInt_Print_FixCount 'プリントアウト時の横幅(数量指定)
                    .Int_Print_FixCount_Align = OneInt_Print_FixCount_Align 'プリントアウト時の横幅(数量指定)
                    .Sng_Print_Width_Space = OneSng_Print_Width_Space    'プリントアウト時の左上座標
                    .Int_HorizontalMaxCount = OneInt_HorizontalMaxCount   '横文字数指定設定

                    .Sng_Print_Row_Count = OneSng_Print_Row_Count    'プリントアウトする行数
                    .Int_Print_Row_Align = OneInt_Print_Row_Align   'プリントアウト時の縦揃えの設定
                    .Int_VerticalMaxCount = OneInt_VerticalMaxCount '縦行数指定設定

                    .Sng_Print_AddX = OneSng_Print_AddX                       '左上座標(突き出し文字)
                    .Sng_Print_AddY = OneSng_Print_AddY                       '左上座標(突き出し文字)
                    .Str_Add_BeforeString = OneStr_Add_BeforeString                  '追加文字列(前)
                    .Str_Add_AfterString = OneStr_Add_AfterString                  '追加文字列(後)


                    .Bln_DayChange = OneBln_DayChange                       '変換指定有無
                    ' CStr converts the Object that holds the format string. Cases without date
                    ' conversion pass the unassigned value.
                    .Str_DayChangeFormat = CStr(OneStr_Day)                     '指定方法

                    ' Because OneCls_Font is never assigned above, this branch always runs. The
                    ' Else branch would store the result of Clone cast back to NSDFontInfo.
                    If OneCls_Font Is Nothing Then
                        .Cls_Font = Nothing
                    Else
                        .Cls_Font = DirectCast(OneCls_Font.Clone(), NSDClass.NSD_FontInfo.NSDFontInfo)
                    End If

                    '印字データ初期化
                    .Int_MaxPrintDataCount = OneInt_MaxPrintDataCount
                    ' The upper bound is count minus 1, so 1 slot gives index 0 only and 6 slots
                    ' give indexes 0 to 5. A count of 0 produces an empty array. ReDim without
                    ' Preserve discards the data a reused item held before.
                    ReDim .Str_PrintData(OneInt_MaxPrintDataCount - 1)                 'ここでデータをセットする
                    ' The strikethrough style and flag arrays are sized the same as Str_PrintData,
                    ' so one index addresses a slot in all three.
                    ReDim .Int_StrikethroughLineStyle(OneInt_MaxPrintDataCount - 1)    '取消線の引き方
                    ReDim .Bln_StrikethroughLine(OneInt_MaxPrintDataCount - 1)         '取消線指定するかしないか

                    .Str_SampleData = OneStr_SampleData        'サンプル表示用データ
                    .Int_SampleDataStyle = OneInt_SampleDataStyle 'サンプル表示方法

                End With

            Catch ex As Exception
            End Try

            ' Returned outside the Try, so the value is returned even when the block above ended
            ' with an exception.
            Return OneBln_Return
        End Function

        ''' <summary>
        ''' 印刷データを設定する処理
        ''' </summary>
        Public Sub SetReadDataToPrintData(ByVal ClsVal_HeaderData As NSDSystemTable.NSDTbl_Uriage_Header_TypeE_Info _
                                          , ByVal ClsVal_MeisaiData() As NSDSystemTable.NSDTbl_Uriage_Meisai_TypeE_Info _
                                          , ByRef ClsRef_PPI As NSDPrinterPrintInfo.NSD_P_LayoutInfo _
                                          , Optional ByVal BlnVal_SampleDataSet As Boolean = False _
                                          , Optional ByVal BlnVal_Preview As Boolean = False _
                                          , Optional ByVal IntVal_CustomerNameStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE _
                                            = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_Unknown _
                                          )

            ' Declared outside the Try so that the Finally block can reach it and release the
            ' per-item print info on every exit path.
            Dim OneCls_Data As NSD_DATA_VALUE_INFO = Nothing            '項目ごと印字情報クラス
            Try

                '項目ごと印字情報クラスを生成する
                OneCls_Data = New NSD_DATA_VALUE_INFO

                ' All per-call state lives in this one object, which is the only argument
                ' GetDataValue receives. GetDataValue reads its inputs from it and reports back
                ' through flags such as Bln_NotDataSet and Bln_Exit.
                With OneCls_Data
                    .Cls_HeaderData = ClsVal_HeaderData         'ヘッダー情報
                    .Cls_MeisaiData = ClsVal_MeisaiData         '明細情報を配列で
                    .Cls_PPI = ClsRef_PPI                       'プリントアウト用情報クラス
                    .Bln_SampleDataSet = BlnVal_SampleDataSet   'サンプルデータ使用してのデータ設定か否か
                    .Bln_Preview = BlnVal_Preview
                    .Int_CustomerNameStyle = IntVal_CustomerNameStyle
                    ' The style number is looked up from the TypeE header kind and the layout
                    ' number of the passed layout, so ClsRef_PPI must not be Nothing at this
                    ' point.
                    .Int_MyIndex = Cls_UriageDenpyou.GetExclusiveDenpyouStyleNo(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E, _
                                                                                .Cls_PPI.Int_LayoutNo)
                    ' The calc info is keyed by the header's Str_CustomerLinkNo, so a Nothing
                    ' header fails here. The exception is then rethrown to the caller.
                    .Cls_CalcInfo = Cls_UriageDenpyou.GetCalcInfo(.Cls_HeaderData.Str_CustomerLinkNo, NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E)

                    'NSDDateクラス生成
                    .OneDate = New NSDDate
                End With

                '各項目
                Do While (OneCls_Data.Int_ItemIndex <= NSD_UriageDenpyou_Data_PrintState_Index.Other_SeikyuDay)        'ここは使っているところに応じて変更する
                    ' The loop runs until Int_ItemIndex passes Other_SeikyuDay or GetDataValue
                    ' sets Bln_Exit. An entry with Bln_Print False is skipped unless it is
                    ' Header_Torihikisaki and BlnPub_SampleProgram is False; in that case the
                    ' entry's flag is switched on and the item is printed.
                    If OneCls_Data.Cls_PPI.EntryItems(CInt(OneCls_Data.Int_ItemIndex)).Bln_Print = False Then
                        'サンプルプログラムでない場合、取引先は印字する
                        If (Mdl_ProgramRegKeyCheck.BlnPub_SampleProgram = False AndAlso OneCls_Data.Int_ItemIndex = NSD_UriageDenpyou_Data_PrintState_Index.Header_Torihikisaki) = True Then
                            OneCls_Data.Cls_PPI.EntryItems(CInt(OneCls_Data.Int_ItemIndex)).Bln_Print = True    '印刷する項目に変更
                        Else
                            ' The index must be advanced before Continue Do, otherwise the same
                            ' unprinted entry would be tested again forever.
                            OneCls_Data.Int_ItemIndex += 1
                            Continue Do
                        End If
                    End If

                    '印字情報クラスを生成していない場合、印字情報クラスを生成する
                    If OneCls_Data.Cls_PrintInfo Is Nothing Then
                        ' The print info is sized by the current entry's slot count, for example 1
                        ' for a header item or the detail count for a Meisai_ item. That is why a
                        ' fresh one is made for each item instead of being shared.
                        OneCls_Data.Cls_PrintInfo = New NSDOneItemPrintInfo(OneCls_Data.Cls_PPI.EntryItems(CInt(OneCls_Data.Int_ItemIndex)).Int_MaxPrintDataCount)
                    End If

                    ' The sample flag is copied to every new print info, because each item gets
                    ' its own instance.
                    OneCls_Data.Cls_PrintInfo.BlnCls_SampleDataSet = OneCls_Data.Bln_SampleDataSet

                    '取消線関連
                    If OneCls_Data.Cls_PrintInfo.IntCls_StrikethroughLineStyle Is Nothing = False Then
                        For OneInt_Index As Integer = 0 To OneCls_Data.Cls_PrintInfo.IntCls_StrikethroughLineStyle.Length - 1
                            OneCls_Data.Cls_PrintInfo.BlnCls_StrikethroughLine(OneInt_Index) = False
                            OneCls_Data.Cls_PrintInfo.IntCls_StrikethroughLineStyle(OneInt_Index) _
                                = Cls_Item.Cls_GroupItem.Cls_PrintStrikethroughInfo.Int_LineStyle
                        Next
                    End If

                    '展開データの各項目に対応する値を取得する
                    Dim OneStr_Value As String = GetDataValue(OneCls_Data)

                    '値が取得できた場合、印刷データとする
                    If OneCls_Data.Bln_NotDataSet = False Then
                        OneCls_Data.Cls_PrintInfo.StrCls_Data(0) = OneStr_Value
                    End If

                    '終了の指定がある場合、ループを抜ける
                    If OneCls_Data.Bln_Exit = True Then
                        Exit Do
                    End If

                    '印刷データに設定する
                    Cls_UriageDenpyou.SetPrintData(OneCls_Data.Cls_PPI.EntryItems(CInt(OneCls_Data.Int_ItemIndex)), OneCls_Data.Cls_PrintInfo, Cls_Item)

                    '索引を移動する
                    OneCls_Data.Int_ItemIndex += 1

                    '印字情報クラスを生成している場合、印字情報クラスを破棄する
                    If OneCls_Data.Cls_PrintInfo Is Nothing = False Then
                        OneCls_Data.Cls_PrintInfo.Dispose()
                        OneCls_Data.Cls_PrintInfo = Nothing
                    End If

                Loop

            Catch ex As Exception
                ' Throw without an argument rethrows the original exception with its stack trace;
                ' the Finally block still runs first.
                Throw
            Finally
                ' Covers the paths where the loop body did not release the print info itself,
                ' namely Exit Do and exceptions, so no per-item print info outlives the call.
                If OneCls_Data IsNot Nothing AndAlso OneCls_Data.Cls_PrintInfo IsNot Nothing Then
                    OneCls_Data.Cls_PrintInfo.Dispose()
                    OneCls_Data.Cls_PrintInfo = Nothing
                End If
                ' Then drops the local reference. The header, detail and layout objects still
                ' belong to the caller.
                OneCls_Data = Nothing       '項目ごと印字情報クラスの参照を解除

            End Try
        End Sub

    End Class
End Class
