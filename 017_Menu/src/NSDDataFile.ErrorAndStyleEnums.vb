' Defines the numeric codes and option sets that the NSDDataFile class shares: a large enumeration
' of error numbers grouped into numbered ranges, and smaller enums for record use state, deletion
' marks, open style, table style, DENPYOU data, link and numbering styles, and management and
' search file kinds. Several enums carry XmlEnum attributes so that XmlSerializer writes them as
' their number in text instead of the member name. A member with no explicit value takes the
' previous member's value plus one, so inserting a member shifts every implicit value after it up
' to the next explicit assignment. With Option Strict On, turning an Integer into any of these
' enums needs an explicit conversion.
Option Strict On

Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices

Partial Public Class NSDDataFile
    Implements System.IDisposable

    'CYRIBEX_DATAFILE_ERROR_NO.ERR
    Enum NSD_DATAFILE_ERROR_NO
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_SUCCESS = 0
        ''' <summary>
        ''' Has no explicit value, so it is the previous member plus one: ERR_SUCCESS is 0, so
        ''' ERR_NEW is 1; ERR_SUCCESS is the only member that holds 0.
        ''' </summary>
        ERR_NEW
        ERR_MANAGEMENT_NOT_OPEN = 10
        ERR_SEARCH_FILE_NOT_OPEN = 12
        ''' <summary>
        ''' Implicit numbering continues from the explicit 12, giving 13 here and 14 for
        ''' ERR_OPEN_FILE_DATA_FILE; a member added between 12 and 20 shifts these numbers wherever
        ''' the integer codes are stored or compared.
        ''' </summary>
        ERR_SEARCH_FILE_NOT_ALLOPEN
        ERR_OPEN_FILE_DATA_FILE

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_MANAGEMENT_NOT_CLOSE = 20
        ERR_SEARCH_FILE_NOT_CLOSE = 22
        ''' <summary>
        ''' Counts on from 22, so this is 23 and ERR_CLOSE_FILE_DATA_FILE is 24.
        ''' </summary>
        ERR_CLOSE_SEARCH_FILE_ALL
        ERR_CLOSE_FILE_DATA_FILE

        ERR_NOT_LOCK = 50
        ''' <summary>
        ''' Becomes 51; ERR_NOT_UNLOCK restarts at 55, so 52 to 54 are free and three more implicit
        ''' members would fit here without a collision.
        ''' </summary>
        ERR_NOT_LOCK_ERR
        ERR_NOT_UNLOCK = 55
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_DELETE_FILE = 70

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_READ_FILE = 100
        ERR_NOT_READ_WRITE_RECODE_NO = 110
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_USER_STOP = 120

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_NOT_SERVER_FOLDER = 130
        ''' <summary>
        ''' Takes 131; in the same way ERR_NOT_CLIENT_FOLDER1 is 141 and ERR_SET_FILE_INFO is 151.
        ''' </summary>
        ERR_NOT_SERVER_FOLDER1
        ERR_NOT_CLIENT_FOLDER = 140
        ERR_NOT_CLIENT_FOLDER1
        ERR_GET_FILE_INFO = 150
        ERR_SET_FILE_INFO
        ERR_GET_FIELD_INFO = 200

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_SET_SEARCH_KEY_DATA = 310
        ERR_GET_ARGUMENT_INFO = 320
        ERR_GET_INDEX_NO = 330
        ERR_GET_SEARCH_DATA_STYLE = 340

        ''' <summary>
        ''' Starts a run of six consecutive codes, 400 through 405, with the four lock variants at
        ''' 402 to 405.
        ''' </summary>
        ERR_READ_WRITE_MANAGEMENT = 400
        ERR_READ_WRITE_SEARCH_MANAGEMENT
        ERR_READ_WRITE_MANAGEMENT_READ_NOT_LOCK_ERR
        ERR_READ_WRITE_MANAGEMENT_READ_LOCK_ERR
        ERR_READ_WRITE_MANAGEMENT_WRITE_NOT_LOCK_ERR
        ERR_READ_WRITE_MANAGEMENT_WRITE_LOCK_ERR

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_WRITE_DATA = 500
        ''' <summary>
        ''' ERR_WRITE_DATA1 is 501; the next two members are set explicitly to 510 and 520.
        ''' </summary>
        ERR_WRITE_DATA1
        ERR_WRITE_ONE_BLOCK_DATA = 510
        ERR_WRITE_ONE_BLOCK_DATA2 = 520

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_CHANGE_DATA = 1000
        ''' <summary>
        ''' ERR_DUPLICATION_DATA is 1001, one above ERR_CHANGE_DATA.
        ''' </summary>
        ERR_DUPLICATION_DATA

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_CHANGE_DATA_BYTE_INT64 = 2000
        ''' <summary>
        ''' These three count on from 2000 and become 2001, 2002 and 2003.
        ''' </summary>
        ERR_CHANGE_DATA_INT64_BYTE
        ERR_CHANGE_BYTE_TO_INT64
        ERR_CHANGE_NEW_LINE_CR_LF

        ''' <summary>
        ''' Four codes, 3000 to 3003, in this order: read management, write management, read search
        ''' management, write search management.
        ''' </summary>
        ERR_CONVERT_READ_MANAGEMENT_DATA = 3000
        ERR_CONVERT_WRITE_MANAGEMENT_DATA
        ERR_CONVERT_READ_SEARCH_MANAGEMENT_DATA
        ERR_CONVERT_WRITE_SEARCH_MANAGEMENT_DATA

        ''' <summary>
        ''' Set explicitly to 4001, so no member of the enum holds 4000.
        ''' </summary>
        ERR_LOW_READ_ONE_DATA_FILE = 4001

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_ILLEGAL_DATA = 5000
        ''' <summary>
        ''' The three members after ERR_ILLEGAL_DATA are 5001 to 5003.
        ''' </summary>
        ERR_ILLEGAL_DATA_ID
        ERR_SEARCH_ILLEGAL_DATA
        ERR_SEARCH_ILLEGAL_DATA_ID

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_CONNECTION_DATA = 6000

        ''' <summary>
        ''' Runs from 6010 to 6013; ERR_ADD_FILE_ONE_SEARCH_INFO_DATA then restarts at 6030, and its
        ''' suffixed twin is 6031.
        ''' </summary>
        ERR_GET_READ_CLASS_DATA = 6010
        ERR_GET_READ_CLASS_DATA1
        ERR_GET_READ_CLASS_DATA2
        ERR_GET_READ_CLASS_DATA3

        ERR_ADD_FILE_ONE_SEARCH_INFO_DATA = 6030
        ERR_ADD_FILE_ONE_SEARCH_INFO_DATA1

        ERR_GET_USE_DATA_FIELD_VALUE = 6050

        ERR_READ_SEARCH_MIRROR_TABLE = 6070

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_ONE_DATA_RECODE_LIST = 6100

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_DELETE_DATA_FILE01 = 6120
        ERR_DELETE_DATA_FILE02

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_DELETE_ONE_DATA_FILE = 6140

        ERR_DELETE_ONE_SEARCH_KEY = 6160

        ERR_DELETE_ONE_DATA_BLOCK = 6180

        ''' <summary>
        ''' From here on, the codes mostly advance in steps of 20, so an implicit follower such as
        ''' ERR_GET_FIRST_DATA1 (7201) or ERR_GET_LAST_SEARCH_KEY_DATA01 (7321) fits in the gap
        ''' before the next explicit value.
        ''' </summary>
        ERR_ADD_ONE_SEARCH_KEY = 6200
        '挿入
        ERR_SEARCHKEY_INSERT_POINTER = 6220
        '先頭データの時の挿入
        ERR_SEARCHKEY_INSERT_POINTER_FIRST_DATA = 6240
        '最後ブロックの最後データの時の挿入
        ERR_SEARCHKEY_INSERT_POINTER_LAST_BLOCK = 6260
        '共通挿入位置
        ERR_SEARCHKEY_INSERT_POINTER_MIDDLE = 6280

        ERR_READ_ALL_SEARCH_INFO = 6300
        ERR_ADD_ONE_SEARCH_INFO_DATA = 6320
        ERR_CONVERT_CLS_DATA_INFO_TO_BYTE = 6340
        ERR_CONVERT_CLS_SEARCH_DATA_INFO_TO_BYTE = 6360

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_SEACH_RECODE_MAX_COUNT = 6380

        ERR_GET_SEARCH_RECODE = 6400

        ERR_GET_SEARCH_KEY_TO_DATA_RECODE_NO = 6420
        ERR_GET_SEARCH_KEY_DATA = 6440
        ERR_GET_SEARCH_KEY_DATA_VALUE = 6460
        ERR_GET_SEARCH_KEY_DATA_AND_DISP_DATA = 6480

        ERR_GET_SEARCH_KEY_OBJECT_DATA = 6500

        ERR_DELETE_SEARCH_KEY_FILE = 6520

        ERR_DELETE_ONE_DATA_SEARCH_KEY_FILE = 6540

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_NEW_SEARCH_RECODE_INFO = 6560
        ERR_GET_SEARCH_RECODE_INSERT_POINTER = 6580
        ERR_GET_LAST_EQUAL_SEARCH_RECODE_POINTER = 6600

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_SEARCHKEY_INSERT_POINTER = 6620

        ERR_MOVE_SEARCH_KEY_POINTER = 6640
        ERR_GET_NEXT_LAGE_SEARCH_KEY_POINTER = 6660
        ERR_MOVE_SEARCH_RECODE_POINTER = 6680

        ERR_SEARCH_KEY_COMPEA = 6700
        ERR_SEARCH_KEY_SPECIAL_COMPEA = 6720

        ERR_READ_SEARCH_KEY_TABLE = 6740
        ERR_READ_SEARCH_RECODE_TABLE = 6760

        ERR_GET_READ_SEARCH_KEY_CLASS_DATA = 6780
        ''' <summary>
        ''' Set explicitly to 6781, one above the member before it, which is the same number it
        ''' would get implicitly.
        ''' </summary>
        ERR_GET_READ_SEARCH_KEY_CLASS_DATA1 = 6781
        ERR_SET_SEARCH_KEY_OBJECT = 6800
        ERR_CYRIBEX_SPLIT = 6820

        ERR_READ_SEARCH_KEY_ONE_DATA_FILE = 6840
        ERR_GET_SEARCH_KEY_ONE_DATA_FILE = 6860
        ERR_CONVERT_READ_SEARCH_DATA_INFO_FILE = 6880

        ERR_READ_WRITE_SEARCH_KEY_DATA = 6900
        ERR_READ_WRITE_SEARCH_KEY_BLOCK_DATA = 6920
        ERR_READ_WRITE_SEARCH_RECODE_DATA = 6940
        ERR_CONVERT_READ_SEARCH_RECODE_INFO_FILE = 6960
        ERR_CONVERT_WRITE_SEARCH_RECODE_INFO_FILE = 6980
        ERR_READ_WRITE_SEARCH_RECODE_BLOCK_DATA = 7000

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_WRITE_CLEATE_WRITE_SEARCH_KEY_DATA = 7020
        ERR_WRITE_SEARCH_KEY_ONE_DATA_FILE = 7040
        ERR_CONVERT_WRITE_SEARCH_DATA_INFO_FILE = 7060
        ERR_WRITE_SEARCH_MIRROR_TABLE = 7080

        ERR_GET_SEARCH_KEY_ONE_DATA_RECODE_LIST = 7100

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_READ_SEARCH_KEY_RECODE_MANAGEMENT = 7120
        ERR_READ_SEARCH_KEY_RECODE_MANAGEMENT01 = 7140
        ERR_DELETE_ONE_SEARCH_INFO_DATA = 7160

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_FIELD_OBJECT_VALUE = 7180

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_FIRST_DATA = 7200
        ERR_GET_FIRST_DATA1
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_SELECT_NO_DATA = 7220
        ERR_GET_SELECT_DATA_FILE = 7240
        ERR_GET_SELECT_MIRROR_ID = 7260
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_LAST_DATA = 7280
        ERR_GET_LAST_DATA01
        '----------------------------------------------------------------
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_FIRST_SEARCH_KEY_DATA = 7300
        ERR_GET_FIRST_SEARCH_KEY_DATA01
        ERR_GET_LAST_SEARCH_KEY_DATA = 7320
        ERR_GET_LAST_SEARCH_KEY_DATA01
        ERR_GET_SELECT_NO_SEARCH_KEY_DATA = 7340
        ERR_GET_INPUT_SEARCH_KEY_DATA = 7360
        ERR_GET_INPUT_SEARCH_KEY_DATA1
        ''' <summary>
        ''' This group uses three codes: 7380, 7381 and 7382.
        ''' </summary>
        ERR_GET_INPUT_SEARCH_KEY_ONE_DATA = 7380
        ERR_GET_INPUT_SEARCH_KEY_ONE_DATA1
        ERR_GET_INPUT_SEARCH_KEY_ONE_DATA2
        ERR_GET_INPUT_SEARCH_KEY_BEFORE_DATA = 7400
        ERR_GET_INPUT_SEARCH_KEY_BEFORE_DATA1
        ERR_GET_INPUT_SEARCH_KEY_NEXT_DATA = 7420
        ERR_GET_INPUT_SEARCH_KEY_NEXT_DATA1
        ERR_GET_BEFORE_SEARCH_KEY_DATA = 7440
        ERR_GET_BEFORE_SEARCH_KEY_DATA1
        ERR_GET_AFTER_SEARCH_KEY_DATA = 7460
        ERR_GET_AFTER_SEARCH_KEY_DATA1
        ERR_GET_SELECT_SEARCH_KEY_DATA = 7480
        ERR_GET_SELECT_SEARCH_KEY_DATA1

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_DATA_COUNT = 7500
        ERR_GET_DATA_COUNT1

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_FIELD_TYPE_MAX_VALUE = 7520

        ERR_READ_ONE_MANAGEMENT = 7540

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_IS_WRITE_DATA_FILE = 7560
        ''' <summary>
        ''' The two suffixed variants are set explicitly to 7580 and 7600 instead of taking the
        ''' implicit 7561 and 7562.
        ''' </summary>
        ERR_IS_WRITE_DATA_FILE01 = 7580
        ERR_IS_WRITE_DATA_FILE02 = 7600

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_WRITE_DATA_FILE = 7620

        ERR_REFRESH_SEARCH_KEY = 7640
        ''' <summary>
        ''' Written out as 7641, one above ERR_REFRESH_SEARCH_KEY.
        ''' </summary>
        ERR_REFRESH_SEARCH_KEY1 = 7641

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_WRITE_CLEATE_WRITE_DATA = 7660

        ERR_READ_DATA_FILE = 7680
        ERR_READ_DATA_FILE01 = 7700
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_READ_ONE_DATA_FILE = 7720

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_CONVERT_DATA_RECODE_INFO = 7740
        ERR_CONVERT_WRITE_RECODE_INFO = 7760
        ERR_CONVERT_WRITE_SEARCH_DATA_RECODE_INFO = 7780

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_WRITE_ONE_DATA_FILE = 7800
        ERR_CONVERT_WRITE_DATA_INFO_FILE = 7820
        ERR_DELETE_ONE_DATA_FILE01 = 7840

        ERR_DELETE_MANAGEMENT_ADD_DATA = 7860
        ERR_DELETE_MANAGEMENT_GET_RECODE_NO = 7880

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_MEMORY_SEARCH_DATA_INFO = 7900
        ERR_GET_MEMORY_SEARCH = 7920
        ERR_SEARCH_DATA = 7940

        ERR_SEARCH_DATA_STRING_COMPARE = 7960
        ERR_SEARCH_DATA_COMPARE = 7980
        '-----------------
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_SEARCH_DATA_RECODE_LIST = 8000

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_FIRST_DATA_MEMORY_SEARCH = 8020
        ERR_GET_SELECT_NO_DATA_MEMORY_SEARCH = 8040
        ERR_GET_LAST_DATA_MEMORY_SEARCH = 8060
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_CHECK_SEARCH_ARGUMENT = 8080
        ERR_CHECK_SEARCH_ARGUMENT_FILE = 8100
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_DATA_FILE_NAME_TO_FILE_NO = 8120

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_SEARCH_FIELD_TYPE = 8140
        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_GET_FILE_NAME_ONLY = 8160
        ERR_GET_RUN_FILE_NAME = 8180

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_WRITE_DENPYOU_FILE = 8200
        ERR_WRITE_DENPYOUFILE_ONEDATA = 8220

        'CYRIBEX_DATAFILE_ERROR_NO.ERR
        ERR_READ_ANY_STYLE_DATA_FILE = 8240
        ''' <summary>
        ''' Written out as 8241, one above ERR_READ_ANY_STYLE_DATA_FILE, and
        ''' ERR_READ_ANY_STYLE_ONE_DATA_FILE then goes back to the 20-step pattern at 8260.
        ''' </summary>
        ERR_READ_ANY_STYLE_DATA_FILE01 = 8241
        ERR_READ_ANY_STYLE_ONE_DATA_FILE = 8260

        ERR_CONVERT_MANAGEMENTINFO = 8280
        ''' <summary>
        ''' At 8290, this sits halfway between the 20-step values 8280 and 8300.
        ''' </summary>
        ERR_NSD_SPLIT = 8290

        ERR_WRITE_DENPYOUFILE_HEADER_MEISAI_DATA = 8300
        ERR_WRITE_DENPYOUFILE_DENPYOUNO = 8320
        ''' <summary>
        ''' Jumps to 8400, the highest code in the enumeration.
        ''' </summary>
        ERR_READ_DATA_FILE_AND_SET_CONTROL = 8400
    End Enum

    'CYRIBEX_DATA_USE_KIND.
    Enum NSD_DATA_USE_KIND
        ''' <summary>
        ''' Each XmlEnum text is the member's number, so a stored "10" reads back as USE_OK, and
        ''' renaming a member keeps stored XML readable as long as the text is unchanged.
        ''' </summary>
        <XmlEnum("0")> USE_UNKNOWN = 0      '不明
        <XmlEnum("10")> USE_OK = 10         '使用
        <XmlEnum("30")> USE_STOP = 30       '停止
        <XmlEnum("90")> USE_LASTNO = 90     '求めた最後の候補(サーバー)
        ''' <summary>
        ''' Shares the number 90 and the XmlEnum text "90" with USE_LASTNO, so the two compare
        ''' equal, and a stored 90 does not record which of the two names was meant.
        ''' </summary>
        <XmlEnum("90")> USE_DELETE = 90
        <XmlEnum("100")> USE_ALL = 100      'すべて
        '得意先台帳の基準伝票スタイル(020 SFrm_CustomerMain: 百貨店[仕入]=USE_OK、家具=USE_ALL と並ぶ値)
        <XmlEnum("11")> Hyakaten2 = 11      '百貨店[タイプ用Ⅱ型]
        <XmlEnum("12")> Kashi = 12          '菓子統一伝票
        <XmlEnum("13")> Gyousai = 13        '業際統一伝票
        <XmlEnum("14")> Type_C = 14         '統一伝票C様式
        <XmlEnum("15")> Type_E = 15         '統一伝票E様式
        <XmlEnum("16")> Sports = 16         'スポーツ統一伝票
        <XmlEnum("17")> Turnaround = 17     'ターンアラウンド用
        '商品台帳の税金区分(015 SFrm_GoodsMain: テーブルの選択肢 "0:外税①:11|1:外税②:12|2:外税③:13")
        OutTax_Use1 = 11                    '外税①
        OutTax_Use2 = 12                    '外税②
        OutTax_Use3 = 13                    '外税③
    End Enum

    'CYRIBEX_DATA_DELETE.
    Enum NSD_DATA_DELETE As Byte
        ''' <summary>
        ''' Stored as a Byte; DELETE_DATA takes 1 implicitly, which matches its XmlEnum text "1".
        ''' </summary>
        <XmlEnum("0")> OK_DATA = 0          '正常データ
        <XmlEnum("1")> DELETE_DATA          '削除データ
    End Enum

    'CYRIBEX_DATA_OPEN_STYLE.
    Enum NSD_DATA_OPEN_STYLE As Byte
        ''' <summary>
        ''' Byte-based like NSD_DATA_DELETE; EachTime_OpenClose is 0, which is the value a new
        ''' variable of this type holds.
        ''' </summary>
        <XmlEnum("0")> EachTime_OpenClose = 0
        <XmlEnum("1")> StartOpen_EndClose = 1
    End Enum

    'CYRIBEX_DATA_TABLE_STYLE.
    Enum NSD_DATA_TABLE_STYLE
        ''' <summary>
        ''' The XmlEnum strings equal the implicit numbers 0 to 11, so a member that is added or
        ''' moved must keep the text and the number in step.
        ''' </summary>
        <XmlEnum("0")> STYLE_UNKNOWN = 0    'テーブルスタイル（不明2017/08/09
        <XmlEnum("1")> STYLE_MANAGEMENT     'テーブルスタイル（マネージメント）
        <XmlEnum("2")> STYLE_MASTER         'テーブルスタイル（マスター）
        <XmlEnum("3")> STYLE_DENPYOU        'テーブルスタイル（伝票)
        <XmlEnum("4")> STYLE_LINK           'テーブルスタイル（リンク）
        <XmlEnum("5")> STYLE_ITEM           'テーブルスタイル（項目)
        <XmlEnum("6")> STYLE_MASTER_Sub     'テーブルスタイル（マスターサブキー)
        ''' <summary>
        ''' STYLE_LINK_MASTER is 7, but STYLE_LINK_MASTER_SOURCE (10) and STYLE_LINK_MASTER_SUB (11)
        ''' come later, so the link-master styles do not form one contiguous range for range checks.
        ''' </summary>
        <XmlEnum("7")> STYLE_LINK_MASTER    '伝票用マスタ
        <XmlEnum("8")> STYLE_MASTER_SOURCE  'テーブルスタイル（マスター基本)
        <XmlEnum("9")> STYLE_DENPYOU_MEISAI  'テーブルスタイル（伝票)
        <XmlEnum("10")> STYLE_LINK_MASTER_SOURCE 'テーブルスタイル（伝票用マスタ基本)
        <XmlEnum("11")> STYLE_LINK_MASTER_SUB    'テーブルスタイル（伝票用マスタサブキー)
    End Enum

    'CYRIBEX_DENPYOU_DATA_STYLE.
    Enum NSD_DENPYOU_DATA_STYLE
        ''' <summary>
        ''' No member has an explicit value: STYLE_UNKNOWN is 0, which is also what an unset
        ''' variable of this type holds, and the following members run from 1 to 4 in the order
        ''' declared.
        ''' </summary>
        STYLE_UNKNOWN
        'データキー指定
        STYLE_ONE_DATA
        'データ全読み(データは１レコード毎検索)
        STYLE_ONE_ANY_STYLE_DATA
        'ヘッダーデータと明細データ
        STYLE_HEAD_MEISAI
        'データ全読み (ヘッダーデータと明細データ)
        'データ全読み(データは１レコード毎検索)(ヘッダーデータと明細データ)
        STYLE_HEAD_MEISAI_ANY_STYLE
    End Enum

    Enum NSD_DENPYOU_DATA_LINK_STYLE
        ''' <summary>
        ''' Numbered 0 to 2 implicitly; STYLE_UNKNOWN, as 0, is the value an uninitialized field
        ''' has.
        ''' </summary>
        STYLE_UNKNOWN
        'ヘッダ－データ内に明細ＩＤがある場合
        '[2014/04/26]
        'STYLE_アドレス位置(ADDRESS_START_x)に明細ＩＤ(MEISAI_ID)が存在する設定
        STYLE_HEAD_DATA_IN_MEISAI_ID
        'ヘッダーデータと明細データをつなげるリンクテーブルが存在する場合
        STYLE_LINK_TABLE
    End Enum

    'CYRIBEX_DENPYOU_NO_STYLE.
    Enum NSD_DENPYOU_NO_STYLE
        ''' <summary>
        ''' Each numbering style is a separate bit (1, 2, 4 and so on up to 128), so styles can be
        ''' combined with Or and tested with And.
        ''' </summary>
        STYLE_NO = 1            'Noのみ
        STYLE_YM4 = 2           '[Year]_[No] 年を２桁、月 
        STYLE_YM5 = 4           '[Year]_[No] 年を非表示(月が３桁)
        STYLE_Year6 = 8     '[Year]_4桁_[No] 年を４桁
        STYLE_Year7 = 16    '[Year]_6桁_[No] 年を６桁(月が2桁)
        STYLE_YM6 = 32          '年月６桁
        STYLE_YM7 = 64          '年月７桁
        STYLE_AUTO_NO_FREE = 128    '伝票自動採番しない
        ''' <summary>
        ''' &amp;HFFFFI is the Integer 65535, the low 16 bits, and masking with it drops
        ''' STYLE_ECode: for example, STYLE_YM6 Or STYLE_ECode is &amp;H10020, and And STYLE_MASK
        ''' leaves &amp;H20, which is 32, STYLE_YM6.
        ''' </summary>
        STYLE_MASK = &HFFFFI    'Noのマスク値（下位バイト）
        ''' <summary>
        ''' &amp;H10000 is bit 16, just above the mask, so it never overlaps a numbering-style
        ''' value.
        ''' </summary>
        STYLE_ECode = &H10000   '拠点Ｅ用   'Eコード有(上位バイト)
    End Enum

    'CYRIBEX_DENPYOU_READ_STYLE.
    Enum NSD_DENPYOU_READ_STYLE
        ''' <summary>
        ''' STYLE_HEADER is bit 0, and the header-and-MEISAI style is the zero value, so any value
        ''' with that bit clear reads both.
        ''' </summary>
        STYLE_HEADER_AND_MEISAI = 0 'ヘッダーと明細
        STYLE_HEADER = &H1          'ヘッダーのみ
    End Enum

    ''' <summary>
    ''' Declared Friend, so it can be used only inside its own assembly, unlike the public enums
    ''' beside it; its values run from 0 to 2.
    ''' </summary>
    Friend Enum NSD_EACH_TIME_FILE_OPEN_CLOSE
        NOT_OPEN_CLOSE = 0    '自動オープンクローズしない
        NOT_CLIENT_CLOSE = 1 '自動クライアントがクローズする
        OPEN_CLOSE = 2     '都度オープンクローズする
    End Enum
    ''' <summary>
    ''' The XmlEnum texts 0, 1 and 2 match the implicit numbers of the three members.
    ''' </summary>
    Enum NSD_FILE_CONTENTS_KIND
        <XmlEnum("0")> File_Management = 0 'マネージメントファイル
        <XmlEnum("1")> File_SearchKey       'キーのキーファイル
        <XmlEnum("2")> File_SearchRecode        'キーの内容ファイル
    End Enum

    'CYRIBEX_FILE_MANAGEMENT_KIND.
    Enum NSD_FILE_MANAGEMENT_KIND
        ''' <summary>
        ''' KIND_CLIANT counts on from here and is 1.
        ''' </summary>
        KIND_SERVER = 0
        KIND_CLIANT
    End Enum

    'CYRIBEX_FILE_MANAGEMENT_RECODE_INFO.
    Enum NSD_FILE_MANAGEMENT_RECODE_INFO
        ''' <summary>
        ''' Starts at 1, so DataClientVersion is 2, and no member holds 0, the default of an unset
        ''' variable.
        ''' </summary>
        Data_Version = 1
        DataClientVersion
    End Enum

    'CYRIBEX_FILE_MANAGEMENT_SEARCH_INFO.
    Friend Enum NSD_FILE_MANAGEMENT_SEARCH_INFO
        ''' <summary>
        ''' Also Friend; the six kinds run from 0 to 5, and MaxIndex is an alias for the last one
        ''' (5), so a loop from 0 To MaxIndex visits every kind, while a kind added after
        ''' Search_ManagementRecode is left out unless MaxIndex is pointed at it.
        ''' </summary>
        Search_Key = 0
        Search_Link
        Search_Sub
        Search_Sub_Delete
        Search_Mirror
        Search_ManagementRecode

        '2017/03/09
        MaxIndex = Search_ManagementRecode
    End Enum



End Class
