' Defines integer enumerations, nested in the partial class, that give each field of a sales slip
' header layout, a sales slip detail line layout and a postal code master record a fixed
' zero-based position among that layout's text boxes. In every enum the field members count up
' from 0 without gaps. After them come range members: StartIndex, MaxIndex, TextBoxCount (always
' MaxIndex plus one) and CheckBoxCount, with two detail count limits added in the header enums.
' Callers index a text box collection with these values, so each enum's numbering must follow the
' order of its boxes. Member names repeat across enums but their values differ, so a value is
' meaningful only in its own enum.
Partial Public Class NSDSystemTableWrite

#Region "売上系のテーブルのTextBoxのインデックス定数"

#Region "売上系のヘッダー部分"

    'ヘッダー部 内転
    Public Enum NSD_Uriage_Header_Turnaround_Info_TextIndex As Integer
        ''' <summary>
        ''' All three header layouts share the same five leading fields at 0 through 4, ending with
        ''' the counterpart slip number. After that they diverge, so one name can hold different
        ''' numbers: Txt_Day01 is 6 here and in type E but 5 in type C.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0                              '【伝票No】テキストボックスインデックス
        Txt_CustomerLinkNo = 1                              '【得意先コード】テキストボックスインデックス
        Txt_CustomerName = 2                                '【得意先名】テキストボックスインデックス
        Txt_DenpyouSubKind = 3                              '【伝票種】テキストボックスインデックス
        Txt_AitesakiDenpyouNo = 4                           '【相手先伝票No】テキストボックスインデックス
        ''' <summary>
        ''' This slip category box exists only in this header layout, and it is what places the
        ''' issue date at 6 here.
        ''' </summary>
        Txt_DenpyoKbn = 5                                   '【伝票区分】テキストボックスインデックス
        Txt_Day01 = 6                                       '【発生日】テキストボックスインデックス
        Txt_Day02 = 7                                       '【最終入力月】テキストボックスインデックス
        Txt_Bin = 8                                         '【便】テキストボックスインデックス
        Txt_SyaName = 9                                     '【車】テキストボックスインデックス
        Txt_ShopName = 10                                   '【営業所名】テキストボックスインデックス
        Txt_ShopCode = 11                                   '【担当者コード】テキストボックスインデックス
        Txt_BunruiCode = 12                                 '【分類タイトル】テキストボックスインデックス
        Txt_TorihikisakiCode = 13                           '【取引先コード】テキストボックスインデックス
        ''' <summary>
        ''' Fields A to D sit at 14 to 17, but fields E to L resume only at 22 to 29 after other
        ''' fields. The lettered fields are therefore not one contiguous run, and a loop over them
        ''' needs two ranges.
        ''' </summary>
        Txt_Field_A = 14                                    '【フィールドA】テキストボックスインデックス
        Txt_Field_B = 15                                    '【フィールドB】テキストボックスインデックス
        Txt_Field_C = 16                                    '【フィールドC】テキストボックスインデックス
        Txt_Field_D = 17                                    '【フィールドD】テキストボックスインデックス
        ''' <summary>
        ''' The correction mark at 18 and the deficiency reason at 19 are separate boxes; both must
        ''' keep their positions for the field letters around them to stay aligned.
        ''' </summary>
        Txt_TeiseiAri = 18                                  '【訂正伝票マーク】テキストボックスインデックス
        Txt_TeiseiNothing = 19                              '【不備事由】テキストボックスインデックス
        ''' <summary>
        ''' The value 20 is also held by MaxMeisaiIDCount and MaxMeisaiCount below, because &amp;H14
        ''' is 20. A lookup by value, such as [Enum].GetName, cannot tell these three members apart.
        ''' </summary>
        Txt_JituNouhinDay = 20                              '【実納品日】テキストボックスインデックス
        Txt_TorihikisakiName = 21                           '【取引先名】テキストボックスインデックス
        Txt_Field_E = 22                                    '【フィールドE】テキストボックスインデックス
        Txt_Field_F = 23                                    '【フィールドF】テキストボックスインデックス
        Txt_Field_G = 24                                    '【フィールドG】テキストボックスインデックス
        Txt_Field_H = 25                                    '【フィールドH】テキストボックスインデックス
        Txt_Field_I = 26                                    '【フィールドI】テキストボックスインデックス
        Txt_Field_J = 27                                    '【フィールドJ】テキストボックスインデックス
        Txt_Field_K = 28                                    '【フィールドK】テキストボックスインデックス
        Txt_Field_L = 29                                    '【フィールドL】テキストボックスインデックス
        ''' <summary>
        ''' Totals occupy 30 through 36, with each quantity or amount followed directly by its
        ''' corrected counterpart. For example, TotalSuu is 31 and TotalTeiseiSuu is 32.
        ''' </summary>
        Txt_TotalCaseSuu = 30                               '【ケース】テキストボックスインデックス
        Txt_TotalSuu = 31                                   '【数量】テキストボックスインデックス
        Txt_TotalTeiseiSuu = 32                             '【訂正数量】テキストボックスインデックス
        Txt_TotalGenka = 33                                 '【原価】テキストボックスインデックス
        Txt_TotalTeiseiGenka = 34                           '【訂正原価】テキストボックスインデックス
        Txt_TotalSellPrice = 35                             '【売価】テキストボックスインデックス
        Txt_TotalTeiseiSellPrice = 36                       '【訂正売価】テキストボックスインデックス
        Txt_SeikyuDay = 37                                  '【請求予定月】テキストボックスインデックス
        ''' <summary>
        ''' Six tax boxes follow as a block: three cost-based amounts, then the same three on
        ''' selling price, here 38 to 40 and 41 to 43. Every header and detail enum except the
        ''' common detail part and the postal code enum repeats this block as six consecutive
        ''' values, but at its own starting number.
        ''' </summary>
        Txt_TaxGenkaKin1 = 38                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 39                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 40                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 41                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 42                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 43                               '【内税金額】テキストボックスインデックス
        ''' <summary>
        ''' Every header enum ends with the same four fields in the same order: the printed flag,
        ''' the manual entry marker, the detail ID and the last input date. The last of these
        ''' therefore equals MaxIndex in each header.
        ''' </summary>
        Txt_DenpyouPrint = 44                               '【伝票発行済】テキストボックスインデックス
        Txt_DenpyouWriteStyle = 45                          '【マニュアル入力】テキストボックスインデックス
        Txt_MeisaiID = 46                                   '【明細ＩＤ】テキストボックスインデックス
        ''' <summary>
        ''' Being the last field, this shares the value 47 with MaxIndex. If a field is appended
        ''' after it, MaxIndex and TextBoxCount must both be raised by one.
        ''' </summary>
        Txt_DataInputLastDay = 47                           '【最終入力日】テキストボックスインデックス
        ''' <summary>
        ''' StartIndex is 0 in every enum, so it duplicates the first field's value and
        ''' CheckBoxCount's value. Visual Basic enums allow duplicate values, so [Enum].GetName or
        ''' ToString on 0 may return any of these names, and [Enum].GetValues returns the value more
        ''' than once.
        ''' </summary>
        StartIndex = 0                                      '売上伝票 ヘッダー部 内転最初のテキストボックスインデックス値
        ''' <summary>
        ''' A loop For i = StartIndex To MaxIndex visits 0 through 47, which is exactly the 48 field
        ''' boxes. MaxIndex must be kept equal to the highest field value whenever fields are added
        ''' or removed.
        ''' </summary>
        MaxIndex = 47                                       '売上伝票 ヘッダー部 内転最後のテキストボックスインデックス値
        ''' <summary>
        ''' TextBoxCount is MaxIndex plus one (47 + 1 = 48) and suits array sizes and counted loops.
        ''' Used as an index it points one past the last box, yet [Enum].IsDefined still reports 48
        ''' as defined, so IsDefined cannot confirm that a number is a valid box position.
        ''' </summary>
        TextBoxCount = 48                                   '売上伝票 ヘッダー部 内転のテキストボックス数
        ''' <summary>
        ''' This layout has no check boxes, so the count is 0, which again collides with StartIndex
        ''' and the first field.
        ''' </summary>
        CheckBoxCount = 0                                   '売上伝票 ヘッダー部 内転のチェックボックス数
        ''' <summary>
        ''' &amp;H14 is hexadecimal for 20. It is a limit on detail entries, not a box position, and
        ''' although it coincides with Txt_JituNouhinDay it must not be used to index the header's
        ''' text boxes.
        ''' </summary>
        MaxMeisaiIDCount = &H14                             '実際に登録した明細ＩＤ数。
        ''' <summary>
        ''' This equals MaxMeisaiIDCount, so in this layout detail IDs and detail lines share the
        ''' same cap of 20.
        ''' </summary>
        MaxMeisaiCount = &H14                               '実際に登録した明細数。
    End Enum

    'ヘッダー部 タイプC
    Public Enum NSD_Uriage_Header_TypeC_Info_TextIndex As Integer
        ''' <summary>
        ''' The type C header has 25 fields, numbered 0 to 24, which makes it the smallest of the
        ''' three headers. It reuses the shared first five positions.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0                              '【伝票No】テキストボックスインデックス
        Txt_CustomerLinkNo = 1                              '【得意先コード】テキストボックスインデックス
        Txt_CustomerName = 2                                '【得意先名】テキストボックスインデックス
        Txt_DenpyouSubKind = 3                              '【伝票種】テキストボックスインデックス
        Txt_AitesakiDenpyouNo = 4                           '【相手先伝票No】テキストボックスインデックス
        ''' <summary>
        ''' No slip category or code box comes before the issue date in this layout, so the date
        ''' sits at 5, one lower than in the other two headers.
        ''' </summary>
        Txt_Day01 = 5                                       '【発生日】テキストボックスインデックス
        ''' <summary>
        ''' Txt_TokuisakiName at 6 is a second customer name box, separate from Txt_CustomerName at
        ''' 2. Each is addressed by its own number.
        ''' </summary>
        Txt_TokuisakiName = 6                               '【得意先名】テキストボックスインデックス
        Txt_TorihikisakiName = 7                            '【取引先名】テキストボックスインデックス
        ''' <summary>
        ''' The two classification code boxes at 8 and 9 replace the single Txt_BunruiCode of the
        ''' turnaround header, where that name is 12.
        ''' </summary>
        Txt_BunruiCodeA = 8                                 '【分類コード_A】テキストボックスインデックス
        Txt_BunruiCodeB = 9                                 '【分類コード_B】テキストボックスインデックス
        Txt_Tekiyo = 10                                     '【摘要】テキストボックスインデックス
        ''' <summary>
        ''' These totals have no corrected counterparts: quantity, cost and selling price sit at 11,
        ''' 12 and 13 in a row.
        ''' </summary>
        Txt_TotalSuu = 11                                   '【数量】テキストボックスインデックス
        Txt_TotalGenka = 12                                 '【原価】テキストボックスインデックス
        Txt_TotalBaika = 13                                 '【売価】テキストボックスインデックス
        Txt_SeikyuDay = 14                                  '【請求予定月】テキストボックスインデックス
        ''' <summary>
        ''' The tax block here starts at 15, so the cost-based set is 15 to 17 and the selling-price
        ''' set is 18 to 20.
        ''' </summary>
        Txt_TaxGenkaKin1 = 15                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 16                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 17                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 18                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 19                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 20                               '【内税金額】テキストボックスインデックス
        Txt_DenpyouPrint = 21                               '【伝票発行済】テキストボックスインデックス
        Txt_DenpyouWriteStyle = 22                          '【マニュアル入力】テキストボックスインデックス
        Txt_MeisaiID = 23                                   '【明細ＩＤ】テキストボックスインデックス
        Txt_DataInputLastDay = 24                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 ヘッダー部 タイプC最初のテキストボックスインデックス値
        ''' <summary>
        ''' MaxIndex 24 coincides with Txt_DataInputLastDay, the final field. TextBoxCount 25 is one
        ''' above it.
        ''' </summary>
        MaxIndex = 24                                       '売上伝票 ヘッダー部 タイプC最後のテキストボックスインデックス値
        TextBoxCount = 25                                   '売上伝票 ヘッダー部 タイプCのテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 ヘッダー部 タイプCのチェックボックス数
        ''' <summary>
        ''' &amp;H6 is 6, so this layout caps detail IDs and detail lines at 6, compared with 20 for
        ''' the turnaround header. The value also equals Txt_TokuisakiName, so name lookups on 6 are
        ''' ambiguous.
        ''' </summary>
        MaxMeisaiIDCount = &H6                              '実際に登録した明細ＩＤ数。
        MaxMeisaiCount = &H6                                '実際に登録した明細数。
    End Enum

    'ヘッダー部 タイプE
    Public Enum NSD_Uriage_Header_TypeE_Info_TextIndex As Integer
        ''' <summary>
        ''' The type E header has 33 fields, numbered 0 to 32. After the shared first five, it adds
        ''' a code box at 5, which pushes the issue date to 6.
        ''' </summary>
        Txt_JisyaDenpyouNo = 0                              '【伝票No】テキストボックスインデックス
        Txt_CustomerLinkNo = 1                              '【得意先コード】テキストボックスインデックス
        Txt_CustomerName = 2                                '【得意先名】テキストボックスインデックス
        Txt_DenpyouSubKind = 3                              '【伝票種】テキストボックスインデックス
        Txt_AitesakiDenpyouNo = 4                           '【相手先伝票No】テキストボックスインデックス
        Txt_CD = 5                                          '【CD】テキストボックスインデックス
        Txt_Day01 = 6                                       '【発生日】テキストボックスインデックス
        ''' <summary>
        ''' Two boxes carry the same billing month caption: Txt_SeikyuMonth at 7 and Txt_SeikyuDay
        ''' at 22. They are separate boxes, and the number decides which one is meant.
        ''' </summary>
        Txt_SeikyuMonth = 7                                 '【請求予定月】テキストボックスインデックス
        ''' <summary>
        ''' Txt_OderNo is 8 in this header but 3 in the type E detail enum, even though the names
        ''' are identical.
        ''' </summary>
        Txt_OderNo = 8                                      '【自社コード】テキストボックスインデックス
        Txt_OderName = 9                                    '【自社名】テキストボックスインデックス
        Txt_TokuisakiName = 10                              '【得意先名】テキストボックスインデックス
        Txt_NouhinArea = 11                                 '【納品地域】テキストボックスインデックス
        Txt_TorihikisakiCode = 12                           '【取引先コード】テキストボックスインデックス
        Txt_TorihikisakiName = 13                           '【取引先名】テキストボックスインデックス
        Txt_NouhinKbn = 14                                  '【納品区分】テキストボックスインデックス
        Txt_OderShopCode = 15                               '【発注店コード】テキストボックスインデックス
        Txt_OderShopName = 16                               '【発注店名】テキストボックスインデックス
        Txt_Tekiyo = 17                                     '【摘要】テキストボックスインデックス
        ''' <summary>
        ''' This layout keeps one total quantity and one total amount at 18 and 19, with no separate
        ''' cost and selling-price totals.
        ''' </summary>
        Txt_TotalSuu = 18                                   '【数量】テキストボックスインデックス
        Txt_TotalKin = 19                                   '【金額】テキストボックスインデックス
        Txt_JuryoukakuninCode = 20                          '【受領確認コード】テキストボックスインデックス
        Txt_JuryoukakuninName = 21                          '【受領確認名】テキストボックスインデックス
        Txt_SeikyuDay = 22                                  '【請求予定月】テキストボックスインデックス
        ''' <summary>
        ''' The tax block runs from 23 to 28, ending directly before the four closing header fields
        ''' at 29 to 32.
        ''' </summary>
        Txt_TaxGenkaKin1 = 23                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 24                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 25                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 26                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 27                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 28                               '【内税金額】テキストボックスインデックス
        Txt_DenpyouPrint = 29                               '【伝票発行済】テキストボックスインデックス
        Txt_DenpyouWriteStyle = 30                          '【マニュアル入力】テキストボックスインデックス
        Txt_MeisaiID = 31                                   '【明細ＩＤ】テキストボックスインデックス
        Txt_DataInputLastDay = 32                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 ヘッダー部 タイプE最初のテキストボックスインデックス値
        MaxIndex = 32                                       '売上伝票 ヘッダー部 タイプE最後のテキストボックスインデックス値
        TextBoxCount = 33                                   '売上伝票 ヘッダー部 タイプEのテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 ヘッダー部 タイプEのチェックボックス数
        ''' <summary>
        ''' As in type C, &amp;H6 limits the details to 6 entries. Here the value collides with
        ''' Txt_Day01 rather than a name field.
        ''' </summary>
        MaxMeisaiIDCount = &H6                              '実際に登録した明細ＩＤ数。
        MaxMeisaiCount = &H6                                '実際に登録した明細数。
    End Enum

#End Region

#Region "売上系の明細部分"

    '明細部 共通
    Public Enum NSD_Uriage_Meisai_Common_Info_TextIndex As Integer
        ''' <summary>
        ''' This is the smallest detail layout, with five boxes. It holds the three key fields
        ''' shared by every detail enum (slip serial 0, line number 1, goods serial 2), then memo
        ''' and last input date. In the other detail layouts, memo and last input date appear near
        ''' the end under different numbers.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        Txt_Memo = 3                                        '【メモ】テキストボックスインデックス
        Txt_DataInputLastDay = 4                            '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細の共通部分の最初のテキストボックスインデックス値
        ''' <summary>
        ''' Detail enums carry no detail count limits; those members appear only in the header
        ''' enums.
        ''' </summary>
        MaxIndex = 4                                        '売上伝票 明細の共通部分の最後のテキストボックスインデックス値
        TextBoxCount = 5                                    '売上伝票 明細の共通部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細の共通部分のチェックボックス数
    End Enum

    '明細部 刃物
    Public Enum NSD_Uriage_Meisai_Gyousai_Info_TextIndex As Integer
        ''' <summary>
        ''' After the three shared keys, this layout runs from product name at 3 to remarks at 11,
        ''' giving 20 boxes in all.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        Txt_HinName = 3                                     '【品名】テキストボックスインデックス
        Txt_IriSuu = 4                                      '【入数】テキストボックスインデックス
        ''' <summary>
        ''' The case count at 5 sits between the contents quantity at 4 and the quantity at 6. Code
        ''' that derives one from the others must read all three positions from this enum.
        ''' </summary>
        Txt_CaseSuu = 5                                     '【ケース】テキストボックスインデックス
        Txt_Suu = 6                                         '【数量】テキストボックスインデックス
        Txt_NouhinSuu = 7                                   '【納品済数】テキストボックスインデックス
        Txt_Hikiai = 8                                      '【引合区分】テキストボックスインデックス
        ''' <summary>
        ''' The unit price at 9 and the amount at 10 are single values here. There is no cost and
        ''' selling-price split as in the department store, furniture and turnaround layouts.
        ''' </summary>
        Txt_Tanka = 9                                       '【単価】テキストボックスインデックス
        Txt_Kin = 10                                        '【金額】テキストボックスインデックス
        Txt_Bikou = 11                                      '【備考】テキストボックスインデックス
        Txt_TaxGenkaKin1 = 12                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 13                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 14                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 15                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 16                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 17                               '【内税金額】テキストボックスインデックス
        ''' <summary>
        ''' Memo and last input date are the two values just before the range members in every
        ''' detail enum except the household one; here they are 18 and 19.
        ''' </summary>
        Txt_Memo = 18                                       '【メモ】テキストボックスインデックス
        Txt_DataInputLastDay = 19                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細の刃物部分の最初のテキストボックスインデックス値
        MaxIndex = 19                                       '売上伝票 明細の刃物部分の最後のテキストボックスインデックス値
        TextBoxCount = 20                                   '売上伝票 明細の刃物部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細の刃物部分のチェックボックス数
    End Enum

    '明細部 百貨店1 産直（商品名チェーンストア専用）
    Public Enum NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex As Integer
        ''' <summary>
        ''' This department store layout has 25 boxes. It places a lettered field and the product
        ''' name directly after the shared keys.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        ''' <summary>
        ''' Txt_Field_A at 3 and Txt_Field_D at 16 reuse the header's lettered names but not its
        ''' numbers (the header's Txt_Field_A is 14), so values must not be passed between the two
        ''' enums.
        ''' </summary>
        Txt_Field_A = 3                                     '【フィールドA】テキストボックスインデックス
        Txt_HinName = 4                                     '【品名】テキストボックスインデックス
        Txt_OderSuu = 5                                     '【発注数】テキストボックスインデックス
        ''' <summary>
        ''' Here each corrected figure comes just before its original. The corrected delivery
        ''' quantity is 6 and the delivery quantity is 7, and the same holds for cost (10, 11) and
        ''' selling price (14, 15).
        ''' </summary>
        Txt_TeiseiNouhinSuu = 6                             '【訂正納品数】テキストボックスインデックス
        Txt_NouhinSuu = 7                                   '【納品数】テキストボックスインデックス
        Txt_Unit = 8                                        '【単位】テキストボックスインデックス
        Txt_GenkaTanka = 9                                  '【原価単価】テキストボックスインデックス
        Txt_TeiseiGenkaKin = 10                             '【訂正原価金額】テキストボックスインデックス
        Txt_GenkaKin = 11                                   '【原価金額】テキストボックスインデックス
        ''' <summary>
        ''' Txt_Hikiai at 12 sits between the cost group at 9 to 11 and the selling-price group at
        ''' 13 to 15. This position is what separates this layout's numbering from department store
        ''' 2.
        ''' </summary>
        Txt_Hikiai = 12                                     '【引合区分】テキストボックスインデックス
        Txt_BaikaTanka = 13                                 '【売価単価】テキストボックスインデックス
        Txt_TeiseiBaikaKin = 14                             '【訂正売価金額】テキストボックスインデックス
        Txt_BaikaKin = 15                                   '【売価金額】テキストボックスインデックス
        Txt_Field_D = 16                                    '【フィールドD】テキストボックスインデックス
        ''' <summary>
        ''' The tax block runs from 17 to 22, after Txt_Field_D.
        ''' </summary>
        Txt_TaxGenkaKin1 = 17                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 18                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 19                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 20                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 21                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 22                               '【内税金額】テキストボックスインデックス
        Txt_Memo = 23                                       '【メモ】テキストボックスインデックス
        Txt_DataInputLastDay = 24                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細の百貨店01部分の最初のテキストボックスインデックス値
        MaxIndex = 24                                       '売上伝票 明細の百貨店01部部分の最後のテキストボックスインデックス値
        TextBoxCount = 25                                   '売上伝票 明細の百貨店01部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細の百貨店01部分のチェックボックス数
    End Enum

    '明細部 百貨店2
    Public Enum NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex As Integer
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        ''' <summary>
        ''' The product code at 3 takes the place of field A. The product name (4) and order
        ''' quantity (5) therefore keep the same numbers as in department store 1.
        ''' </summary>
        Txt_GoodsCode = 3                                   '【商品コード】テキストボックスインデックス
        Txt_HinName = 4                                     '【品名】テキストボックスインデックス
        Txt_OderSuu = 5                                     '【発注数】テキストボックスインデックス
        ''' <summary>
        ''' From here the two department store layouts diverge: the unit is 6 here but 8 in
        ''' department store 1, while the cost unit price through cost amount line up again at 9 to
        ''' 11.
        ''' </summary>
        Txt_Unit = 6                                        '【単位】テキストボックスインデックス
        Txt_TeiseiSuu = 7                                   '【訂正数】テキストボックスインデックス
        Txt_Syougou = 8                                     '【賞号】テキストボックスインデックス
        Txt_GenkaTanka = 9                                  '【原価単価】テキストボックスインデックス
        Txt_TeiseiGenkaKin = 10                             '【訂正原価金額】テキストボックスインデックス
        Txt_GenkaKin = 11                                   '【原価金額】テキストボックスインデックス
        ''' <summary>
        ''' With no Txt_Hikiai between the cost and selling groups, the selling-price fields fall
        ''' one behind department store 1. For example, Txt_BaikaTanka is 12 here but 13 there.
        ''' </summary>
        Txt_BaikaTanka = 12                                 '【売価単価】テキストボックスインデックス
        Txt_TeiseiBaikaKin = 13                             '【訂正売価金額】テキストボックスインデックス
        Txt_BaikaKin = 14                                   '【売価金額】テキストボックスインデックス
        Txt_Bikou = 15                                      '【備考】テキストボックスインデックス
        ''' <summary>
        ''' The tax block runs from 16 to 21, after the remarks box at 15.
        ''' </summary>
        Txt_TaxGenkaKin1 = 16                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 17                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 18                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 19                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 20                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 21                               '【内税金額】テキストボックスインデックス
        Txt_Memo = 22                                       '【メモ】テキストボックスインデックス
        Txt_DataInputLastDay = 23                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細の百貨店02部分の最初のテキストボックスインデックス値
        MaxIndex = 23                                       '売上伝票 明細の百貨店02部分の最後のテキストボックスインデックス値
        TextBoxCount = 24                                   '売上伝票 明細の百貨店02部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細の百貨店02部分のチェックボックス数
    End Enum

    '明細部 家具
    Public Enum NSD_Uriage_Meisai_Kagu_Info_TextIndex As Integer
        ''' <summary>
        ''' This furniture layout has 23 boxes. It adds a specification box at 4 after the product
        ''' name.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        Txt_HinName = 3                                     '【品名】テキストボックスインデックス
        Txt_Kikaku = 4                                      '【規格】テキストボックスインデックス
        ''' <summary>
        ''' The corrected quantity at 5 comes before the quantity at 6, the same corrected-first
        ''' order as the department store layouts.
        ''' </summary>
        Txt_TeiseiSuu = 5                                   '【訂正数】テキストボックスインデックス
        Txt_Suu = 6                                         '【数量】テキストボックスインデックス
        Txt_Hikiai = 7                                      '【引合区分】テキストボックスインデックス
        ''' <summary>
        ''' Cost unit price, corrected cost amount and cost amount run from 8 to 10, and the
        ''' matching selling-price trio runs from 11 to 13. Each trio puts the corrected amount
        ''' between the unit price and the original amount.
        ''' </summary>
        Txt_GenkaTanka = 8                                  '【原価単価】テキストボックスインデックス
        Txt_TeiseiGenkaKin = 9                              '【訂正原価金額】テキストボックスインデックス
        Txt_GenkaKin = 10                                   '【原価金額】テキストボックスインデックス
        Txt_BaikaTanka = 11                                 '【売価単価】テキストボックスインデックス
        Txt_TeiseiBaikaKin = 12                             '【訂正売価金額】テキストボックスインデックス
        Txt_BaikaKin = 13                                   '【売価金額】テキストボックスインデックス
        Txt_Bikou = 14                                      '【備考】テキストボックスインデックス
        Txt_TaxGenkaKin1 = 15                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 16                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 17                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 18                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 19                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 20                               '【内税金額】テキストボックスインデックス
        Txt_Memo = 21                                       '【メモ】テキストボックスインデックス
        Txt_DataInputLastDay = 22                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細の家具部分の最初のテキストボックスインデックス値
        MaxIndex = 22                                       '売上伝票 明細の家具部分の最後のテキストボックスインデックス値
        TextBoxCount = 23                                   '売上伝票 明細の家具部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細の家具部分のチェックボックス数
    End Enum

    '明細部 家庭
    Public Enum NSD_Uriage_Meisai_Kashi_Info_TextIndex As Integer
        ''' <summary>
        ''' This household layout is the largest detail layout, with 41 boxes. It is also the only
        ''' detail enum whose last field is not the last input date.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        ''' <summary>
        ''' The box at 3 sits ahead of the product name, so the product name is 4 here instead of 3
        ''' as in most detail layouts.
        ''' </summary>
        Txt_OrosiNewDay = 3                                 '【新掛の選択日】テキストボックスインデックス
        Txt_HinName = 4                                     '【品名】テキストボックスインデックス
        Txt_CommonCode = 5                                  '【共通コード】テキストボックスインデックス
        ''' <summary>
        ''' Quantities are arranged by packing unit. Each case and ball count is preceded by its
        ''' consolidation count (6 and 7, 8 and 9), and the loose quantity at 10 has no such
        ''' partner.
        ''' </summary>
        Txt_NiawaseCaseSuu = 6                              '【荷合わせケース数】テキストボックスインデックス
        Txt_CaseSuu = 7                                     '【ケース】テキストボックスインデックス
        Txt_NiawaseBallSuu = 8                              '【荷合わせボール数】テキストボックスインデックス
        Txt_BallSuu = 9                                     '【ボール】テキストボックスインデックス
        Txt_BaraSuu = 10                                    '【数量】テキストボックスインデックス
        ''' <summary>
        ''' The two contents boxes at 11 and 12 are separate from the goods master contents values
        ''' at 29 to 33 further down.
        ''' </summary>
        Txt_Contents1 = 11                                  '【入数１】テキストボックスインデックス
        Txt_Contents2 = 12                                  '【入数２】テキストボックスインデックス
        Txt_Hikiai = 13                                     '【引合区分】テキストボックスインデックス
        Txt_SyoumiDay = 14                                  '【賞味期限】テキストボックスインデックス
        ''' <summary>
        ''' The rate-based unit price and amount at 15 and 16 come just before the selling unit
        ''' price and amount at 17 and 18. This layout has no corrected amounts.
        ''' </summary>
        Txt_NoTaxTanka = 15                                 '【掛率単価】テキストボックスインデックス
        Txt_NoTaxKin = 16                                   '【掛率金額】テキストボックスインデックス
        Txt_BaikaTanka = 17                                 '【売価単価】テキストボックスインデックス
        Txt_BaikaKin = 18                                   '【売価金額】テキストボックスインデックス
        Txt_Bikou = 19                                      '【備考】テキストボックスインデックス
        Txt_TaxGenkaKin1 = 20                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 21                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 22                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 23                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 24                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 25                               '【内税金額】テキストボックスインデックス
        Txt_Memo = 26                                       '【メモ】テキストボックスインデックス
        ''' <summary>
        ''' Unlike every other detail enum, the last input date at 27 is not MaxIndex, because goods
        ''' master values follow it.
        ''' </summary>
        Txt_DataInputLastDay = 27                           '【最終入力日】テキストボックスインデックス
        ''' <summary>
        ''' Thirteen goods master boxes follow at 28 to 40. Case price and two contents values take
        ''' 28 to 30, ball takes the same at 31 to 33, and loose takes price and one contents at 34
        ''' to 35.
        ''' </summary>
        Txt_Goods_Case_Tanka = 28                           '【商品情報（ケース）単価】テキストボックスインデックス
        Txt_Goods_Case_Irisuu1 = 29                         '【商品情報（ケース）入数１】テキストボックスインデックス
        Txt_Goods_Case_Irisuu2 = 30                         '【商品情報（ケース）入数２】テキストボックスインデックス
        Txt_Goods_Bool_Tanka = 31                           '【商品情報（ボール）単価】テキストボックスインデックス
        Txt_Goods_Bool_Irisuu1 = 32                         '【商品情報（ボール）入数１】テキストボックスインデックス
        Txt_Goods_Bool_Irisuu2 = 33                         '【商品情報（ボール）入数２】テキストボックスインデックス
        Txt_Goods_Bara_Tanka = 34                           '【商品情報（バラ）単価】テキストボックスインデックス
        Txt_Goods_Bara_Irisuu = 35                          '【商品情報（バラ）入数】テキストボックスインデックス
        ''' <summary>
        ''' The cost unit prices for case, ball and loose follow at 36 to 38, in the same case,
        ''' ball, loose order as the groups above.
        ''' </summary>
        Txt_Goods_Case_GenkaTanka = 36                      '【商品情報（ケース）原価単価】テキストボックスインデックス
        Txt_Goods_Bool_GenkaTanka = 37                      '【商品情報（ボール）原価単価】テキストボックスインデックス
        Txt_Goods_Bara_GenkaTanka = 38                      '【商品情報（バラ）原価単価】テキストボックスインデックス
        ''' <summary>
        ''' The order flips here: per-ball contents comes at 39, before per-case contents at 40,
        ''' unlike the case-first order of the groups above.
        ''' </summary>
        Txt_Goods_BoolContents = 39                         '【商品情報（ボール）1ボール当たりの入数】テキストボックスインデックス
        Txt_Goods_CaseContents = 40                         '【商品情報（ケース）1ケース当たりの入数】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細の家庭部分の最初のテキストボックスインデックス値
        ''' <summary>
        ''' MaxIndex 40 is Txt_Goods_CaseContents. A loop from StartIndex to MaxIndex therefore
        ''' covers the goods master boxes as well as the input fields.
        ''' </summary>
        MaxIndex = 40                                       '売上伝票 明細の家庭部分の最後のテキストボックスインデックス値
        TextBoxCount = 41                                   '売上伝票 明細の家庭部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細の家庭部分のチェックボックス数
    End Enum

    'スポーツ
    Public Enum NSD_Uriage_Meisai_Sports_Info_TextIndex As Integer
        ''' <summary>
        ''' This sports layout has 28 boxes. After the product name and item number, it holds four
        ''' size and quantity pairs.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        Txt_HinName = 3                                     '【品名】テキストボックスインデックス
        Txt_HinBan = 4                                      '【品番】テキストボックスインデックス
        ''' <summary>
        ''' Sizes and quantities alternate in four pairs: size n is at 3 + 2n and quantity n is at 4
        ''' + 2n. So pair 1 is 5 and 6, pair 4 is 11 and 12, and Txt_TotalSuu at 13 follows the last
        ''' pair.
        ''' </summary>
        Txt_Size1 = 5                                       '【サイズ1】テキストボックスインデックス
        Txt_Suu1 = 6                                        '【数量1】テキストボックスインデックス
        Txt_Size2 = 7                                       '【サイズ2】テキストボックスインデックス
        Txt_Suu2 = 8                                        '【数量2】テキストボックスインデックス
        Txt_Size3 = 9                                       '【サイズ3】テキストボックスインデックス
        Txt_Suu3 = 10                                       '【数量3】テキストボックスインデックス
        Txt_Size4 = 11                                      '【サイズ4】テキストボックスインデックス
        Txt_Suu4 = 12                                       '【数量4】テキストボックスインデックス
        Txt_TotalSuu = 13                                   '【総数】テキストボックスインデックス
        Txt_Kikaku = 14                                     '【規格】テキストボックスインデックス
        Txt_Unit = 15                                       '【単位】テキストボックスインデックス
        ''' <summary>
        ''' The box at 16 still takes a position, so removing it would shift every later number,
        ''' including the tax block at 20 to 25.
        ''' </summary>
        Txt_Space = 16                                      '【空白】テキストボックスインデックス
        ''' <summary>
        ''' There is a single unit price at 17 and amount at 18, with no cost and selling-price
        ''' split.
        ''' </summary>
        Txt_Tanka = 17                                      '【単価】テキストボックスインデックス
        Txt_Kin = 18                                        '【金額】テキストボックスインデックス
        Txt_Bikou = 19                                      '【備考】テキストボックスインデックス
        Txt_TaxGenkaKin1 = 20                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 21                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 22                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 23                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 24                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 25                               '【内税金額】テキストボックスインデックス
        Txt_Memo = 26                                       '【メモ】テキストボックスインデックス
        Txt_DataInputLastDay = 27                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細のスポーツ部分の最初のテキストボックスインデックス値
        MaxIndex = 27                                       '売上伝票 明細のスポーツ部分の最後のテキストボックスインデックス値
        TextBoxCount = 28                                   '売上伝票 明細のスポーツ部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細のスポーツ部分のチェックボックス数
    End Enum

    'ターンアラウンド
    Public Enum NSD_Uriage_Meisai_Turnaround_Info_TextIndex As Integer
        ''' <summary>
        ''' This turnaround detail layout has 30 boxes. It adds a specification at 4, product code
        ''' at 5, color at 6, contents at 7 and size at 8.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        Txt_HinName = 3                                     '【品名】テキストボックスインデックス
        Txt_Kikaku = 4                                      '【規格】テキストボックスインデックス
        Txt_GoodsCode = 5                                   '【商品コード】テキストボックスインデックス
        Txt_Color = 6                                       '【カラー】テキストボックスインデックス
        Txt_IriSuu = 7                                      '【入数】テキストボックスインデックス
        Txt_Size = 8                                        '【サイズ】テキストボックスインデックス
        Txt_CaseSuu = 9                                     '【ケース】テキストボックスインデックス
        Txt_Unit = 10                                       '【単位】テキストボックスインデックス
        ''' <summary>
        ''' The corrected quantity at 11 precedes the quantity at 12, as in the furniture and
        ''' department store 2 layouts.
        ''' </summary>
        Txt_TeiseiSuu = 11                                  '【訂正数】テキストボックスインデックス
        Txt_Suu = 12                                        '【数量】テキストボックスインデックス
        Txt_Hikiai = 13                                     '【引合区分】テキストボックスインデックス
        ''' <summary>
        ''' Txt_KBN at 14 sits between Txt_Hikiai at 13 and the cost unit price at 15.
        ''' </summary>
        Txt_KBN = 14                                        '【掛率名】テキストボックスインデックス
        Txt_GenkaTanka = 15                                 '【原価単価】テキストボックスインデックス
        ''' <summary>
        ''' In this layout the original amount comes before its corrected amount: Txt_GenkaKin is 16
        ''' and Txt_TeiseiGenkaKin is 17, and likewise Txt_BaikaKin is 19 and Txt_TeiseiBaikaKin is
        ''' 20. Department store and furniture layouts use the opposite order, so code copied
        ''' between them by position would swap the two values.
        ''' </summary>
        Txt_GenkaKin = 16                                   '【原価金額】テキストボックスインデックス
        Txt_TeiseiGenkaKin = 17                             '【訂正原価金額】テキストボックスインデックス
        Txt_BaikaTanka = 18                                 '【売価単価】テキストボックスインデックス
        Txt_BaikaKin = 19                                   '【売価金額】テキストボックスインデックス
        Txt_TeiseiBaikaKin = 20                             '【訂正売価金額】テキストボックスインデックス
        Txt_Bikou = 21                                      '【備考】テキストボックスインデックス
        ''' <summary>
        ''' The tax block runs from 22 to 27, after the remarks box at 21.
        ''' </summary>
        Txt_TaxGenkaKin1 = 22                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 23                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 24                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 25                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 26                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 27                               '【内税金額】テキストボックスインデックス
        Txt_Memo = 28                                       '【メモ】テキストボックスインデックス
        Txt_DataInputLastDay = 29                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細のターンアラウンド部分の最初のテキストボックスインデックス値
        MaxIndex = 29                                       '売上伝票 明細のターンアラウンド部分の最後のテキストボックスインデックス値
        TextBoxCount = 30                                   '売上伝票 明細のターンアラウンド部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細のターンアラウンド部分のチェックボックス数
    End Enum

    'タイプC
    Public Enum NSD_Uriage_Meisai_TypeC_Info_TextIndex As Integer
        ''' <summary>
        ''' This type C detail layout has 19 boxes, the smallest after the common part. It keeps
        ''' cost and selling price but no corrected values.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        Txt_HinName = 3                                     '【品名】テキストボックスインデックス
        Txt_Suu = 4                                         '【数量】テキストボックスインデックス
        Txt_Hikiai = 5                                      '【引合区分】テキストボックスインデックス
        ''' <summary>
        ''' The cost pair sits at 6 and 7 and the selling pair at 8 and 9, each with the unit price
        ''' first.
        ''' </summary>
        Txt_GenkaTanka = 6                                  '【原価単価】テキストボックスインデックス
        Txt_GenkaKin = 7                                    '【原価金額】テキストボックスインデックス
        Txt_BaikaTanka = 8                                  '【売価単価】テキストボックスインデックス
        Txt_BaikaKin = 9                                    '【売価金額】テキストボックスインデックス
        Txt_Bikou = 10                                      '【備考】テキストボックスインデックス
        ''' <summary>
        ''' The tax block runs from 11 to 16, directly after the remarks box at 10.
        ''' </summary>
        Txt_TaxGenkaKin1 = 11                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 12                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 13                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 14                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 15                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 16                               '【内税金額】テキストボックスインデックス
        Txt_Memo = 17                                       '【メモ】テキストボックスインデックス
        Txt_DataInputLastDay = 18                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細のタイプC部分の最初のテキストボックスインデックス値
        MaxIndex = 18                                       '売上伝票 明細のタイプC部分の最後のテキストボックスインデックス値
        TextBoxCount = 19                                   '売上伝票 明細のタイプC部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細のタイプC部分のチェックボックス数
    End Enum

    'タイプE
    Public Enum NSD_Uriage_Meisai_TypeE_Info_TextIndex As Integer
        ''' <summary>
        ''' This type E detail layout has 20 boxes. Order number, product code, product name and
        ''' model number follow the shared keys at 3 to 6.
        ''' </summary>
        Txt_DAtamagaki_LinkNo = 0                           '【伝票通番】テキストボックスインデックス
        Txt_GyouNo = 1                                      '【行No】テキストボックスインデックス
        Txt_Goods_LinkNo = 2                                '【商品情報通番】テキストボックスインデックス
        ''' <summary>
        ''' Txt_OderNo is 3 here but 8 in the type E header enum, so each value must be cast only
        ''' within its own enum.
        ''' </summary>
        Txt_OderNo = 3                                      '【発注NO】テキストボックスインデックス
        Txt_GoodsCode = 4                                   '【商品コード】テキストボックスインデックス
        Txt_GoodsName = 5                                   '【商品名】テキストボックスインデックス
        Txt_KataBan = 6                                     '【型番】テキストボックスインデックス
        Txt_Suu = 7                                         '【数量】テキストボックスインデックス
        Txt_Tanka = 8                                       '【単価】テキストボックスインデックス
        Txt_Kin = 9                                         '【金額】テキストボックスインデックス
        ''' <summary>
        ''' The box at 10 is followed by the summary box at 11. Both sit after the unit price and
        ''' amount at 8 and 9, and before the tax block at 12 to 17.
        ''' </summary>
        Txt_MeisaiCheck = 10                                '【明細】テキストボックスインデックス
        Txt_Tekiyo = 11                                     '【摘要】テキストボックスインデックス
        Txt_TaxGenkaKin1 = 12                               '【消費税金額】テキストボックスインデックス
        Txt_TaxGenkaKin2 = 13                               '【外税金額】テキストボックスインデックス
        Txt_TaxGenkaKin3 = 14                               '【内税金額】テキストボックスインデックス
        Txt_TaxBaikaKin1 = 15                               '【消費税金額】テキストボックスインデックス
        Txt_TaxBaikaKin2 = 16                               '【外税金額】テキストボックスインデックス
        Txt_TaxBaikaKin3 = 17                               '【内税金額】テキストボックスインデックス
        Txt_Memo = 18                                       '【メモ】テキストボックスインデックス
        Txt_DataInputLastDay = 19                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      '売上伝票 明細のタイプE部分の最初のテキストボックスインデックス値
        MaxIndex = 19                                       '売上伝票 明細のタイプE部分の最後のテキストボックスインデックス値
        ''' <summary>
        ''' TextBoxCount 20 equals MaxIndex 19 plus one, matching the last input date as the final
        ''' field.
        ''' </summary>
        TextBoxCount = 20                                   '売上伝票 明細のタイプE部分のテキストボックス数
        CheckBoxCount = 0                                   '売上伝票 明細のタイプE部分のチェックボックス数
    End Enum

#End Region

#End Region

#Region "クオリティマスターのTextBoxのインデックス定数"

    'クオリティマスター郵便番号マスター情報（TextBoxの並び順に依存）
    Public Enum NSD_ZipCode_TextIndex As Integer
        ''' <summary>
        ''' In this postal code layout, the code is box 0 and the last input date is box 11. All 12
        ''' boxes count up without gaps, like the sales layouts.
        ''' </summary>
        Txt_ZipCode = 0                                     '【郵便番号】テキストボックスインデックス
        Txt_KoukyouCode = 1                                 '【公共団体コード】テキストボックスインデックス
        Txt_Ken = 2                                         '【都道府県名】テキストボックスインデックス
        Txt_City = 3                                        '【市区町村名】テキストボックスインデックス
        Txt_Town = 4                                        '【町域名】テキストボックスインデックス
        ''' <summary>
        ''' The kana boxes mirror the three name boxes in the same order, offset by three: Txt_Ken 2
        ''' maps to Txt_K_Ken 5, Txt_City 3 to Txt_K_City 6, and Txt_Town 4 to Txt_K_Town 7.
        ''' </summary>
        Txt_K_Ken = 5                                       '【都道府県名 カナ】テキストボックスインデックス
        Txt_K_City = 6                                      '【市区町村名 カナ】テキストボックスインデックス
        Txt_K_Town = 7                                      '【町域名 カナ】テキストボックスインデックス
        Txt_Bikou = 8                                       '【備考】テキストボックスインデックス
        Txt_Memo = 9                                        '【メモ】テキストボックスインデックス
        ''' <summary>
        ''' The use kind box at 10 comes after remarks and memo and before the last input date, so
        ''' it is not grouped with the address fields.
        ''' </summary>
        Txt_UseKind = 10                                    '【利用種類】テキストボックスインデックス
        Txt_DataInputLastDay = 11                           '【最終入力日】テキストボックスインデックス
        StartIndex = 0                                      'クオリティマスター郵便番号マスター情報の最初のテキストボックスインデックス値
        ''' <summary>
        ''' MaxIndex 11 equals Txt_DataInputLastDay. Boxes added after it require raising both this
        ''' value and TextBoxCount.
        ''' </summary>
        MaxIndex = 11                                       'クオリティマスター郵便番号マスター情報テキストボックスの最大値
        TextBoxCount = 12                                   'クオリティマスター郵便番号マスター情報のテキストボックス数
        ''' <summary>
        ''' With no check boxes, the value 0 again duplicates StartIndex and Txt_ZipCode, so name
        ''' lookups on 0 are ambiguous here too.
        ''' </summary>
        CheckBoxCount = 0                                   'クオリティマスター郵便番号マスター情報のチェックボックス数
    End Enum

#End Region

End Class
