Imports System.Xml.Serialization

Partial Public Class NSDDataFile

    'NSD_FILE_NO.
    'ファイル番号(ファイルストリーム配列 0～2048 の添字)
    '  0 : 全体管理台帳  1 : クライアント管理台帳
    '  10～29 : マスター01～20 (SetMasterDefaltFileNo で検索ファイル 200～339、削除管理 30～49)
    '  70～73 : 伝票ヘッダー・明細 (検索ファイル 400～469、削除管理 75～78)
    '  100,105,110 : 市区町村・大字町域・郵便番号 (検索ファイル 360～386、削除管理 101,106,111)
    '  700～739 : マスター21～ (検索ファイル 780～1059、削除管理 740～779)
    Enum NSD_FILE_NO
        File_UnKnown = -1
        ''' <summary>
        ''' NOT_FILE and File_Management share the value 0, so a test for one also matches the
        ''' other, and 0 converted back to a name gives only one of them.
        ''' </summary>
        NOT_FILE = 0
        File_Management = 0
        File_ClientManagement = 1
        MASTER = 2
        TEMP = 3

        ''' <summary>
        ''' Members without a value count up by one, so master n (1 to 20) is 9 + n, e.g.
        ''' File_Master_20 = 29.
        ''' </summary>
        File_Master_01 = 10
        File_Master_02
        File_Master_03
        File_Master_04
        File_Master_05
        File_Master_06
        File_Master_07
        File_Master_08
        File_Master_09
        File_Master_10
        File_Master_11
        File_Master_12
        File_Master_13
        File_Master_14
        File_Master_15
        File_Master_16
        File_Master_17
        File_Master_18
        File_Master_19
        File_Master_20

        ''' <summary>
        ''' These four take 70 to 73 in order: head 01, head 02, detail 01, detail 02.
        ''' </summary>
        File_DenpyouHead01 = 70
        File_DenpyouHead02
        File_DenpyouMeisai01
        File_DenpyouMeisai02

        File_CityInfo01 = 100
        File_OazaTownsInfo01 = 105
        File_ZipCode01 = 110

        ''' <summary>
        ''' The numbering restarts here, so masters 21 to 42 are 679 + n, e.g. File_Master_42 = 721.
        ''' </summary>
        File_Master_21 = 700
        File_Master_22
        File_Master_23
        File_Master_24
        File_Master_25
        File_Master_26
        File_Master_27
        File_Master_28
        File_Master_29
        File_Master_30
        File_Master_31
        File_Master_32
        File_Master_33
        File_Master_34
        File_Master_35
        File_Master_36
        File_Master_37
        File_Master_38
        File_Master_39
        File_Master_40
        File_Master_41
        File_Master_42

        MAX_Index = 2048
    End Enum

    'NSD_FILE_READ_WRITE.
    Enum NSD_FILE_READ_WRITE
        FILE_READ = 0       '読込
        FILE_WRITE = 1      '書込
        FILE_EOF = 2        'ファイル終端(読み書きなし)
    End Enum

    'NSD_FILE_STATE.
    Enum NSD_FILE_STATE
        ''' <summary>
        ''' XmlEnum makes XmlSerializer write and read "0", "1" and "2" in place of member names.
        ''' Renaming a member keeps saved XML readable, but changing these strings does not.
        ''' </summary>
        <XmlEnum("0")> STATE_SERVER = 0     'サーバー(共有)フォルダー
        <XmlEnum("1")> STATE_CLIENT = 1     'クライアント毎のフォルダー
        <XmlEnum("2")> STATE_BOTH = 2       'クライアント優先、なければサーバー
    End Enum

    'NSD_MASTERDATA_DELETE_STYLE.(レコード情報 Int32_UseData)
    Enum NSD_MASTERDATA_DELETE_STYLE As Integer
        <XmlEnum("0")> OK_DATA = 0          '正常データ
        <XmlEnum("1")> DELETE_DATA = 1      '削除データ
    End Enum

End Class
