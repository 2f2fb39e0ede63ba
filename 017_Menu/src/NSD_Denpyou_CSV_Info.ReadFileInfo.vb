' Defines the XML-serializable settings used to read and write slip data files: kind enumerations
' for slip headers and details, a CSV layout description, a per-slip read configuration and a
' holder for a layout file path. Public fields carry short element names and enum members map to
' numeric strings, so saved XML holds values such as "3" rather than member names.
' NSD_Denpyo_ReadData_Info ties the parts together by holding an NSD_CSV_FileInfo under D05, which
' in turn holds the selected item arrays and conversion info. Every class clones through
' MemberwiseClone, a shallow copy, so arrays and nested objects stay shared between a copy and its
' original.
Imports System.Xml.Serialization

Partial Public Class NSD_DenpyoDataInfo
    '----------------------------------------------------------
    '	ヘッダデータ種別
    '----------------------------------------------------------
    Public Enum NSD_URIAGE_DENPYOU_HEADER_KIND

        ''' <summary>
        ''' Members take implicit values 0 to 13 in declaration order, and each XmlEnum text equals
        ''' that value; for example D_Sagawa is 11 and is written as "11". A new kind needs its own
        ''' XmlEnum string as well as a new MAX_Index.
        ''' </summary>
        <XmlEnum("0")>
        D_Unknown           '不明
        <XmlEnum("1")>
        D_Hyakaten01        '百華店１
        <XmlEnum("2")>
        D_Hyakaten02        '百華店２
        <XmlEnum("3")>
        D_Kagu              '家具
        <XmlEnum("4")>
        D_Kashi             '貸衣装
        <XmlEnum("5")>
        D_Gyousai           '業務委託
        <XmlEnum("6")>
        D_Type_C            'TypeC
        <XmlEnum("7")>
        D_Type_E            'TypeE
        <XmlEnum("8")>
        D_Sports            'イベント
        <XmlEnum("9")>
        D_Turnaround        'ターンアラウンド
        <XmlEnum("10")>
        D_Galdenex            '宅急便
        <XmlEnum("11")>
        D_Sagawa            '佐川
        <XmlEnum("12")>
        D_Seinou            '西濃運輸
        <XmlEnum("13")>
        D_Yupack            'ゆうパック

        '------------------------------------------------------
        '   インデックス追加の場合は下記数値を変更する
        '------------------------------------------------------
        MIN_Index = D_Unknown
        ''' <summary>
        ''' MAX_Index is an alias of D_Yupack (13), so the range MIN_Index to MAX_Index spans 14
        ''' values, 0 through 13. The two alias members carry no XmlEnum attribute.
        ''' </summary>
        MAX_Index = D_Yupack

    End Enum

    '----------------------------------------------------------
    '	明細データ種別
    '----------------------------------------------------------
    Public Enum NSD_URIAGE_DENPYOU_MEISAI_KIND
        ''' <summary>
        ''' For values 0 to 9 the same number names the same kind here and in the header enum; for
        ''' example D_Kagu is 3 in both.
        ''' </summary>
        <XmlEnum("0")>
        D_Unknown               '不明
        ''' <summary>
        ''' D_Common is an alias of D_Unknown, so both names stand for 0, map to "0", and compare
        ''' equal.
        ''' </summary>
        <XmlEnum("0")>
        D_Common = D_Unknown    '明細は１種類しかないため識別なし
        <XmlEnum("1")>
        D_Hyakaten01            '百華店１
        <XmlEnum("2")>
        D_Hyakaten02            '百華店２
        <XmlEnum("3")>
        D_Kagu                  '家具
        <XmlEnum("4")>
        D_Kashi                 '貸衣装
        <XmlEnum("5")>
        D_Gyousai               '業務委託
        <XmlEnum("6")>
        D_Type_C                ' TypeC
        <XmlEnum("7")>
        D_Type_E                'TypeE
        <XmlEnum("8")>
        D_Sports                'イベント
        <XmlEnum("9")>
        D_Turnaround            'ターンアラウンド

        '------------------------------------------------------
        '   インデックス追加の場合は下記数値を変更する
        '------------------------------------------------------
        MIN_Index = D_Unknown
        ''' <summary>
        ''' The detail kinds stop at D_Turnaround (9). Header kinds 10 to 13 (D_Galdenex to D_Yupack)
        ''' have no matching detail kind.
        ''' </summary>
        MAX_Index = D_Turnaround

    End Enum


End Class

''' <summary>
''' Holds no data of its own; it groups the CSV layout class and the enumerations that describe it,
''' so Clone copies an object with no fields.
''' </summary>
Public Class NSD_Denpyou_CSV_Info
    Implements ICloneable


    Public Sub New()
    End Sub

    Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function

    ''' <summary>
    ''' XmlRoot names the document element only when an NSD_CSV_FileInfo is serialized on its own;
    ''' nested inside NSD_Denpyo_ReadData_Info it is written under the D05 element instead.
    ''' </summary>
    <XmlRoot("NSD_CSV_I_FI")>
    Public Class NSD_CSV_FileInfo
        Implements ICloneable

        '------------------------------------------------------------------
        '   区切り文字情報
        '------------------------------------------------------------------
        <XmlElement("C01")>
        Public Str_Delimiters As String = ","                                       '区切り文字
        ''' <summary>
        ''' Not written to XML, so a deserialized instance holds STYLE_COMMA from this initializer
        ''' whatever Str_Delimiters contains; Str_Delimiters is the value that survives a save and
        ''' load.
        ''' </summary>
        <XmlIgnore()>
        Public Int_Delimiters As NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE = NSD_D_CSV_DELIMITERS_STYLE.STYLE_COMMA   '区切り文字種別

        '------------------------------------------------------------------
        '   1行目情報
        '------------------------------------------------------------------
        <XmlElement("C02")>
        Public Int_TitleRowCount As Integer = 0                                     'データ行数(タイトル行を表示している行数取得用)
        '------------------------------------------------------------------
        '   ヘッダー・明細・フッターを表示しない場合の定義
        '   上位互換入力につき、定義は残してあるが設定/取得は行わない
        '   CSVの出力のみに設定している定義を使用する
        '------------------------------------------------------------------
        <XmlElement("C02-01")>
        Public Int_DispTitleRow_HeaderMeisaiEqual As Integer = 0          '1行目データ表示有無(ヘッダー明細Equal)
        <XmlElement("C02-02")>
        Public Int_DispTitleRow_HeaderMeisai As Integer = 0               '1行目データ表示有無(ヘッダー明細)
        <XmlElement("C02-03")>
        Public Int_DispTitleRow_Header As Integer = 0                     '1行目データ表示有無(ヘッダー)
        <XmlElement("C02-04")>
        Public Int_DispTitleRow_Meisai As Integer = 0                     '1行目データ表示有無(明細)
        <XmlElement("C02-05")>
        Public Int_DispTitleRow_Footer As Integer = 0                     '1行目データ表示有無(フッター)

        '------------------------------------------------------------------
        '   1行サイズ設定
        '------------------------------------------------------------------
        <XmlElement("C03")>
        Public Int_RecodeSize As NSD_D_CSV_FILE_DATA_RECODE_SIZE_STYLE = NSD_D_CSV_FILE_DATA_RECODE_SIZE_STYLE.STYLE_128        '1行サイズ

        '----------------------------------------------------------------------------------
        '   改行コード
        '----------------------------------------------------------------------------------
        <XmlElement("C04")>
        Public Int_CrlfCode As NSD_D_CSV_FILE_DATA_CRLF_CODE_STYLE = NSD_D_CSV_FILE_DATA_CRLF_CODE_STYLE.STYLE_Nothing       '改行コード

        '----------------------------------------------------------------------------------
        '   データ構成
        '----------------------------------------------------------------------------------
        <XmlElement("C05")>
        Public Int_DataStructure As NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE = NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_OneLineOneData    'データ構成

        '----------------------------------------------------------------------------------
        '   選択項目情報
        '----------------------------------------------------------------------------------
        <XmlElement("C06")>
        Public Cls_DenpyouData_SelectedItemInfo() As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing     '選択されている項目（ヘッダー処理用項目）

        ''' <summary>
        ''' These item arrays start as Nothing. XmlElement on an array writes each item as a
        ''' repeated element with no wrapper, so a Nothing or empty array writes no elements at all.
        ''' </summary>
        <XmlElement("C07")>
        Public Cls_DenpyouData_SelectedHeaderFooterItemInfo() As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing       '選択されているヘッダーフッター項目
        <XmlElement("C08")>
        Public Cls_DenpyouData_SelectedHeaderItemInfo() As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing             '選択されているヘッダー項目
        <XmlElement("C09")>
        Public Cls_DenpyouData_SelectedMeisaiItemInfo() As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing           '選択されている明細項目で定義・構造体を設定すればよい
        <XmlElement("C10")>
        Public Cls_DenpyouData_SelectedFooterItemInfo() As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing           '選択されていフッター項目

        ''' <summary>
        ''' Has no initializer, so a new instance holds Nothing here and the display count below
        ''' starts at 0.
        ''' </summary>
        <XmlElement("DCI")>
        Public Cls_DataChangeInfo As NSD_DenpyoDataInfo.NSD_DDI_DataChangeInfo                            '入力、出力の変換ができるかどうかの情報
        <XmlElement("DCIDCount")>
        Public Int_DataChangeInfoItem_SetDispCount As Integer                           'DataChangeInfoから表示を設定していく場合の表示数

        '----------------------------------------------------------------------------
        '   伝票ヘッダー・伝票種別（どの伝通を読み込みにつき伝票種別）
        '----------------------------------------------------------------------------
        <XmlElement("AI01")>
        Public Int_DenpyouHeaderKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Unknown            '伝票フォムスタイル
        '----------------------------------------------------------------------------
        '   伝票スタイル（伝票種別から選ばれた伝票スタイル)
        '----------------------------------------------------------------------------
        <XmlElement("AI02")>
        Public Int_DenpyouStyle As Integer = 0          '伝票スタイル
        '----------------------------------------------------------------------------
        '   得意先コード
        '----------------------------------------------------------------------------
        <XmlElement("AIC01")>
        Public Int_CustomerNameStyle As NSD_D_CSV_FILE_CUSTOMERNAME_STYLE = NSD_D_CSV_FILE_CUSTOMERNAME_STYLE.STYLE_KanriTbl     '得意先コード取得場所
        <XmlElement("AIC02")>
        Public Int_CustomerGroupNo As Integer = 0               '得意先コード取得時、NSP_SetSysGroupから動作する場合のグループNO
        '----------------------------------------------------------------------------
        '   明細スペース使用情報
        '----------------------------------------------------------------------------
        <XmlElement("OI02")>
        Public Bln_SetMeisaiSpace As Boolean = False
        ''' <summary>
        ''' Both strings default to Nothing and the flag above defaults to False, so a new instance
        ''' does not use detail spacing.
        ''' </summary>
        <XmlElement("OI03")>
        Public Str_SetMeisaiSpace01 As String = Nothing
        <XmlElement("OI04")>
        Public Str_SetMeisaiSpace02 As String = Nothing

        '----------------------------------------------------------------------------
        '   データ取得チェック情報
        '----------------------------------------------------------------------------
        Public Int_DataGetCheckMarkStyle As NSD_DenpyoDataInfo.NSD_CONVERT_DATAGET_CHECKMARK_STYLE = NSD_DenpyoDataInfo.NSD_CONVERT_DATAGET_CHECKMARK_STYLE.Style_NotCheck

        ''' <summary>
        ''' The check-mark fields from here to the customer and goods settings have no XmlElement
        ''' attribute; as public fields they are still serialized, under their own field names
        ''' instead of short codes.
        ''' </summary>
        Public Int_DataGetCheckMark_Recode_State As Integer = 0                     'ヘッダー、明細、フッターのどのレコードにチェックマークの項目があるか
        Public Str_DataGetCheckMark_Recode As String = Nothing                      'チェックマーク項目のレコードキー

        ''' <summary>
        ''' The column number defaults to 0 and the mark value to Nothing, while the mark style
        ''' defaults to Style_SelectMark.
        ''' </summary>
        Public Int_DataGetCheckMark_CSV_MarkStyle As NSD_DenpyoDataInfo.NSD_CONVERT_DATAGET_CHECKMARK_CSV_MARKSTYLE = NSD_DenpyoDataInfo.NSD_CONVERT_DATAGET_CHECKMARK_CSV_MARKSTYLE.Style_SelectMark        'チェックマーク情報指定
        Public Int_DataGetCheckMark_CSV_ColNo As Integer = 0                        'チェックマークカラムNO
        Public Str_DataGetCheckMark_CSV_SelectMark As String = Nothing                       '選択マークの値


        '----------------------------------------------------------------------------------
        '  百華店１、百華店２の得意先コードの取得場所
        '----------------------------------------------------------------------------------
        Public Int_CustomerConvert_Hyakaten01 As NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01.Style_NotGet           '百華店１
        ''' <summary>
        ''' Nine customer-code settings cover header kinds 1 through 9, each typed with the
        ''' Hyakaten01 enum so the same set of styles applies to every kind; header kinds 10 to 13
        ''' have no field here.
        ''' </summary>
        Public Int_CustomerConvert_Hyakaten02 As NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01.Style_NotGet           '百華店２
        Public Int_CustomerConvert_Kagu As NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01.Style_NotGet                 '家具
        Public Int_CustomerConvert_Kashi As NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01.Style_NotGet                '貸衣装
        Public Int_CustomerConvert_Gyousai As NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01.Style_NotGet            '業務委託
        Public Int_CustomerConvert_TypeC As NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01.Style_NotGet                ' TypeC
        Public Int_CustomerConvert_TypeE As NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01.Style_NotGet            'TypeE
        Public Int_CustomerConvert_Sports As NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01.Style_NotGet           'イベント
        Public Int_CustomerConvert_Turnaround As NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_CUSTOMER_Hyakaten01.Style_NotGet            'ターンアラウンド

        '---------------------------------------------------------------------------------------
        '   品名取得場所（ヘッダー、明細）
        '  （百華店は事前に取得処理によりＣＳＶのデータがある)
        '  品名は手入力で読み込んでいる場合と事前に取得したデータを読み込みで使う場合がある
        '---------------------------------------------------------------------------------------
        Public Int_GoodsConvert_Hyakaten01 As NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01.Style_NotGet                         '百華店１
        ''' <summary>
        ''' Like the customer settings, nine goods-name settings cover kinds 1 through 9 and share
        ''' the Hyakaten01 enum type, each starting at Style_NotGet.
        ''' </summary>
        Public Int_GoodsConvert_Hyakaten02 As NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01.Style_NotGet                         '百華店２
        Public Int_GoodsConvert_Kagu As NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01.Style_NotGet                               '家具
        Public Int_GoodsConvert_Kashi As NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01.Style_NotGet                              '貸衣装
        Public Int_GoodsConvert_Gyousai As NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01.Style_NotGet                           '業務委託
        Public Int_GoodsConvert_TypeC As NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01.Style_NotGet                             ' TypeC
        Public Int_GoodsConvert_TypeE As NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01.Style_NotGet                             'TypeE
        Public Int_GoodsConvert_Sports As NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01.Style_NotGet                            'イベント
        Public Int_GoodsConvert_Turnaround As NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01 = NSD_DenpyoDataInfo.NSD_CONVERT_GOODS_Hyakaten01.Style_NotGet                         'ターンアラウンド

        '----------------------------------------------------------------------------------
        '  NSD_DenpyoDataInfo.NSD_DenpyoData_Dataへの格納情報
        '----------------------------------------------------------------------------------
        <XmlElement("KN01")>
        Public IntCls_Meisai_1StartIndex As Integer = 0                                  'CSV書き込み時、明細データ(DenpyoData.Cls_Meisai)の書き始めインデックス
        ''' <summary>
        ''' The start and end indexes both default to 0, as does the maximum row count below.
        ''' </summary>
        <XmlElement("KN02")>
        Public IntCls_Meisai_1EndIndex As Integer = 0                                    'CSV書き込み時、明細データ(DenpyoData.Cls_Meisai)の書き終わりインデックス
        <XmlElement("KN03")>
        Public IntCls_MaxMeisaiGyouCount As Integer = 0                      'CsvFile_WriteData呼び出し時点の明細データの最大行数(読込み時のサイズチェックでも使用)

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the instance before
        ''' filling the fields from XML.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' MemberwiseClone shares the five item arrays and Cls_DataChangeInfo with the original, so
        ''' changing an element through the copy also changes the original; only value fields and
        ''' string references are copied.
        ''' </summary>
        Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function

    End Class

    ''' <summary>
    ''' STYLE_COMMA is 0 and the rest follow as 1 to 6. The only field of this type shown carries
    ''' XmlIgnore, so these values are not written to XML.
    ''' </summary>
    Public Enum NSD_D_CSV_DELIMITERS_STYLE          '区切り文字種別
        STYLE_COMMA = 0        'カンマ
        STYLE_TAB              'タブ
        STYLE_COLON            'コロン
        STYLE_SEMICOLON        'セミコロン
        STYLE_SP               '半位角スペース
        STYLE_VERTICALLINE     '縦棒
        STYLE_OTHER            'その他_単一文字
    End Enum

    <XmlType("E_NSD_DCI_CFRSS")>
    Public Enum NSD_D_CSV_FILE_DATA_RECODE_SIZE_STYLE       '1行サイズ
        ''' <summary>
        ''' Numeric order does not follow size: 128 is 0, 256 is 1 and 64 is 2, so compare members
        ''' rather than treating a larger value as a longer line.
        ''' </summary>
        <XmlEnum("0")>
        STYLE_128              '通常は128
        <XmlEnum("1")>
        STYLE_256
        <XmlEnum("2")>
        STYLE_64
        '-------------------------------------------
        '   CSVの場合は以下値
        '-------------------------------------------
        <XmlEnum("3")>
        STYLE_Header256_Other128
        ''' <summary>
        ''' Values 3 and 4 give the header row and the other rows different lengths, and 5 uses line
        ''' breaks instead of a fixed size.
        ''' </summary>
        <XmlEnum("4")>
        STYLE_Header128_Other64
        <XmlEnum("5")>
        STYLE_CRLF
    End Enum

    <XmlType("E_NSD_DCI_CFDCCS")>
    Public Enum NSD_D_CSV_FILE_DATA_CRLF_CODE_STYLE
        ''' <summary>
        ''' The CSV field defaults to STYLE_Nothing, 0, meaning no line break code.
        ''' </summary>
        <XmlEnum("0")>
        STYLE_Nothing     '無し 
        <XmlEnum("1")>
        STYLE_Crlf        '<CR><LF>
        <XmlEnum("2")>
        STYLE_CrORLf      '<CR>or<LF>
    End Enum

    <XmlType("E_NSD_DCI_CFDSS")>
    Public Enum NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE     'データ構成
        ''' <summary>
        ''' Values 0 to 3 run from one data item per line up to separate header, detail and footer
        ''' rows.
        ''' </summary>
        <XmlEnum("0")>
        STYLE_OneLineOneData       '1行に１データ
        <XmlEnum("1")>
        STYLE_HeaderMeisaiEqualData '(ヘッダー/明細)イコール
        <XmlEnum("2")>
        STYLE_HeaderMeisaiData    '行　ヘッダー行、明細行
        <XmlEnum("3")>
        STYLE_HeaderMeisaiFooterData '行　ヘッダー行、明細行、フッター行
    End Enum

    <XmlType("E_NSD_DCI_CNS")>
    Public Enum NSD_D_CSV_FILE_CUSTOMERNAME_STYLE       '得意先名情報
        ''' <summary>
        ''' STYLE_Unknown is set to -1, so the members after it count on from there: STYLE_KanriTbl
        ''' is 0 and STYLE_ReadData is 1. The CSV field defaults to STYLE_KanriTbl, not
        ''' STYLE_Unknown.
        ''' </summary>
        <XmlEnum("-1")>
        STYLE_Unknown = -1       '不明

        '--------------------------------------------------------------------
        '   管理マスタより
        '--------------------------------------------------------------------

        <XmlEnum("0")>
        STYLE_KanriTbl          '管理マスタより

        <XmlEnum("1")>
        STYLE_ReadData          '読み込みデータより
    End Enum

    <XmlType("E_NSD_DCI_CFSS")>
    Public Enum NSD_D_CSV_FILE_STD_STYLE        '実行項目選択
        ''' <summary>
        ''' The two styles are 0 and 1; MaxIndex is an alias with value 1, so a range up to MaxIndex
        ''' covers both, though its XmlEnum text is "99".
        ''' </summary>
        <XmlEnum("0")>
        Style_Setting_Columns         '項目指定して作成
        <XmlEnum("1")>
        Style_Existing_CsvFile         '既存のＣＳＶファイルより
        '----------------------------------------------------
        '   インデックス追加の場合は下記数値を変更する
        '----------------------------------------------------
        <XmlEnum("99")>
        MaxIndex = Style_Existing_CsvFile
    End Enum

End Class

''' <summary>
''' Serialized as its own document under this root, with the CSV layout nested under D05 and the
''' customer group information under D06.
''' </summary>
<XmlRoot("NSD_D_RD_I")>
Public Class NSD_Denpyo_ReadData_Info
    Implements ICloneable

    <XmlElement("D01")>
    Public StrCls_DenpyouName As String = Nothing             '呼出しボタンに表示名
    <XmlElement("D02")>
    Public IntCls_DenpyouStyle As NSD_DenpyoDataInfo.NSD_DENPYOU_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Unknown    '伝票種別

    <XmlElement("D03")>
    Public Int_ReadFileStyle As NSD_Denpyo_ReadFile_Style = NSD_Denpyo_ReadFile_Style.Style_Csv            '読込ファイル形式
    ''' <summary>
    ''' Not saved; after loading it holds Encoding.Default again, and nothing in this class keeps it
    ''' in step with the code page number below.
    ''' </summary>
    <XmlIgnore()>
    Public Cls_Encode As System.Text.Encoding = System.Text.Encoding.Default
    ''' <summary>
    ''' The saved encoding setting is this code page number, which defaults to 932.
    ''' </summary>
    <XmlElement("D04")>
    Public Int_CsvTextEncodePageNo As Integer = 932               'CSVファイル/テキストファイルエンコードコードページNO

    ''' <summary>
    ''' Starts as Nothing, so a new instance has no CSV layout until one is assigned.
    ''' </summary>
    <XmlElement("D05")>
    Public Cls_Csv_Info As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo = Nothing     '読込み/書込み用CSV情報

    <XmlElement("D06")>
    Public Cls_GroupItemInfo As NSDSystemTable.NSDCustomerGroupItem_Info = Nothing    '得意先コード情報

    <XmlElement("DRFILE")>
    Public StrCls_ReadFile As String = Nothing                                 '読込データ情報

    ''' <summary>
    ''' Style_Csv is 0, Style_RecodeType 1 and Style_TextSequential 2; the field above defaults to
    ''' Style_Csv.
    ''' </summary>
    <XmlType("E_NSD_D_RF_S")>
    Public Enum NSD_Denpyo_ReadFile_Style      '読込ファイル形式
        <XmlEnum("0")>
        Style_Csv
        <XmlEnum("1")>
        Style_RecodeType
        <XmlEnum("2")>
        Style_TextSequential
    End Enum

    ''' <summary>
    ''' The parameterless constructor lets XmlSerializer create the object before filling its
    ''' fields.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The copy shares Cls_Csv_Info and Cls_GroupItemInfo with the original, so separate CSV
    ''' settings also need Cls_Csv_Info.Clone, which is itself shallow.
    ''' </summary>
    Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function


End Class

<XmlRoot("NSD_D_RDF_Info")>
Public Class NSD_Denpyou_ReadDataFile_Info
    Implements ICloneable

    ''' <summary>
    ''' Holds only the path of the settings file, Nothing by default.
    ''' </summary>
    <XmlElement("I01")>
    Public StrCls_DataLayoutFilePath As String = Nothing                   '設定ファイルパス


    Public Sub New()
    End Sub

    ''' <summary>
    ''' With a single string field, the shallow copy shares that string, which cannot be changed in
    ''' place.
    ''' </summary>
    Public Overloads Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone()
    End Function

End Class
