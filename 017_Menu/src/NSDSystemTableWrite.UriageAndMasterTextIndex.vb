' Declares, inside NSDSystemTableWrite, enums that give the zero-based position of every input
' field for sales slip headers and detail rows in several layout modes, and for the price, staff,
' toxic-substance and unit masters. Each enum numbers its fields implicitly from 0 in declaration
' order. It then adds alias members (StartIndex, MaxIndex, TextBoxCount, CheckBoxCount, and row
' counts on header enums) so callers can size arrays and loop without hard-coded numbers. Because
' positions come only from order, inserting, removing or moving a member shifts every later
' position and every count derived from it.
Option Strict Off
Option Explicit On

Imports SyneLin
Imports SyneLin.NSDBase
Imports NSD_Function.FileFunction
Imports System.Drawing.Drawing2D

Partial Public Class NSDSystemTableWrite
    Implements IDisposable


#Region "列挙体"

#Region "売上伝票作成　売上計上データ関連の分類をここに記入してください。"

    ''' <summary>
    ''' 売上計上データ　ヘッダー関連 共通項目インデックス
    ''' </summary>
    Public Enum NSD_UriageCommonHeader_TextIndex
        ''' <summary>
        ''' Positions run from 0 in declaration order, so Txt_JisyaDenpyouNo is 0 and
        ''' Txt_DataInputLastDay is 11; a member inserted anywhere before the end renumbers
        ''' everything after it.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_AitesakiDenpyouNo
        Txt_AitesakiDenpyouNo2
        Txt_CustomerLinkNo
        Txt_Customer_LinkNo2
        Txt_Day01
        Txt_Day02
        Txt_Day3
        Txt_SeikyuDay
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_DataInputLastDay
        ''' <summary>
        ''' The alias members carry explicit values, so they do not extend the implicit numbering,
        ''' but each shares a value with a real field. Converting such a value back to a name with
        ''' ToString or GetName may return either name, and GetValues also yields the aliases, so
        ''' loops should run from StartIndex to MaxIndex instead.
        ''' </summary>
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' TextBoxCount works out to 11 - 0 + 1 = 12. It stays right while new fields are added
        ''' above Txt_DataInputLastDay; a field added after it falls outside both MaxIndex and this
        ''' count.
        ''' </summary>
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        ''' <summary>
        ''' Txt_DenpyouPrint, though marked Chk, sits inside the text range and is counted in
        ''' TextBoxCount, so no position is set aside for check boxes.
        ''' </summary>
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' 売上データ　ヘッダー関連　業販モード　ヘッダー項目インデックス
    ''' </summary>
    Public Enum CYRIBEX_Uriage_Header_Gyousai_Info_TextIndex
        ''' <summary>
        ''' This header layout has 39 fields at positions 0 to 38. Like every sales header enum
        ''' here, it ends with Txt_DenpyouPrint, Txt_DenpyouWriteStyle, Txt_MeisaiID and
        ''' Txt_DataInputLastDay; MaxIndex and TextBoxCount are anchored to the last of these.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_Day02
        Txt_JitunouhinDay
        Txt_TCode1
        Txt_TokuisakiName
        Txt_TCode2
        Txt_TokuisakiName2
        Txt_OtodokesakiCode
        Txt_OtodokesakiName
        Txt_OtodokesakiAddress
        Txt_TorihikisakiName
        Txt_TorihikisakiCode
        Txt_BunruiCode
        Txt_DenpyouKbn
        Txt_TorihikisakiKbun
        Txt_OderNo
        Txt_MeisaiBikou
        Txt_DenpyouKindName
        Txt_Tekiyo
        Txt_TotalCaseSuu
        Txt_TotalSuu
        Txt_TotalNouhinSuu
        Txt_TotalKin
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay
        'ヘッダー情報の上記２以外ものは上に追加してください
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' This gives 38 - 0 + 1 = 39 text positions.
        ''' </summary>
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
        'ヘッダー情報各行毎の処理を効率よくおこなうためヘッダー情報行数を設定
        MaxMeisaiIDCount = 8
        MaxMeisaiCount = 8
    End Enum
    ''' <summary>
    ''' 売上データ　ヘッダー関連　百貨店01モード　ヘッダー項目インデックス
    ''' </summary>
    Public Enum CYRIBEX_Uriage_Header_Hyakaten01_Info_TextIndex
        ''' <summary>
        ''' This header layout has 42 fields at positions 0 to 41, so TextBoxCount is 42, with 6
        ''' detail rows.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_Day02
        Txt_HyakatenCode
        Txt_MiseBetu
        Txt_HyakatenName
        Txt_HinbetuNo
        Txt_TaxKind
        Txt_Syubetu1
        Txt_Syubetu2
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_NouhinArea
        Txt_MisedasiArea
        Txt_UribaArea
        Txt_NaisenTEL
        Txt_Tantousya
        Txt_Meisai_Field_A
        Txt_Field_B
        Txt_Field_C
        Txt_Tekiyo
        Txt_TotalSuu
        Txt_TeiseiTotalSuu
        Txt_TotalGenka
        Txt_TeiseiTotalGenka
        Txt_TotalBaika
        Txt_TeiseiTotalBaika
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
        'ヘッダー情報各行毎の処理を効率よくおこなうためヘッダー情報行数を設定
        MaxMeisaiIDCount = 6
        MaxMeisaiCount = 6
    End Enum
    ''' <summary>
    ''' 売上データ　ヘッダー関連　百貨店02（IDコード）モード　ヘッダー項目インデックス
    ''' </summary>
    Public Enum NSD_Uriage_Header_Hyakaten02_Info_TextIndex
        ''' <summary>
        ''' This layout has 47 fields, so TextBoxCount is 47, with 8 rows. Field positions differ
        ''' between modes: Txt_TorihikisakiCode is 16 here but 14 in the Hyakaten01 header. An index
        ''' taken from one mode's enum therefore must not be used on another mode's field array.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_Day02
        Txt_IDCode
        Txt_HyakatenCode
        Txt_MiseCode
        Txt_HyakatenName
        Txt_SiireKeitai
        Txt_HinNo
        Txt_Field_A
        Txt_Nefuda
        Txt_TaxKind
        Txt_TorihikisakiCode
        Txt_BR
        Txt_TorihikisakiName
        Txt_NouhinArea
        Txt_MisedashiArea
        Txt_UribaArea
        Txt_Tantousya
        Txt_NaisenTEL
        Txt_NefudaHouhou
        Txt_Field_B
        Txt_Field_C
        Txt_Field_D
        Txt_TotalOderSuu
        Txt_TotalTeiseiSuu
        Txt_TotalGenka
        Txt_TotalTax
        Txt_TotalTeiseiGenka
        Txt_TotalBaika
        Txt_TotalNoTax
        Txt_TotalTeiseiBaika
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
        'ヘッダー情報各行毎の処理を効率よくおこなうためヘッダー情報行数を設定
        MaxMeisaiIDCount = 8
        MaxMeisaiCount = 8
    End Enum
    ''' <summary>
    ''' 売上データ　ヘッダー関連　家具モード　ヘッダー項目インデックス
    ''' </summary>
    Public Enum CYRIBEX_Uriage_Header_Kagu_Info_TextIndex
        ''' <summary>
        ''' This header layout has 35 fields at positions 0 to 34, so TextBoxCount is 35, with 6
        ''' detail rows.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_OderNo
        Txt_OderName
        Txt_CustomerName1
        Txt_EigyousyoCode
        Txt_EigyousyoName
        Txt_TorihikiKbun
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_MeisaiBikou
        Txt_Tekiyo1
        Txt_Tekiyo2
        Txt_TotalSuu
        Txt_TotalTeiseiSuu
        Txt_TotalGenka
        Txt_TotalTeiseiGenka
        Txt_TotalBaika
        Txt_TotalTeiseiBaika
        Txt_JyuryouDay
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
        'ヘッダー情報各行毎の処理を効率よくおこなうためヘッダー情報行数を設定
        MaxMeisaiIDCount = 6
        MaxMeisaiCount = 6
    End Enum
    ''' <summary>
    ''' 売上データ　ヘッダー関連　貸衣装モード　ヘッダー項目インデックス
    ''' </summary>
    Public Enum CYRIBEX_Uriage_Header_Kashi_Info_TextIndex
        ''' <summary>
        ''' This is the largest header layout, with 65 fields at positions 0 to 64, so TextBoxCount
        ''' is 65, with 6 detail rows.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_ShiireDenpyouNo
        Txt_Day02
        Txt_OroshiDenpyouNo
        Txt_MakerCode
        Txt_TokuisakiName
        Txt_1Code
        Txt_3Code
        Txt_OtodokeCode
        Txt_ChainCode
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_CalcStyle
        Txt_TorihikiKbn
        Txt_TeibanTokubaiKbn
        Txt_SenyouDenpyoDay
        Txt_SenyouDenpyoNo
        Txt_MakerTeiseiDay
        Txt_MakerTeiseiDNo
        Txt_OroshiTeiseiDay
        Txt_OroshiTeiseiDNo
        Txt_Tekiyou1
        Txt_Tekiyou2
        Txt_TotalCaseSuu
        Txt_TotalNiawaseCaseSuu
        Txt_TotalBallSuu
        Txt_TotalNiawaseBallSuu
        Txt_TotalBaraSuu
        Txt_TotalKin
        Txt_TotalTeiseiKin
        Txt_TotalBakiaKin
        Txt_TotalBakiaTax
        Txt_TotalTeiseiBakiaKin
        Txt_TotalTeiseiBakiaTax
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        ''' <summary>
        ''' The code, name and extra-code groups that follow the tax amounts still sit before
        ''' Txt_DataInputLastDay, so they are inside MaxIndex and counted in TextBoxCount.
        ''' </summary>
        Txt_TokuisakiNameECode
        Txt_1CodeNo
        Txt_1CodeName
        Txt_1CodeECode
        Txt_3CodeNo
        Txt_3CodeName
        Txt_3CodeECode
        Txt_OtodokeCodeNo
        Txt_OtodokeCodeName
        Txt_OtodokeCodeECode
        Txt_OtodokeCodeAddress
        Txt_OtodokeCodeTEL
        Txt_ChainCodeNo
        Txt_ChainCodeName
        Txt_ChainCodeECode
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
        'ヘッダー情報各行毎の処理を効率よくおこなうためヘッダー情報行数を設定
        MaxMeisaiIDCount = 6
        MaxMeisaiCount = 6
    End Enum
    ''' <summary>
    ''' 売上データ　ヘッダー関連　スポーツモード　ヘッダー項目インデックス
    ''' </summary>
    Public Enum NSD_Uriage_Header_Sports_Info_TextIndex
        ''' <summary>
        ''' This header layout has 32 fields at positions 0 to 31, so TextBoxCount is 32, with 8
        ''' detail rows.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_TokuisakiName
        Txt_Title_Field_A
        Txt_Contens_Field_A
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_OkuriBikou
        Txt_UnsouHouhou
        Txt_Field_d
        Txt_Syogakari
        Txt_TotalSuu
        Txt_Untin
        Txt_UntinKbn
        Txt_TotalKin
        Txt_TotalTax
        Txt_Total
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
        'ヘッダー情報各行毎の処理を効率よくおこなうためヘッダー情報行数を設定
        MaxMeisaiIDCount = 8
        MaxMeisaiCount = 8
    End Enum
    ''' <summary>
    ''' 売上データ　ヘッダー関連　TurnAroundモード　ヘッダー項目インデックス
    ''' </summary>
    Public Enum CYRIBEX_Uriage_Header_Turnaround_Info_TextIndex
        ''' <summary>
        ''' This header layout has 48 fields at positions 0 to 47, so TextBoxCount is 48.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_DenpyoKbn
        Txt_Day01
        Txt_Day02
        Txt_Bin
        Txt_SyaName
        Txt_ShopName
        Txt_ShopCode
        Txt_BunruiCode
        Txt_TorihikisakiCode
        Txt_Field_A
        Txt_Field_B
        Txt_Field_C
        Txt_Field_D
        Txt_TeiseiAri
        Txt_TeiseiNothing
        Txt_JituNouhinDay
        Txt_TorihikisakiName
        Txt_Field_E
        Txt_Field_F
        Txt_Field_G
        Txt_Field_H
        Txt_Field_I
        Txt_Field_J
        Txt_Field_K
        Txt_Field_L
        Txt_TotalCaseSuu
        Txt_TotalSuu
        Txt_TotalTeiseiSuu
        Txt_TotalGenka
        Txt_TotalTeiseiGenka
        Txt_TotalSellPrice
        Txt_TotalTeiseiSellPrice
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
        'ヘッダー情報各行毎の処理を効率よくおこなうためヘッダー情報行数を設定
        MaxMeisaiIDCount = 20
        MaxMeisaiCount = 20
    End Enum
    ''' <summary>
    ''' 売上データ　ヘッダー関連　タイプCモード　ヘッダー項目インデックス
    ''' </summary>
    Public Enum NSD_Uriage_Header_TypeC_Info_TextIndex
        ''' <summary>
        ''' This header layout has 25 fields at positions 0 to 24, so TextBoxCount is 25, with 6
        ''' detail rows.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_Day01
        Txt_TokuisakiName
        Txt_TorihikisakiName
        Txt_BunruiCodeA
        Txt_BunruiCodeB
        Txt_Tekiyo
        Txt_TotalSuu
        Txt_TotalGenka
        Txt_TotalBaika
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
        'ヘッダー情報各行毎の処理を効率よくおこなうためヘッダー情報行数を設定
        MaxMeisaiIDCount = 6
        MaxMeisaiCount = 6
    End Enum
    ''' <summary>
    ''' 売上データ　ヘッダー関連　タイプEモード　ヘッダー項目インデックス
    ''' </summary>
    Public Enum NSD_Uriage_Header_TypeE_Info_TextIndex
        ''' <summary>
        ''' This header layout has 33 fields at positions 0 to 32, so TextBoxCount is 33, with 6
        ''' detail rows.
        ''' </summary>
        Txt_JisyaDenpyouNo
        Txt_CustomerLinkNo
        Txt_CustomerName
        Txt_DenpyouSubKind
        Txt_AitesakiDenpyouNo
        Txt_CD
        Txt_Day01
        Txt_SeikyuMonth
        Txt_OderNo
        Txt_OderName
        Txt_TokuisakiName
        Txt_NouhinArea
        Txt_TorihikisakiCode
        Txt_TorihikisakiName
        Txt_NouhinKbn
        Txt_OderShopCode
        Txt_OderShopName
        Txt_Tekiyo
        Txt_TotalSuu
        Txt_TotalKin
        Txt_JuryoukakuninCode
        Txt_JuryoukakuninName
        Txt_SeikyuDay
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_DenpyouPrint 'Chk
        Txt_DenpyouWriteStyle
        Txt_MeisaiID
        Txt_DataInputLastDay
        StartIndex = Txt_JisyaDenpyouNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
        'ヘッダー情報各行毎の処理を効率よくおこなうためヘッダー情報行数を設定
        MaxMeisaiIDCount = 6
        MaxMeisaiCount = 6
    End Enum
    ''' <summary>
    ''' 売上データ　明細関連　値だけ取得する項目　共通
    ''' </summary>
    Public Enum NSD_Uriage_Meisai_Common_Info_TextIndex
        ''' <summary>
        ''' Only the first three positions (0, 1, 2) match those in every mode's detail enum.
        ''' Txt_Memo is 3 here but 18 in the Gyousai detail enum, so this enum cannot stand in for a
        ''' mode-specific one past position 2.
        ''' </summary>
        Txt_DAtamagaki_LinkNo
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_Memo
        Txt_DataInputLastDay
        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' 売上データ　明細関連　値だけ取得する項目　先ずは業販から
    ''' </summary>
    Public Enum NSD_Uriage_Meisai_Gyousai_Info_TextIndex
        ''' <summary>
        ''' Detail rows for this mode have 20 fields at positions 0 to 19. As in each mode's detail
        ''' enum, the six tax amounts are followed by Txt_Memo and Txt_DataInputLastDay.
        ''' </summary>
        Txt_DAtamagaki_LinkNo
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_HinName
        Txt_IriSuu
        Txt_CaseSuu
        Txt_Suu
        Txt_NouhinSuu
        Txt_Hikiai
        Txt_Tanka
        Txt_Kin
        Txt_Bikou
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' 売上データ　明細関連　値だけ取得する項目　百貨店01モード
    ''' </summary>
    Public Enum NSD_Uriage_Meisai_Hyakaten01_Info_TextIndex
        ''' <summary>
        ''' This detail layout has 25 fields at positions 0 to 24, so TextBoxCount is 25.
        ''' </summary>
        Txt_DAtamagaki_LinkNo
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_Field_A
        Txt_HinName
        Txt_OderSuu
        Txt_TeiseiNouhinSuu
        Txt_NouhinSuu
        Txt_Unit
        Txt_GenkaTanka
        Txt_TeiseiGenkaKin
        Txt_GenkaKin
        Txt_Hikiai
        Txt_BaikaTanka
        Txt_TeiseiBaikaKin
        Txt_BaikaKin
        Txt_Field_D
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' 売上データ　明細関連　値だけ取得する項目　百貨店02モード
    ''' </summary>
    Public Enum NSD_Uriage_Meisai_Hyakaten02_Info_TextIndex
        ''' <summary>
        ''' This detail layout has 24 fields at positions 0 to 23, so TextBoxCount is 24.
        ''' </summary>
        Txt_DAtamagaki_LinkNo
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_GoodsCode
        Txt_HinName
        Txt_OderSuu
        Txt_Unit
        Txt_TeiseiSuu
        Txt_Syougou
        Txt_GenkaTanka
        Txt_TeiseiGenkaKin
        Txt_GenkaKin
        Txt_BaikaTanka
        Txt_TeiseiBaikaKin
        Txt_BaikaKin
        Txt_Bikou
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' 売上データ　明細関連　値だけ取得する項目　家具モード
    ''' </summary>
    Public Enum CYRIBEX_Uriage_Meisai_Kagu_Info_TextIndex
        ''' <summary>
        ''' This detail layout has 23 fields at positions 0 to 22, so TextBoxCount is 23.
        ''' </summary>
        Txt_DAtamagaki_LinkNo
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_HinName
        Txt_Kikaku
        Txt_TeiseiSuu
        Txt_Suu
        Txt_Hikiai
        Txt_GenkaTanka
        Txt_TeiseiGenkaKin
        Txt_GenkaKin
        Txt_BaikaTanka
        Txt_TeiseiBaikaKin
        Txt_BaikaKin
        Txt_Bikou
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' 売上データ　明細関連　値だけ取得する項目　貸衣装モード
    ''' </summary>
    Public Enum CYRIBEX_Uriage_Meisai_Kashi_Info_TextIndex
        ''' <summary>
        ''' Txt_DataInputLastDay is at position 27 here, and it is not the last field, unlike in the
        ''' other detail enums.
        ''' </summary>
        Txt_DAtamagaki_LinkNo
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_OrosiNewDay
        Txt_HinName
        Txt_CommonCode
        Txt_NiawaseCaseSuu
        Txt_CaseSuu
        Txt_NiawaseBallSuu
        Txt_BallSuu
        Txt_BaraSuu
        Txt_Contents1
        Txt_Contents2
        Txt_Hikiai
        Txt_SyoumiDay
        Txt_NoTaxTanka
        Txt_NoTaxKin
        Txt_BaikaTanka
        Txt_BaikaKin
        Txt_Bikou
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        '商品検索において使うもの
        Txt_Goods_Case_Tanka
        Txt_Goods_Case_Irisuu1
        Txt_Goods_Case_Irisuu2
        Txt_Goods_Bool_Tanka
        Txt_Goods_Bool_Irisuu1
        Txt_Goods_Bool_Irisuu2
        Txt_Goods_Bara_Tanka
        Txt_Goods_Bara_Irisuu
        Txt_Goods_Case_GenkaTanka
        Txt_Goods_Bool_GenkaTanka
        Txt_Goods_Bara_GenkaTanka
        Txt_Goods_BoolContents
        Txt_Goods_CaseContents
        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_Goods_CaseContents
        ''' <summary>
        ''' This gives 40 - 0 + 1 = 41 positions, covering the goods-search fields as well as the
        ''' row fields.
        ''' </summary>
        TextBoxCount = Txt_Goods_CaseContents - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' 売上データ　明細関連　値だけ取得する項目　スポーツモード
    ''' </summary>
    Public Enum NSD_Uriage_Meisai_Sports_Info_TextIndex
        ''' <summary>
        ''' This detail layout has 28 fields. The four size and quantity pairs occupy positions 5 to
        ''' 12 in alternation (Txt_Size1 at 5, Txt_Suu4 at 12), and Txt_TotalSuu follows at 13.
        ''' </summary>
        Txt_DAtamagaki_LinkNo
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_HinName
        Txt_HinBan
        Txt_Size1
        Txt_Suu1
        Txt_Size2
        Txt_Suu2
        Txt_Size3
        Txt_Suu3
        Txt_Size4
        Txt_Suu4
        Txt_TotalSuu
        Txt_Kikaku
        Txt_Unit
        Txt_Space
        Txt_Tanka
        Txt_Kin
        Txt_Bikou
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum
    ''' <summary>
    ''' 売上データ　明細関連　値だけ取得する項目　TurnAroundモード
    ''' </summary>
    Public Enum NSD_Uriage_Meisai_Turnaround_Info_TextIndex
        ''' <summary>
        ''' This detail layout has 30 fields at positions 0 to 29, so TextBoxCount is 30.
        ''' </summary>
        Txt_DAtamagaki_LinkNo
        Txt_GyouNo
        Txt_Goods_LinkNo
        Txt_HinName
        Txt_Kikaku
        Txt_GoodsCode
        Txt_Color
        Txt_IriSuu
        Txt_Size
        Txt_CaseSuu
        Txt_Unit
        Txt_TeiseiSuu
        Txt_Suu
        Txt_Hikiai
        Txt_KBN
        Txt_GenkaTanka
        Txt_GenkaKin
        Txt_TeiseiGenkaKin
        Txt_BaikaTanka
        Txt_BaikaKin
        Txt_TeiseiBaikaKin
        Txt_Bikou
        Txt_TaxGenkaKin1
        Txt_TaxGenkaKin2
        Txt_TaxGenkaKin3
        Txt_TaxBaikaKin1
        Txt_TaxBaikaKin2
        Txt_TaxBaikaKin3
        Txt_Memo
        Txt_DataInputLastDay
        StartIndex = Txt_DAtamagaki_LinkNo
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum


#End Region

#Region "単価データ"
    Public Enum NSD_Tanka_TextIndex
        ''' <summary>
        ''' The 29 positions run from 0 to 28, and one of them, Chk_GenkaTanka at 3, is a check box
        ''' rather than a text field. The text positions are therefore not contiguous: 0 to 2, then
        ''' 4 to 28.
        ''' </summary>
        Txt_DataKbn
        Txt_CustomerID
        Txt_GoodsID
        Chk_GenkaTanka            '原価は売り上げだけなので、入荷時には関係ない。
        ''' <summary>
        ''' The five cost prices take positions 4 to 8. The five price tiers then take three
        ''' positions each, so TankaN is at 9 + 3 × (N - 1): Txt_Tanka1 at 9, Txt_Tanka5 at 21.
        ''' </summary>
        Txt_GenkaTanka1
        Txt_GenkaTanka2
        Txt_GenkaTanka3
        Txt_GenkaTanka4
        Txt_GenkaTanka5
        Txt_Tanka1
        Txt_Irisuu1
        Txt_TankaIrisuu1
        Txt_Tanka2
        Txt_Irisuu2
        Txt_TankaIrisuu2
        Txt_Tanka3
        Txt_Irisuu3
        Txt_TankaIrisuu3
        Txt_Tanka4
        Txt_Irisuu4
        Txt_TankaIrisuu4
        Txt_Tanka5
        Txt_Irisuu5
        Txt_TankaIrisuu5
        Txt_TaxKind
        Txt_Rate
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay                '入力最終日
        StartIndex = Txt_DataKbn
        MaxIndex = Txt_DataInputLastDay
        ''' <summary>
        ''' Unlike the other enums, there is no + 1 here, so 28 - 0 = 28 text positions. Together
        ''' with CheckBoxCount = 1 this accounts for all 29 positions, MaxIndex + 1.
        ''' </summary>
        TextBoxCount = Txt_DataInputLastDay - StartIndex
        CheckBoxCount = 1
    End Enum
#End Region

#Region "担当者"
    Public Enum NSD_Tantousya_TextIndex
        ''' <summary>
        ''' This staff master has 9 fields at positions 0 to 8. Like the other master enums below,
        ''' it ends with Txt_Memo, Txt_UseKind and Txt_DataInputLastDay.
        ''' </summary>
        Txt_No
        Txt_Syozoku
        Txt_PersonalName
        Txt_KanaName
        Txt_Tel_1
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay                '入力最終日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum
#End Region

#Region "毒劇物"
    Public Enum CYRIBEX_ToxicSubstance_TextIndex
        ''' <summary>
        ''' This master has 7 fields at positions 0 to 6, so TextBoxCount is 7.
        ''' </summary>
        Txt_No
        Txt_Contents1
        Txt_Contents2
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay                '入力最終日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum
#End Region

#Region "単位マスタ"
    Public Enum NSD_Unit_TextIndex
        ''' <summary>
        ''' This unit master has 7 fields at positions 0 to 6, so TextBoxCount is 7.
        ''' </summary>
        Txt_No
        Txt_UnitMark
        Txt_UnitName
        Txt_Bunrui1
        Txt_Memo
        Txt_UseKind
        Txt_DataInputLastDay                '入力最終日
        StartIndex = Txt_No
        MaxIndex = Txt_DataInputLastDay
        TextBoxCount = Txt_DataInputLastDay - StartIndex + 1
        CheckBoxCount = 0
    End Enum
#End Region

#End Region

End Class
