' Defines the settings and lookup types that customer-group records and slip printing draw on.
' Nested enums under CYRIBEXCustomerGroup_Info hold one set of calculation-print defaults per slip
' format, plus the column counts and indexes used to strike lines through corrected rows.
' CYRIBEXCustomerGroupItem_Info joins a format choice (Int_CustomerStyle) with a
' CYRIBEXPrintStrikethroughInfo and a CYRIBEXCalcPrintInfo. CYRIBEXTableNameInfo maps a TableNo
' value to a display table name, and CYRIBEXSearch_CustomerCommonInfo builds the column list for a
' customer search. Option Strict Off lets Clone return MemberwiseClone's Object without a cast and
' lets the search loop match an Integer counter against enum cases.
Option Strict Off
Option Explicit On
Imports SyneLin
Partial Public Class CYRIBEXSystemTable
    Implements IDisposable


#Region "得意先グループ台帳構造体"
    Partial Public Class CYRIBEXCustomerGroup_Info
        Implements ICloneable, IDisposable

        ''' <summary>
        ''' Member names match the fields of CYRIBEXCalcPrintInfo, one value per field for this
        ''' format. In VB, -1 converts to True and 0 to False, so the Check* members hold Boolean
        ''' values. Several members share a value, so Enum.ToString or GetName on such a value
        ''' cannot say which member it came from. Read the members by name only.
        ''' </summary>
        Public Enum CYRIBEX_CalcPrint_SportsInfo
            CheckHasuu = 0
            HasuuStyle = 1
            CheckTotalTeisei = 0
            ''' <summary>
            ''' The value 1 equals CYRIBEX_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu, which is
            ''' also the default of CYRIBEXCalcPrintInfo.Int_TotalTeiseiCalcStyle. Every format enum
            ''' here uses 1, so no format changes that field from its default.
            ''' </summary>
            TotalTeiseiCalcStyle = 1
            ''' <summary>
            ''' 0 means False. CYRIBEXCalcPrintInfo.Bln_CheckDecimalPointZero defaults to True, so a
            ''' settings object left at its defaults differs from this format on this one check.
            ''' </summary>
            CheckDecimalPointZero = 0
            CheckSuuDecimalPointZero = 0
            CheckSuuDecimalPointZeroStyle = 0
            CheckTankaDecimalPointZero = 0
            CheckTankaDecimalPointZeroStyle = 0
        End Enum

        ''' <summary>
        ''' XmlEnum makes XmlSerializer write and read the digit strings "0", "1" and "2" instead of
        ''' the member names. Stored settings therefore stay readable after a member is renamed, but
        ''' not after its number changes.
        ''' </summary>
        Public Enum CYRIBEX_CalcPrint_TotalTeiseiStyle
            <System.Xml.Serialization.XmlEnum("0")>
            Style_TeiseiOnly = 0
            <System.Xml.Serialization.XmlEnum("1")>
            Style_TeiseiAndSuu = 1
            <System.Xml.Serialization.XmlEnum("2")>
            Style_Nothing = 2
        End Enum

        ''' <summary>
        ''' -1 here means True when converted to Boolean. So this format turns on CheckHasuu,
        ''' CheckTotalTeisei and both decimal-zero checks, where Sports, Galdenex and Yubin leave them
        ''' off (0).
        ''' </summary>
        Public Enum CYRIBEX_CalcPrint_TurnaroundInfo
            CheckHasuu = -1
            HasuuStyle = 1
            CheckTotalTeisei = -1
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = -1
            CheckSuuDecimalPointZero = -1
            ''' <summary>
            ''' Both decimal-zero style members are 0 in each of the six format enums here, so the
            ''' formats differ only in the Check* flags.
            ''' </summary>
            CheckSuuDecimalPointZeroStyle = 0
            CheckTankaDecimalPointZero = -1
            CheckTankaDecimalPointZeroStyle = 0
        End Enum

        ''' <summary>
        ''' Same values as Turnaround except CheckTotalTeisei and CheckSuuDecimalPointZero, which
        ''' are 0 (False) here. The TypeE enum below matches this one member for member.
        ''' </summary>
        Public Enum CYRIBEX_CalcPrint_TypeCInfo
            CheckHasuu = -1
            HasuuStyle = 1
            CheckTotalTeisei = 0
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = -1
            CheckSuuDecimalPointZero = 0
            CheckSuuDecimalPointZeroStyle = 0
            CheckTankaDecimalPointZero = -1
            CheckTankaDecimalPointZeroStyle = 0
        End Enum

        ''' <summary>
        ''' Identical to the TypeC values: rounding and the decimal-zero and unit-price zero checks
        ''' are on, while the total-correction and quantity-zero checks are off.
        ''' </summary>
        Public Enum CYRIBEX_CalcPrint_TypeEInfo
            CheckHasuu = -1
            HasuuStyle = 1
            CheckTotalTeisei = 0
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = -1
            CheckSuuDecimalPointZero = 0
            CheckSuuDecimalPointZeroStyle = 0
            CheckTankaDecimalPointZero = -1
            CheckTankaDecimalPointZeroStyle = 0
        End Enum

        ''' <summary>
        ''' Same values as the Sports and Yubin enums: every Check* member is 0 (False), and only
        ''' HasuuStyle and TotalTeiseiCalcStyle are 1.
        ''' </summary>
        Public Enum CYRIBEX_CalcPrint_GaldenexInfo
            CheckHasuu = 0
            HasuuStyle = 1
            CheckTotalTeisei = 0
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = 0
            CheckSuuDecimalPointZero = 0
            CheckSuuDecimalPointZeroStyle = 0
            CheckTankaDecimalPointZero = 0
            CheckTankaDecimalPointZeroStyle = 0
        End Enum

        ''' <summary>
        ''' Identical to the Galdenex and Sports values.
        ''' </summary>
        Public Enum CYRIBEX_CalcPrint_YubinInfo
            CheckHasuu = 0
            HasuuStyle = 1
            CheckTotalTeisei = 0
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = 0
            CheckSuuDecimalPointZero = 0
            CheckSuuDecimalPointZeroStyle = 0
            CheckTankaDecimalPointZero = 0
            CheckTankaDecimalPointZeroStyle = 0
        End Enum

        ''' <summary>
        ''' 伝票プリントの種類
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum CYRIBEX_Strikethrough_DenpyouStyle
            ''' <summary>
            ''' Style_Unknown (0) is the default of CYRIBEXCustomerGroupItem_Info.Int_CustomerStyle,
            ''' so a new item has no format until this field is set. Each other member has a
            ''' matching CYRIBEX_Strikethrough_* enum below.
            ''' </summary>
            Style_Unknown = 0
            Style_Hyakaten1Info = 1
            Style_Hyakaten02Info = 2
            Style_KaguInfo = 3
            Style_KashiInfo = 4
            Style_GyousaiInfo = 5
            Style_TypeCInfo = 6
            Style_TypeEInfo = 7
            Style_SportsInfo = 8
            Style_TurnaroundInfo = 9
            Style_GaldenexInfo = 10
            Style_SagawaInfo = 11
            Style_SeinouInfo = 12
            Style_YubinInfo = 13
            ''' <summary>
            ''' MAXINDEX shares the value 13 with Style_YubinInfo. A loop from 0 to MAXINDEX visits
            ''' 14 values, Style_Unknown included. A new style added after Yubin needs MAXINDEX
            ''' moved with it.
            ''' </summary>
            MAXINDEX = Style_YubinInfo
        End Enum

        ''' <summary>
        ''' A format whose enum has both counts 0 defines no strike-through columns. Gyousai, Kashi,
        ''' Sagawa, Seinou, Sports, TypeC, TypeE, Galdenex and Yubin are like this. Only Hyakaten1,
        ''' Hyakaten02, Kagu and Turnaround list columns.
        ''' </summary>
        Public Enum CYRIBEX_Strikethrough_GyousaiInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        ''' <summary>
        ''' In each listed format, a Count member equals its last Index member plus one, so it can
        ''' size an array read through those indexes. Here the not-zero indexes are 0 to 2 (Count 3)
        ''' and the zero indexes are 0 to 12 (Count 13). The Count values also repeat Index values
        ''' (3 equals Index_Teisei_Zero_Unit), so read these members by name, not by value.
        ''' </summary>
        Public Enum CYRIBEX_Strikethrough_Hyakaten02Info
            Teisei_Not_Zero_Count = 3
            Index_Teisei_Not_Zero_OderSuu = 0
            Index_Teisei_Not_Zero_GenkaKin = 1
            Index_Teisei_Not_Zero_BykaKin = 2
            Teisei_Zero_Count = 13
            Index_Teisei_Zero_SyouhinCode = 0
            Index_Teisei_Zero_Hinmei = 1
            Index_Teisei_Zero_Hatyusuu = 2
            Index_Teisei_Zero_Unit = 3
            Index_Teisei_Zero_Check = 4
            Index_Teisei_Zero_TeiseiSuu = 5
            Index_Teisei_Zero_GenkaTanka = 6
            Index_Teisei_Zero_GenkaKin = 7
            Index_Teisei_Zero_TeiseiGenkaKin = 8
            Index_Teisei_Zero_UriTanka = 9
            Index_Teisei_Zero_UriKin = 10
            Index_Teisei_Zero_TeiseiUriKin = 11
            Index_Teisei_Zero_Bikou = 12
        End Enum

        ''' <summary>
        ''' Not-zero indexes run 0 to 2 (Count 3). Zero indexes run 0 to 13 (Count 14), one more
        ''' column than the Hyakaten02 and Kagu layouts.
        ''' </summary>
        Public Enum CYRIBEX_Strikethrough_Hyakaten1Info
            Teisei_Not_Zero_Count = 3
            Index_Teisei_Not_Zero_NouhinSuu = 0
            Index_Teisei_Not_Zero_GenkaKin = 1
            Index_Teisei_Not_Zero_BykaKin = 2
            Teisei_Zero_Count = 14
            Index_Teisei_Zero_HatyuuSuu = 0
            Index_Teisei_Zero_A = 1
            Index_Teisei_Zero_HinName = 2
            Index_Teisei_Zero_Suuryou = 3
            Index_Teisei_Zero_TeiseiSuuryou = 4
            Index_Teisei_Zero_Unit = 5
            Index_Teisei_Zero_GenTanka = 6
            Index_Teisei_Zero_GenKingaku = 7
            Index_Teisei_Zero_TeiseiGenKingaku = 8
            Index_Teisei_Zero_Hikiai = 9
            Index_Teisei_Zero_ByTanka = 10
            Index_Teisei_Zero_Byka = 11
            Index_Teisei_Zero_TeiseiByka = 12
            Index_Teisei_Zero_MeisaiD = 13
        End Enum

        ''' <summary>
        ''' Not-zero indexes run 0 to 2 (Count 3) and zero indexes run 0 to 12 (Count 13). The same
        ''' counts as Hyakaten02, but the columns at each index differ, so the two enums cannot be
        ''' used in place of each other.
        ''' </summary>
        Public Enum CYRIBEX_Strikethrough_KaguInfo
            Teisei_Not_Zero_Count = 3
            Index_Teisei_Not_Zero_Suuryou = 0
            Index_Teisei_Not_Zero_Kin = 1
            Index_Teisei_Not_Zero_ByKin = 2
            Teisei_Zero_Count = 13
            Index_Teisei_Zero_SyouhinCode = 0
            Index_Teisei_Zero_Hinmei = 1
            Index_Teisei_Zero_Kikaku = 2
            Index_Teisei_Zero_Suuryo = 3
            Index_Teisei_Zero_TeiseiSuuryo = 4
            Index_Teisei_Zero_Hikiai = 5
            Index_Teisei_Zero_Tanka = 6
            Index_Teisei_Zero_Kin = 7
            Index_Teisei_Zero_TeiseiKin = 8
            Index_Teisei_Zero_ByTanka = 9
            Index_Teisei_Zero_ByKin = 10
            Index_Teisei_Zero_TeiseiByKin = 11
            Index_Teisei_Zero_MeisaiBikou = 12
        End Enum

        Public Enum CYRIBEX_Strikethrough_KashiInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        Public Enum CYRIBEX_Strikethrough_SagawaInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        Public Enum CYRIBEX_Strikethrough_SeinouInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        Public Enum CYRIBEX_Strikethrough_SportsInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        ''' <summary>
        ''' The widest layout shown: the zero indexes run 0 to 18 (Count 19), while the not-zero
        ''' side keeps the same three columns, indexes 0 to 2 (Count 3).
        ''' </summary>
        Public Enum CYRIBEX_Strikethrough_TurnaroundInfo
            Teisei_Not_Zero_Count = 3
            Index_Teisei_Not_Zero_Suuryou = 0
            Index_Teisei_Not_Zero_GenkaKin = 1
            Index_Teisei_Not_Zero_BykaKin = 2
            Teisei_Zero_Count = 19
            Index_Teisei_Zero_Hinmei = 0
            Index_Teisei_Zero_Kikaku = 1
            Index_Teisei_Zero_SyouhinCode = 2
            Index_Teisei_Zero_Color = 3
            Index_Teisei_Zero_IriSuu = 4
            Index_Teisei_Zero_Size = 5
            Index_Teisei_Zero_Case = 6
            Index_Teisei_Zero_Unit = 7
            Index_Teisei_Zero_Suuryou = 8
            Index_Teisei_Zero_TeiseiSuuryou = 9
            Index_Teisei_Zero_Hikiai = 10
            Index_Teisei_Zero_Kbn = 11
            Index_Teisei_Zero_GenkaTanka = 12
            Index_Teisei_Zero_GenkaKin = 13
            Index_Teisei_Zero_TeiseiGenkaKin = 14
            Index_Teisei_Zero_ByTanka = 15
            Index_Teisei_Zero_ByKin = 16
            Index_Teisei_Zero_TeiseiByKin = 17
            Index_Teisei_Zero_Bikou = 18
        End Enum

        Public Enum CYRIBEX_Strikethrough_TypeCInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        Public Enum CYRIBEX_Strikethrough_TypeEInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        Public Enum CYRIBEX_Strikethrough_GaldenexInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        Public Enum CYRIBEX_Strikethrough_YubinInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

    End Class
    ''' <summary>
    ''' 印字設定項目とディフォルト値
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlRoot(ElementName:="CGI_I")>
    Public Class CYRIBEXCustomerGroupItem_Info
        Implements ICloneable

        ''' <summary>
        ''' 得意先ファイルのスタイル
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_CustomerStyle As CYRIBEXCustomerGroup_Info.CYRIBEX_Strikethrough_DenpyouStyle = CYRIBEXCustomerGroup_Info.CYRIBEX_Strikethrough_DenpyouStyle.Style_Unknown
        ''' <summary>
        ''' 取引先データ構造体
        ''' </summary>
        ''' <remarks></remarks>
        Public Str_Name As String = Nothing
        ''' <summary>
        ''' Holds a reference to the print setting object. The Clone below copies only that
        ''' reference, so the clone and the original share the same CYRIBEXPrintStrikethroughInfo
        ''' until one of them is assigned a new object.
        ''' </summary>
        Public Cls_PrintStrikethroughInfo As CYRIBEXPrintStrikethroughInfo = Nothing
        ''' <summary>
        ''' Also copied by reference in Clone. Use CYRIBEXCalcPrintInfo.Clone on this object when an
        ''' independent copy is needed.
        ''' </summary>
        Public Cls_CalcPrintInfo As CYRIBEXCalcPrintInfo = Nothing

        Public Sub New()
        End Sub

        ''' <summary>
        ''' MemberwiseClone gives a shallow copy: the enum value and the string reference are
        ''' copied, and the two settings objects are shared with the original. The Object it returns
        ''' is narrowed to this type implicitly under Option Strict Off.
        ''' </summary>
        Public Function Clone() As CYRIBEXCustomerGroupItem_Info
            Return MemberwiseClone()
        End Function
        ''' <summary>
        ''' Gives ICloneable callers the same shallow copy as the typed Clone, boxed as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

    End Class
    ''' <summary>
    ''' Has no Clone, so copying a CYRIBEXCustomerGroupItem_Info never duplicates this object or its
    ''' arrays. Both arrays stay Nothing until they are assigned. The counts in the
    ''' CYRIBEX_Strikethrough_* enums give the sizes that match a format's index members.
    ''' </summary>
    Public Class CYRIBEXPrintStrikethroughInfo
        Public Int_LineStyle As CYRIBEXDenpyouPrint.CYRIBEX_Strikethrough_LineStyle = CYRIBEXDenpyouPrint.CYRIBEX_Strikethrough_LineStyle.Style_OneLine
        ' 訂正ありのライン数
        Public Bln_Line_Teisei_NotZero() As Boolean
        ' 訂正ゼロの行
        Public Bln_Line_Teisei_Zero() As Boolean

    End Class
    ''' <summary>
    ''' Each field defaults to a value set on its declaration, and the per-format
    ''' CYRIBEX_CalcPrint_*Info enums give the values one format uses. Their Check* members at -1
    ''' and 0 convert to True and False for the Bln_* fields.
    ''' </summary>
    Public Class CYRIBEXCalcPrintInfo
        Implements ICloneable
        ''' <summary>
        ''' 端数処理の項目を印字するかどうか
        ''' </summary>
        ''' <remarks></remarks>
        Public Bln_CheckHasuu As Boolean = False
        ''' <summary>
        ''' 端数処理方法
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_HasuuStyle As CYRIBEXCustomerGroup_Info.CYRIBEX_CalcPrint_HasuuStyle = CYRIBEXCustomerGroup_Info.CYRIBEX_CalcPrint_HasuuStyle.Style_4Down5Up
        ''' <summary>
        ''' Default False, matching CheckTotalTeisei = 0 in the Sports, Galdenex and Yubin enums.
        ''' </summary>
        Public Bln_CheckTotalTeisei As Boolean = False
        ''' <summary>
        ''' 訂正伝票の計上方法
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_TotalTeiseiCalcStyle As CYRIBEXCustomerGroup_Info.CYRIBEX_CalcPrint_TotalTeiseiStyle = CYRIBEXCustomerGroup_Info.CYRIBEX_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
        ''' <summary>
        ''' 小数点以下ゼロは印字しない
        ''' </summary>
        ''' <remarks></remarks>
        Public Bln_CheckDecimalPointZero As Boolean = True
        ''' <summary>
        ''' 数量が0のとき小数点以下をゼロでうめるかどうか
        ''' </summary>
        ''' <remarks></remarks>
        Public Bln_CheckSuuDecimalPointZero As Boolean = False
        ''' <summary>
        ''' 数量が0のとき小数点以下をゼロでうめる場合のスタイル
        ''' </summary>
        ''' <remarks></remarks>
        Public Int_CheckSuuDecimalPointZeroStyle As CYRIBEXCustomerGroup_Info.CYRIBEX_CalcPrintDecimalPointZeroStyle = CYRIBEXCustomerGroup_Info.CYRIBEX_CalcPrintDecimalPointZeroStyle.Style_NotPrint
        ''' <summary>
        ''' 単価が0のとき小数点以下をゼロでうめるかどうか
        ''' </summary>
        ''' <remarks></remarks>
        Public Bln_CheckTankaDecimalPointZero As Boolean = False
        ''' <summary>
        ''' Defaults to Style_NotPrint, the same default as the quantity style above. The two zero
        ''' checks and their styles are kept as separate pairs.
        ''' </summary>
        Public Int_CheckTankaDecimalPointZeroStyle As CYRIBEXCustomerGroup_Info.CYRIBEX_CalcPrintDecimalPointZeroStyle = CYRIBEXCustomerGroup_Info.CYRIBEX_CalcPrintDecimalPointZeroStyle.Style_NotPrint
        ''' <summary>
        ''' 印字オーバーフロー時に計算内訳表を印刷に含める
        ''' </summary>
        ''' <remarks></remarks>
        Public Bln_OverFlow As Boolean = False
        ''' <summary>
        ''' 売上伝票入力時に"訂正あり"を有効にする
        ''' </summary>
        ''' <remarks></remarks>
        Public Bln_Check_AutoSettingTeiseiAri As Boolean = False
        ''' <summary>
        ''' Pairs with Bln_Check_AutoSettingTeiseiAri above: the Check_ flag defaults to False and
        ''' this value defaults to True. The CheckTeiseiEqualSuu pair below follows the same
        ''' pattern.
        ''' </summary>
        Public Bln_AutoSettingTeiseiAri As Boolean = True
        ''' <summary>
        ''' 訂正数量が自動更新される行を個数と等しくする
        ''' </summary>
        ''' <remarks></remarks>
        Public Bln_Check_CheckTeiseiEqualSuu As Boolean = False
        ''' <summary>
        ''' Second field of the Bln_Check_CheckTeiseiEqualSuu pair, defaulting to True while its
        ''' Check_ flag defaults to False.
        ''' </summary>
        Public Bln_CheckTeiseiEqualSuu As Boolean = True


        ''' <summary>
        ''' Defaults to False and sits beside Int_Setting_Money_Bikou below, which carries the
        ''' chosen method.
        ''' </summary>
        Public Bln_Check_Setting_Money_Bikou As Boolean = False

        ''' <summary>
        ''' 品名項目にデータがない場合、文字列を部分挿入する方法
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum CYRIBEX_TEISEI_BIKOU_SETTING_NO
            ''' <summary>
            ''' SETTING_UNKNOWN is -1, outside the 0 to 3 range of the real choices, so it cannot
            ''' clash with any of them.
            ''' </summary>
            SETTING_UNKNOWN = -1
            SETTING_MONEY = 0
            SETTING_BIKOU = 1
            SETTING_MONEY_AND_BIKOU = 2
            SETTING_NOT_SETTING = 3
        End Enum
        ''' <summary>
        ''' Defaults to SETTING_MONEY (0), not SETTING_UNKNOWN. A new object therefore already has a
        ''' concrete method chosen.
        ''' </summary>
        Public Int_Setting_Money_Bikou As CYRIBEX_TEISEI_BIKOU_SETTING_NO = CYRIBEX_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY


        ''' <summary>
        ''' 伝票ヘッダー種類
        ''' </summary>
        ''' <remarks></remarks>
        Public IntCls_HeaderStyle As CYRIBEX_DenpyoDataInfo.CYRIBEX_URIAGE_DENPYOU_HEADER_KIND = CYRIBEX_DenpyoDataInfo.CYRIBEX_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

        ''' <summary>
        ''' Every Boolean field, and the fields typed by the enums declared in this file, are value
        ''' types. The shallow copy from MemberwiseClone therefore gives the clone its own copy of
        ''' each of them.
        ''' </summary>
        Public Function Clone() As CYRIBEXCalcPrintInfo
            Return MemberwiseClone()
        End Function
        ''' <summary>
        ''' ICloneable entry point that returns the typed Clone result as Object.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

    End Class
#End Region

#Region "テーブル名称情報取得用構造体"
    ''' <summary>
    ''' The names are public instance fields, not constants, so a caller may overwrite one on a
    ''' given instance. GetTableName returns the field's value at the time of the call.
    ''' </summary>
    Public Class CYRIBEXTableNameInfo
        ''' <summary>
        ''' Used for both the server and the client management table numbers.
        ''' </summary>
        Public Tbl_Kanri As String = "管理台帳"
        Public Tbl_Tantousya As String = "担当者台帳"
        Public Tbl_Bikou As String = "備考台帳"
        Public Tbl_NyuukinStyle As String = "入金区分台帳"
        Public Tbl_NyukinDenpyou As String = "入金伝票"
        Public Tbl_NyukinMeisai As String = "入金明細"
        Public Tbl_UriageDenpyou As String = "売上伝票"
        Public Tbl_UriageMeisai As String = "売上明細"
        Public Tbl_Saiken As String = "債権管理台帳"
        Public Tbl_Tanka As String = "単価台帳"
        Public Tbl_Bunrui As String = "分類台帳"
        Public Tbl_ZipCode As String = "郵便番号台帳"
        Public Tbl_CustomerCommonInfo As String = "取引先台帳"
        Public Tbl_CustomerHyakaten1Info As String = "取引先台帳 [百貨店[仕入]]"
        Public Tbl_CustomerHyakaten02Info As String = "取引先台帳 [百貨店[タイプⅡ型]"
        Public Tbl_CustomerKaguInfo As String = "取引先台帳 [家具]"
        Public Tbl_CustomerKashiInfo As String = "取引先台帳 [菓子]"
        Public Tbl_CustomerGyousaiInfo As String = "取引先台帳 [業際]"
        Public Tbl_CustomerTypeCInfo As String = "取引先台帳 [C様式]"
        Public Tbl_CustomerTypeEInfo As String = "取引先台帳 [E様式]"
        Public Tbl_CustomerSportInfo As String = "取引先台帳 [スポーツ用品]"
        Public Tbl_CustomerTurnaroundInfo As String = "取引先台帳 [ターンアラウンド用]"
        Public Tbl_CustomerOtodokeInfo As String = "取引先台帳 [お届け先リスト]"
        Public Tbl_OtodokeInfo As String = "お届先台帳"
        Public Tbl_GoodsCommonInfo As String = "商品台帳"
        Public Tbl_GoodsHyakaten1Info As String = "商品台帳 [百貨店[仕入]]"
        Public Tbl_GoodsHyakaten02Info As String = "商品台帳 [百貨店[タイプⅡ型]]"
        Public Tbl_GoodsKaguInfo As String = "商品台帳 [家具]"
        Public Tbl_GoodsKashiInfo As String = "商品台帳 [菓子]"
        Public Tbl_GoodsGyousaiInfo As String = "商品台帳 [業際]"
        Public Tbl_GoodsTypeCInfo As String = "商品台帳 [C様式]"
        Public Tbl_GoodsTypeEInfo As String = "商品台帳 [E様式]"
        Public Tbl_GoodsSportsInfo As String = "商品台帳 [スポーツ用品]"
        Public Tbl_GoodsTurnaroundInfo As String = "商品台帳 [ターンアラウンド用]"
        ''' <summary>
        ''' The four goods tables from here to Tbl_GoodsYubinInfo have no customer-table counterpart
        ''' among these fields.
        ''' </summary>
        Public Tbl_GoodsGALDENEXInfo As String = "商品台帳 [ヤマト運輸]"
        Public Tbl_GoodsSagawaInfo As String = "商品台帳 [佐川急便]"
        Public Tbl_GoodsSeinouInfo As String = "商品台帳 [西濃運輸]"
        Public Tbl_GoodsYubinInfo As String = "商品台帳 [日本郵便]"

        ''' <summary>
        ''' Maps a TableNo value to the matching name field through one Select Case. Any value with
        ''' no Case leaves Str_Ret at Nothing, so callers get Nothing, not an empty string. For
        ''' example, TableNo.Tbl_ServerKanri and TableNo.Tbl_ClientKanri both return the current
        ''' Tbl_Kanri value.
        ''' </summary>
        Public Function GetTableName(IntVal_TableNo As TableNo) As String
            Dim Str_Ret As String = Nothing
            Try
                ' Each Case reads the instance field, not a literal, so a name replaced on this
                ' instance is what gets returned.
                Select Case IntVal_TableNo
                    Case TableNo.Tbl_ServerKanri, TableNo.Tbl_ClientKanri
                        Str_Ret = Tbl_Kanri
                    Case TableNo.Tbl_CustomerCommonInfo
                        Str_Ret = Tbl_CustomerCommonInfo
                    Case TableNo.Tbl_CustomerHyakaten1Info
                        Str_Ret = Tbl_CustomerHyakaten1Info
                    Case TableNo.Tbl_CustomerHyakaten02Info
                        Str_Ret = Tbl_CustomerHyakaten02Info
                    Case TableNo.Tbl_CustomerKaguInfo
                        Str_Ret = Tbl_CustomerKaguInfo
                    Case TableNo.Tbl_CustomerKashiInfo
                        Str_Ret = Tbl_CustomerKashiInfo
                    Case TableNo.Tbl_CustomerGyousaiInfo
                        Str_Ret = Tbl_CustomerGyousaiInfo
                    Case TableNo.Tbl_CustomerTypeCInfo
                        Str_Ret = Tbl_CustomerTypeCInfo
                    Case TableNo.Tbl_CustomerTypeEInfo
                        Str_Ret = Tbl_CustomerTypeEInfo
                    ' The TableNo member is spelled Tbl_CustomerSportsInfo while the field is
                    ' Tbl_CustomerSportInfo. Keep both spellings when editing this pair.
                    Case TableNo.Tbl_CustomerSportsInfo
                        Str_Ret = Tbl_CustomerSportInfo
                    Case TableNo.Tbl_CustomerTurnaroundInfo
                        Str_Ret = Tbl_CustomerTurnaroundInfo
                    Case TableNo.Tbl_CustomerOtodokeListInfo
                        Str_Ret = Tbl_CustomerOtodokeInfo

                    Case TableNo.Tbl_GoodsCommonInfo
                        Str_Ret = Tbl_GoodsCommonInfo
                    Case TableNo.Tbl_GoodsHyakaten1Info
                        Str_Ret = Tbl_GoodsHyakaten1Info
                    Case TableNo.Tbl_GoodsHyakaten02Info
                        Str_Ret = Tbl_GoodsHyakaten02Info
                    Case TableNo.Tbl_GoodsKaguInfo
                        Str_Ret = Tbl_GoodsKaguInfo
                    Case TableNo.Tbl_GoodsKashiInfo
                        Str_Ret = Tbl_GoodsKashiInfo
                    Case TableNo.Tbl_GoodsGyousaiInfo
                        Str_Ret = Tbl_GoodsGyousaiInfo
                    Case TableNo.Tbl_GoodsTypeCInfo
                        Str_Ret = Tbl_GoodsTypeCInfo
                    Case TableNo.Tbl_GoodsTypeEInfo
                        Str_Ret = Tbl_GoodsTypeEInfo
                    Case TableNo.Tbl_GoodsSportsInfo
                        Str_Ret = Tbl_GoodsSportsInfo
                    Case TableNo.Tbl_GoodsTurnaroundInfo
                        Str_Ret = Tbl_GoodsTurnaroundInfo
                    Case TableNo.Tbl_GoodsGALDENEXInfo
                        Str_Ret = Tbl_GoodsGALDENEXInfo
                    Case TableNo.Tbl_GoodsSagawaInfo
                        Str_Ret = Tbl_GoodsSagawaInfo
                    Case TableNo.Tbl_GoodsSeinouInfo
                        Str_Ret = Tbl_GoodsSeinouInfo
                    Case TableNo.Tbl_GoodsYubinInfo
                        Str_Ret = Tbl_GoodsYubinInfo
                    Case TableNo.Tbl_OtodokeInfo
                        Str_Ret = Tbl_OtodokeInfo
                    Case TableNo.Tbl_Tantousya
                        Str_Ret = Tbl_Tantousya
                    Case TableNo.Tbl_Bikou
                        Str_Ret = Tbl_Bikou
                    Case TableNo.Tbl_NyuukinStyle
                        Str_Ret = Tbl_NyuukinStyle
                    Case TableNo.Tbl_NyukinDenpyou
                        Str_Ret = Tbl_NyukinDenpyou
                    Case TableNo.Tbl_NyukinMeisai
                        Str_Ret = Tbl_NyukinMeisai
                    Case TableNo.Tbl_Saiken
                        Str_Ret = Tbl_Saiken
                    Case TableNo.Tbl_Tanka
                        Str_Ret = Tbl_Tanka
                    Case TableNo.Tbl_Bunrui
                        Str_Ret = Tbl_Bunrui
                    Case TableNo.Tbl_ZipCode
                        Str_Ret = Tbl_ZipCode
                    Case TableNo.Tbl_UriageDenpyou
                        Str_Ret = Tbl_UriageDenpyou
                    Case TableNo.Tbl_UriageMeisai
                        Str_Ret = Tbl_UriageMeisai
                End Select
            Catch ex As Exception

            End Try
            Return Str_Ret
        End Function
    End Class
#End Region


#Region "取引先判呈情報[取引先共通情報]検索情報構造体"
    ''' <summary>
    ''' Item is filled by the constructor in CYRIBEX_SearchIndexNo order, so Item(index) matches
    ''' that enum member.
    ''' </summary>
    Public Class CYRIBEXSearch_CustomerCommonInfo
        ''' <summary>
        ''' Stays Nothing until the constructor runs. After a full run it holds 8 entries, indexes 0
        ''' to 7.
        ''' </summary>
        Public Item() As CYRIBEXSearch_ItemName = Nothing

        ''' <summary>
        ''' Only Index_No has an explicit value. The rest count up by one, so Index_DataInputLastDay
        ''' is 7. A new member placed in the middle shifts every later index, and with it the
        ''' position of that column in Item.
        ''' </summary>
        Public Enum CYRIBEX_SearchIndexNo
            Index_No = 0
            Index_RName
            Index_Furigana
            Index_Tel_1
            Index_Tel_3
            Index_GroupNo
            Index_DataTrikomiCode
            Index_DataInputLastDay
        End Enum

        ''' <summary>
        ''' Builds Item one entry per pass. Int_Loop starts at 0, and each pass selects the entry
        ''' whose enum value equals Int_Loop. On pass 8 no Case matches, Case Else exits the loop,
        ''' and the array is complete. A new column needs both a new enum member and a matching
        ''' Case, or the loop stops early.
        ''' </summary>
        Public Sub New()
            Dim Int_Loop As Integer = 0
            Dim Int_Loop2 As Integer = 0
            Dim Int_StrikethroughStartCol As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_All
            Dim Int_StrikethroughEndCol As CYRIBEXSearch_ItemName.CYRIBEXDispListStyle = CYRIBEXSearch_ItemName.CYRIBEXDispListStyle.Style_Unknown
            Dim Obj() As Object

            Try
                Do While True
                    Obj = Nothing
                    Select Case Int_Loop
                        Case CYRIBEX_SearchIndexNo.Index_No
                            ' Each entry is {caption, field name, 100, "", "", style}, passed
                            ' unchanged to CYRIBEXSearch_ItemName. All columns use Style_All.
                            Obj = {"取引先№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", Int_StrikethroughStartCol}
                        Case CYRIBEX_SearchIndexNo.Index_RName
                            Obj = {"略称", "Str_RName", 100, "", "", Int_StrikethroughStartCol}
                        Case CYRIBEX_SearchIndexNo.Index_Furigana
                            Obj = {"フリガナ", "Str_Furigana", 100, "", "", Int_StrikethroughStartCol}
                        Case CYRIBEX_SearchIndexNo.Index_Tel_1
                            Obj = {"電話番号①", "Str_Tel_1", 100, "", "", Int_StrikethroughStartCol}
                        Case CYRIBEX_SearchIndexNo.Index_Tel_3
                            Obj = {"FAX番号", "Str_Tel_3", 100, "", "", Int_StrikethroughStartCol}
                        Case CYRIBEX_SearchIndexNo.Index_GroupNo
                            Obj = {"グループ№", "Int_GroupNo", 100, "", "", Int_StrikethroughStartCol}
                        Case CYRIBEX_SearchIndexNo.Index_DataTrikomiCode
                            Obj = {"データ取込コード", "Str_DataTrikomiCode", 100, "", "", Int_StrikethroughStartCol}
                        Case CYRIBEX_SearchIndexNo.Index_DataInputLastDay
                            ' Takes its field name from Mdl_Common, as Index_No does. The other
                            ' entries give their field names as literals.
                            Obj = {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", Int_StrikethroughStartCol}
                        Case Else
                            Exit Do
                    End Select

                    ' ReDim Preserve sets the upper bound to Int_Loop and keeps earlier entries.
                    ' On pass 0 it creates a one-element array from Nothing, and on pass 7 it
                    ' gives length 8. If CYRIBEXSearch_ItemName throws, the Catch ends
                    ' construction, and Item keeps only the entries built before that pass.
                    ReDim Preserve Item(Int_Loop)
                    Item(Int_Loop) = New CYRIBEXSearch_ItemName(Obj)

                    Int_Loop += 1
                Loop
            Catch ex As Exception
            End Try
        End Sub

    End Class
#End Region

#Region "取引先判呈情報[取引先共通情報]印刷情報構造体"
    ''' <summary>
    ''' 取引先判呈情報[取引先共通情報]印刷情報構造体
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CYRIBEXOut_CustomerCommonInfo
        ''' <summary>
        ''' Declared without an initializer, so Items stays Nothing until some code assigns an array
        ''' to it.
        ''' </summary>
        Public Items As CYRIBEXOut_ItemName()
    End Class
#End Region

End Class
