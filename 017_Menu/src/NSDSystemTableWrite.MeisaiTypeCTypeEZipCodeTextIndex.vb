Option Strict On
Imports SyneLin

Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    ''' <summary>
    ''' 売上明細データ内容 (一般)
    ''' </summary>
    Public Enum NSD_Uriage_Meisai_TypeC_Info_TextIndex As Integer

        ''' <summary>
        ''' データ識別番号
        ''' </summary>
        ''' <remarks>値＝ModelAndMemoryControlEnum.SystemDataType</remarks>
        Txt_DAtamagaki_LinkNo

        ''' <summary>
        ''' 行番号
        ''' </summary>
        Txt_GyouNo

        ''' <summary>
        ''' 商品コード、行番号にも使用する
        ''' </summary>
        Txt_Goods_LinkNo

        ''' <summary>
        ''' 商品名
        ''' </summary>
        Txt_HinName

        ''' <summary>
        ''' 数
        ''' </summary>
        Txt_Suu

        ''' <summary>
        ''' Position 5. Inserting or removing a field shifts every later position, and with it the
        ''' column each later field is written to.
        ''' </summary>
        Txt_Hikiai

        ''' <summary>
        ''' 原価単価
        ''' </summary>
        Txt_GenkaTanka

        ''' <summary>
        ''' 原価金額
        ''' </summary>
        Txt_GenkaKin

        ''' <summary>
        ''' 売価単価
        ''' </summary>
        Txt_BaikaTanka

        ''' <summary>
        ''' 売価金額
        ''' </summary>
        Txt_BaikaKin

        ''' <summary>
        ''' 摘要
        ''' </summary>
        Txt_Bikou

        ''' <summary>
        ''' 外税1なら内税額１、外税3なら税抜額
        ''' </summary>
        Txt_TaxGenkaKin1

        ''' <summary>
        ''' 売価側計上後税額1
        ''' </summary>
        Txt_TaxGenkaKin2

        ''' <summary>
        ''' 売価側計上後税額2
        ''' </summary>
        Txt_TaxGenkaKin3

        ''' <summary>
        ''' Positions 14 to 16, directly after the Txt_TaxGenkaKin fields at 11 to 13.
        ''' </summary>
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3

        ''' <summary>
        ''' メモ
        ''' </summary>
        Txt_Memo

        ''' <summary>
        ''' データ入力 - 最終日付
        ''' </summary>
        Txt_DataInputLastDay

        ''' <summary>
        ''' StartIndex and MaxIndex are aliases of the first and last field, so a field added after
        ''' Txt_DataInputLastDay stays outside the range until MaxIndex is moved to it.
        ''' </summary>
        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_DataInputLastDay

        ''' <summary>
        ''' 18 - 0 + 1 = 19 text fields.
        ''' </summary>
        TextBoxCount = MaxIndex - StartIndex + 1
        ''' <summary>
        ''' Because this is 0, a member added after it without an explicit value would get 1 and
        ''' share Txt_GyouNo's position.
        ''' </summary>
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' 売上明細データ内容 (詳細)
    ''' </summary>
    Public Enum NSD_Uriage_Meisai_TypeE_Info_TextIndex As Integer

        ''' <summary>
        ''' データ識別番号
        ''' </summary>
        ''' <remarks>値＝ModelAndMemoryControlEnum.SystemDataType</remarks>
        Txt_DAtamagaki_LinkNo

        ''' <summary>
        ''' 行番号
        ''' </summary>
        Txt_GyouNo

        ''' <summary>
        ''' 商品コード、行番号にも使用する
        ''' </summary>
        Txt_Goods_LinkNo

        ''' <summary>
        ''' 注文№
        ''' </summary>
        Txt_OderNo

        ''' <summary>
        ''' 商品コードハッシュ
        ''' </summary>
        Txt_GoodsCode

        ''' <summary>
        ''' 商品名
        ''' </summary>
        Txt_GoodsName

        ''' <summary>
        ''' 型番
        ''' </summary>
        Txt_KataBan

        ''' <summary>
        ''' 数
        ''' </summary>
        Txt_Suu

        ''' <summary>
        ''' 売価単価
        ''' </summary>
        Txt_Tanka

        ''' <summary>
        ''' 売価金額
        ''' </summary>
        Txt_Kin

        ''' <summary>
        ''' 明細チェック(一覧チェック)
        ''' </summary>
        Txt_MeisaiCheck

        ''' <summary>
        ''' 摘要
        ''' </summary>
        Txt_Tekiyo

        ''' <summary>
        ''' 外税1なら内税額１、外税3なら税抜額
        ''' </summary>
        Txt_TaxGenkaKin1

        ''' <summary>
        ''' 売価側計上後税額1
        ''' </summary>
        Txt_TaxGenkaKin2

        ''' <summary>
        ''' 売価側計上後税額2
        ''' </summary>
        Txt_TaxGenkaKin3

        ''' <summary>
        ''' Positions 15 to 17 here, one later than in the general layout, so the same field name
        ''' has a different index in each enum.
        ''' </summary>
        Txt_TaxBaikaKin1

        Txt_TaxBaikaKin2

        Txt_TaxBaikaKin3

        ''' <summary>
        ''' メモ
        ''' </summary>
        Txt_Memo

        ''' <summary>
        ''' データ入力 - 最終日付
        ''' </summary>
        Txt_DataInputLastDay

        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_DataInputLastDay

        ''' <summary>
        ''' 19 - 0 + 1 = 20 text fields, one more than the general layout.
        ''' </summary>
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum

    ''' <summary>
    ''' 郵便番号情報 テキストインデックス
    ''' </summary>
    Public Enum NSD_ZipCode_TextIndex As Integer

        ''' <summary>
        ''' 郵便番号
        ''' </summary>
        Txt_ZipCode = 0

        ''' <summary>
        ''' 公共団体コード（郵便番号の２番目）
        ''' </summary>
        Txt_KoukyouCode

        ''' <summary>
        ''' 都道府県
        ''' </summary>
        Txt_Ken

        ''' <summary>
        ''' 市区町村
        ''' </summary>
        Txt_City

        ''' <summary>
        ''' 町域
        ''' </summary>
        Txt_Town

        ''' <summary>
        ''' 都道府県カナ
        ''' </summary>
        Txt_K_Ken

        ''' <summary>
        ''' 市区町村カナ
        ''' </summary>
        Txt_K_City

        ''' <summary>
        ''' 町域カナ
        ''' </summary>
        Txt_K_Town

        ''' <summary>
        ''' 備考
        ''' </summary>
        Txt_Bikou

        ''' <summary>
        ''' メモ
        ''' </summary>
        Txt_Memo

        ''' <summary>
        ''' データ使用頻度
        ''' </summary>
        Txt_UseKind

        ''' <summary>
        ''' データ入力 - 最終日付
        ''' </summary>
        Txt_DataInputLastDay

        ''' <summary>
        ''' Txt_ZipCode is set to 0 explicitly, while the sales layouts start at 0 by default.
        ''' </summary>
        StartIndex = Txt_ZipCode
        MaxIndex = Txt_DataInputLastDay

        ''' <summary>
        ''' 11 - 0 + 1 = 12 text fields.
        ''' </summary>
        TextBoxCount = MaxIndex - StartIndex + 1
        CheckBoxCount = 0
    End Enum

End Class
