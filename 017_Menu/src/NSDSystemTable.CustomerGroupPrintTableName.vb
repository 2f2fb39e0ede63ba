' Defines the numeric codes and settings classes that control how customer-group slips are
' printed, plus two lookups: table number to table display name, and the customer search column
' list. NSDCustomerGroupItem_Info ties a slip style from NSD_Strikethrough_DenpyouStyle to an
' NSDPrintStrikethroughInfo (which columns get a line) and an NSDCalcPrintInfo (rounding and
' correction options). The CYRIBEX_Strikethrough_* enums index columns per style, and the
' CYRIBEX_CalcPrint_* enums hold per-style settings values. The item and calc classes are cloned
' with MemberwiseClone, so only the calc settings copy fully. CYRIBEXSearch_CustomerCommonInfo
' builds its Item array once, in its constructor.
Imports System.Xml.Serialization
Partial Public Class NSDSystemTable
    Implements IDisposable
    Partial Public Class NSDCustomerGroup_Info
        Implements ICloneable
        Implements IDisposable
#Region "取引先情報印字検索構造体"
        ''' <summary>
        ''' Slip formats a customer group can print. The numbers are stored as Int_CustomerStyle, so
        ''' existing values must keep their meaning. Style_Unknown (0) is what a new
        ''' NSDCustomerGroupItem_Info starts with.
        ''' </summary>
        Public Enum NSD_Strikethrough_DenpyouStyle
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
            ''' MAXINDEX repeats Style_YubinInfo's value, so a style appended as 14 stays beyond
            ''' MAXINDEX unless MAXINDEX is raised with it. Because two names share 13, turning the
            ''' number 13 back into a name may give either one.
            ''' </summary>
            MAXINDEX = 13
        End Enum

        ''' <summary>
        ''' Two groups share this enum. Each Count member is the number of Index members in its
        ''' group: Not_Zero has 3 (indices 0 to 2), Zero has 14 (0 to 13). A Boolean array sized
        ''' Count therefore runs 0 to Count - 1 over that group. Values repeat across groups, for
        ''' example 0 is both NouhinSuu and HatyuuSuu, so never convert these values back to names.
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
        ''' Same layout: 3 Not_Zero indices, then 13 Zero indices numbered 0 to 12.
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
        ''' Same layout: 3 Not_Zero indices, then 13 Zero indices numbered 0 to 12, ending at
        ''' MeisaiBikou.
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

        ''' <summary>
        ''' Both counts are 0 and no Index members follow, so this style defines no per-column
        ''' entries. The same holds for the other enums that hold only the two Count members.
        ''' </summary>
        Public Enum CYRIBEX_Strikethrough_KashiInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        Public Enum CYRIBEX_Strikethrough_GyousaiInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        Public Enum CYRIBEX_Strikethrough_SportsInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        ''' <summary>
        ''' This style has the largest Zero group: 19 entries, Hinmei = 0 through Bikou = 18.
        ''' Teisei_Zero_Count must move with any column added here.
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

        Public Enum CYRIBEX_Strikethrough_GaldenexInfo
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

        Public Enum CYRIBEX_Strikethrough_YubinInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        ''' <summary>
        ''' XmlEnum makes XmlSerializer write "0", "1" or "2" rather than the member name. Renaming
        ''' a member therefore leaves stored XML readable, but changing a number breaks it.
        ''' </summary>
        Public Enum NSD_CalcPrint_TotalTeiseiStyle
            <XmlEnum("0")> Style_TeiseiOnly = 0
            <XmlEnum("1")> Style_TeiseiAndSuu = 1
            <XmlEnum("2")> Style_Nothing = 2
        End Enum

        ''' <summary>
        ''' Member names match the NSDCalcPrintInfo fields without their Bln_/Int_ prefix. A Check
        ''' value of 0 is what CInt(False) gives in Visual Basic, and -1 is CInt(True). Here every
        ''' Check flag is off and both style values are 1.
        ''' </summary>
        Public Enum CYRIBEX_CalcPrint_SportsInfo
            CheckHasuu = 0
            HasuuStyle = 1
            ''' <summary>
            ''' TotalTeiseiCalcStyle = 1 matches Style_TeiseiAndSuu in
            ''' NSD_CalcPrint_TotalTeiseiStyle.
            ''' </summary>
            CheckTotalTeisei = 0
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = 0
            CheckSuuDecimalPointZero = 0
            CheckSuuDecimalPointZeroStyle = 0
            CheckTankaDecimalPointZero = 0
            CheckTankaDecimalPointZeroStyle = 0
        End Enum

        ''' <summary>
        ''' Every Check flag is -1 (True under Visual Basic's Boolean-to-Integer conversion). The
        ''' two DecimalPointZeroStyle values stay 0.
        ''' </summary>
        Public Enum CYRIBEX_CalcPrint_TurnaroundInfo
            CheckHasuu = -1
            HasuuStyle = 1
            CheckTotalTeisei = -1
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = -1
            CheckSuuDecimalPointZero = -1
            CheckSuuDecimalPointZeroStyle = 0
            CheckTankaDecimalPointZero = -1
            CheckTankaDecimalPointZeroStyle = 0
        End Enum

        ''' <summary>
        ''' Values are identical to the sports and Yubin sets: all Check flags 0, HasuuStyle and
        ''' TotalTeiseiCalcStyle 1.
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
#End Region
#Region "調整区分(TypeC)印字検索構造体"
        Public Enum CYRIBEX_Strikethrough_TypeCInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

        ''' <summary>
        ''' Hasuu, DecimalPointZero and TankaDecimalPointZero are on (-1), while TotalTeisei and
        ''' SuuDecimalPointZero are off. CYRIBEX_CalcPrint_TypeEInfo holds the same values, so
        ''' changing one does not change the other.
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
#End Region
#Region "除外区分(TypeE)印字検索構造体"
        Public Enum CYRIBEX_Strikethrough_TypeEInfo
            Teisei_Not_Zero_Count = 0
            Teisei_Zero_Count = 0
        End Enum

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
#End Region
    End Class

    ''' <summary>
    ''' XmlRoot sets the root element to CGI_I, so XML written under that element name only reads
    ''' back while the attribute keeps it.
    ''' </summary>
    <XmlRoot(ElementName:="CGI_I")> _
    Public Class NSDCustomerGroupItem_Info
        Implements ICloneable
        ''' <summary>
        ''' NSD_Strikethrough_DenpyouStyle has no XmlEnum attributes, so XmlSerializer writes this
        ''' field by member name. Renaming a style member changes the XML of this field.
        ''' </summary>
        Public Int_CustomerStyle As NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle ' システム区分(対象帳票)
        Public Str_Name As String                                   ' 項目名称
        ''' <summary>
        ''' Left Nothing by the constructor, so code must check or assign it before reading its
        ''' members. A clone holds this same object, not a copy.
        ''' </summary>
        Public Cls_PrintStrikethroughInfo As NSDPrintStrikethroughInfo  ' 印字線
        Public Cls_CalcPrintInfo As NSDCalcPrintInfo             ' 印字計算
        Public Sub New()
            MyBase.New()
            Int_CustomerStyle = NSDCustomerGroup_Info.NSD_Strikethrough_DenpyouStyle.Style_Unknown
            Str_Name = Nothing
            Cls_PrintStrikethroughInfo = Nothing
            Cls_CalcPrintInfo = Nothing
        End Sub
        ''' <summary>
        ''' MemberwiseClone copies the style and name, but both Cls_ fields still point at the
        ''' original's objects. Changing Cls_CalcPrintInfo.Bln_CheckHasuu through the clone also
        ''' changes it for the original, unless Cls_CalcPrintInfo.Clone() is assigned first.
        ''' </summary>
        Public Function Clone() As NSDCustomerGroupItem_Info
            Return CType(MemberwiseClone(), NSDCustomerGroupItem_Info)
        End Function
        ''' <summary>
        ''' The private ICloneable implementation returns the same shallow copy as the public Clone.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class

    ''' <summary>
    ''' Only the line style gets a default. Both Boolean arrays start as Nothing, so code that fills
    ''' them must dimension them before indexing.
    ''' </summary>
    Public Class NSDPrintStrikethroughInfo
        Public Int_LineStyle As CYRIBEXDenpyouPrint.NSD_Strikethrough_LineStyle    ' 印字線タイプ
        Public Bln_Line_Teisei_NotZero() As Boolean   ' 訂正数、がゼロではない場合、罫線を印字する配列
        Public Bln_Line_Teisei_Zero() As Boolean      ' 訂正数、がゼロの場合、罫線を印字する配列
        Public Sub New()
            Int_LineStyle = CYRIBEXDenpyouPrint.NSD_Strikethrough_LineStyle.Style_OneLine
        End Sub
    End Class
#Region "取引先印字計算情報構造体"
    ''' <summary>
    ''' Every field is a Boolean or an enum. MemberwiseClone therefore gives a fully independent
    ''' copy, unlike NSDCustomerGroupItem_Info.Clone.
    ''' </summary>
    Public Class NSDCalcPrintInfo
        Implements ICloneable
        Public Bln_CheckHasuu As Boolean
        Public Int_HasuuStyle As NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle
        Public Bln_CheckTotalTeisei As Boolean
        Public Int_TotalTeiseiCalcStyle As NSDCustomerGroup_Info.NSD_CalcPrint_TotalTeiseiStyle
        Public Bln_CheckDecimalPointZero As Boolean
        Public Bln_CheckSuuDecimalPointZero As Boolean
        Public Int_CheckSuuDecimalPointZeroStyle As NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle
        Public Bln_CheckTankaDecimalPointZero As Boolean
        Public Int_CheckTankaDecimalPointZeroStyle As NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle
        Public Bln_OverFlow As Boolean
        ''' <summary>
        ''' Fields come in pairs: a Bln_Check_ flag and the value it governs, such as
        ''' Bln_Check_AutoSettingTeiseiAri with Bln_AutoSettingTeiseiAri. The constructor turns
        ''' every flag off but sets the values to True or SETTING_MONEY.
        ''' </summary>
        Public Bln_Check_AutoSettingTeiseiAri As Boolean
        Public Bln_AutoSettingTeiseiAri As Boolean
        Public Bln_Check_CheckTeiseiEqualSuu As Boolean
        Public Bln_CheckTeiseiEqualSuu As Boolean
        Public Bln_Check_Setting_Money_Bikou As Boolean
        Public Int_Setting_Money_Bikou As NSD_TEISEI_BIKOU_SETTING_NO
        Public IntCls_HeaderStyle As CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND

        ''' <summary>
        ''' SETTING_UNKNOWN (-1) lies outside the 0 to 3 range of real choices. The constructor
        ''' never uses it; it starts at SETTING_MONEY.
        ''' </summary>
        Public Enum NSD_TEISEI_BIKOU_SETTING_NO
            SETTING_UNKNOWN = -1
            SETTING_MONEY = 0
            SETTING_BIKOU = 1
            SETTING_MONEY_AND_BIKOU = 2
            SETTING_NOT_SETTING = 3
        End Enum

        ''' <summary>
        ''' These defaults differ from the CYRIBEX_CalcPrint_* sets. Bln_CheckDecimalPointZero
        ''' starts True here, but most of those sets store 0 for CheckDecimalPointZero; all other
        ''' Check flags start False.
        ''' </summary>
        Public Sub New()
            Bln_CheckHasuu = False
            Int_HasuuStyle = NSDCustomerGroup_Info.NSD_CalcPrint_HasuuStyle.Style_4Down5Up
            Bln_CheckTotalTeisei = False
            Int_TotalTeiseiCalcStyle = NSDCustomerGroup_Info.NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
            Bln_CheckDecimalPointZero = True
            Bln_CheckSuuDecimalPointZero = False
            Int_CheckSuuDecimalPointZeroStyle = NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
            Bln_CheckTankaDecimalPointZero = False
            Int_CheckTankaDecimalPointZeroStyle = NSDCustomerGroup_Info.NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
            Bln_OverFlow = False
            Bln_Check_AutoSettingTeiseiAri = False
            Bln_AutoSettingTeiseiAri = True
            Bln_Check_CheckTeiseiEqualSuu = False
            Bln_CheckTeiseiEqualSuu = True
            Bln_Check_Setting_Money_Bikou = False
            Int_Setting_Money_Bikou = NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
            ' Header kind starts at D_Unknown; nothing in this class sets it to a known kind.
            IntCls_HeaderStyle = CYRIBEX_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown
        End Sub
        Public Function Clone() As NSDCalcPrintInfo
            Return CType(MemberwiseClone(), NSDCalcPrintInfo)
        End Function
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
    End Class
#End Region

    ''' <summary>
    ''' Names are public instance fields with initializers. Each instance gets its own values, and
    ''' reassigning a field changes what GetTableName returns for that instance only.
    ''' </summary>
    Public Class CYRIBEXTableNameInfo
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
        Public Tbl_GoodsGALDENEXInfo As String = "商品台帳 [ヤマト運輸]"
        Public Tbl_GoodsSagawaInfo As String = "商品台帳 [佐川急便]"
        Public Tbl_GoodsSeinouInfo As String = "商品台帳 [西濃運輸]"
        Public Tbl_GoodsYubinInfo As String = "商品台帳 [日本郵便]"

#Region "番号からTBL名称を取得"
        ''' <summary>
        ''' Maps a table number to the current value of the matching name field through one Select
        ''' Case. A number with no case, or any exception, leaves returnValue Nothing, so callers
        ''' must handle a Nothing result. For example, Tbl_GoodsYubinInfo returns
        ''' Tbl_GoodsYubinInfo's string, while an unlisted value returns Nothing.
        ''' </summary>
        Public Function GetTableName(ByVal IntVal_TableNo As TableNo) As String
            Dim returnValue As String = Nothing
            Try
                Select Case IntVal_TableNo
                    ' Tbl_ServerKanri and Tbl_ClientKanri both resolve to Tbl_Kanri, so the
                    ' returned name alone cannot tell them apart.
                    Case TableNo.Tbl_ServerKanri
                        returnValue = Tbl_Kanri
                    Case TableNo.Tbl_ClientKanri
                        returnValue = Tbl_Kanri
                    Case TableNo.Tbl_CustomerCommonInfo
                        returnValue = Tbl_CustomerCommonInfo
                    Case TableNo.Tbl_CustomerHyakaten1Info
                        returnValue = Tbl_CustomerHyakaten1Info
                    Case TableNo.Tbl_CustomerHyakaten02Info
                        returnValue = Tbl_CustomerHyakaten02Info
                    Case TableNo.Tbl_CustomerKaguInfo
                        returnValue = Tbl_CustomerKaguInfo
                    Case TableNo.Tbl_CustomerKashiInfo
                        returnValue = Tbl_CustomerKashiInfo
                    Case TableNo.Tbl_CustomerGyousaiInfo
                        returnValue = Tbl_CustomerGyousaiInfo
                    Case TableNo.Tbl_CustomerTypeCInfo
                        returnValue = Tbl_CustomerTypeCInfo
                    Case TableNo.Tbl_CustomerTypeEInfo
                        returnValue = Tbl_CustomerTypeEInfo
                    ' This TableNo member maps to the field spelled Tbl_CustomerSportInfo.
                    Case TableNo.Tbl_CustomerSportsInfo
                        returnValue = Tbl_CustomerSportInfo
                    Case TableNo.Tbl_CustomerTurnaroundInfo
                        returnValue = Tbl_CustomerTurnaroundInfo
                    Case TableNo.Tbl_CustomerOtodokeListInfo
                        returnValue = Tbl_CustomerOtodokeInfo
                    Case TableNo.Tbl_GoodsCommonInfo
                        returnValue = Tbl_GoodsCommonInfo
                    Case TableNo.Tbl_GoodsHyakaten1Info
                        returnValue = Tbl_GoodsHyakaten1Info
                    Case TableNo.Tbl_GoodsHyakaten02Info
                        returnValue = Tbl_GoodsHyakaten02Info
                    Case TableNo.Tbl_GoodsKaguInfo
                        returnValue = Tbl_GoodsKaguInfo
                    Case TableNo.Tbl_GoodsKashiInfo
                        returnValue = Tbl_GoodsKashiInfo
                    Case TableNo.Tbl_GoodsGyousaiInfo
                        returnValue = Tbl_GoodsGyousaiInfo
                    Case TableNo.Tbl_GoodsTypeCInfo
                        returnValue = Tbl_GoodsTypeCInfo
                    Case TableNo.Tbl_GoodsTypeEInfo
                        returnValue = Tbl_GoodsTypeEInfo
                    Case TableNo.Tbl_GoodsSportsInfo
                        returnValue = Tbl_GoodsSportsInfo
                    Case TableNo.Tbl_GoodsTurnaroundInfo
                        returnValue = Tbl_GoodsTurnaroundInfo
                    Case TableNo.Tbl_GoodsGALDENEXInfo
                        returnValue = Tbl_GoodsGALDENEXInfo
                    Case TableNo.Tbl_GoodsSagawaInfo
                        returnValue = Tbl_GoodsSagawaInfo
                    Case TableNo.Tbl_GoodsSeinouInfo
                        returnValue = Tbl_GoodsSeinouInfo
                    Case TableNo.Tbl_GoodsYubinInfo
                        returnValue = Tbl_GoodsYubinInfo

                    Case TableNo.Tbl_OtodokeInfo
                        returnValue = Tbl_OtodokeInfo

                    Case TableNo.Tbl_Tantousya
                        returnValue = Tbl_Tantousya
                    Case TableNo.Tbl_Bikou
                        returnValue = Tbl_Bikou
                    Case TableNo.Tbl_NyuukinStyle
                        returnValue = Tbl_NyuukinStyle

                    Case TableNo.Tbl_NyukinDenpyou
                        returnValue = Tbl_NyukinDenpyou
                    Case TableNo.Tbl_NyukinMeisai
                        returnValue = Tbl_NyukinMeisai
                    Case TableNo.Tbl_Saiken
                        returnValue = Tbl_Saiken
                    Case TableNo.Tbl_Tanka
                        returnValue = Tbl_Tanka
                    Case TableNo.Tbl_Bunrui
                        returnValue = Tbl_Bunrui
                    Case TableNo.Tbl_ZipCode
                        returnValue = Tbl_ZipCode
                    Case TableNo.Tbl_UriageDenpyou
                        returnValue = Tbl_UriageDenpyou
                    Case TableNo.Tbl_UriageMeisai
                        returnValue = Tbl_UriageMeisai
                    ' Unmatched numbers fall here and do nothing, which leaves the Nothing set at
                    ' the start.
                    Case Else
                End Select
            Catch ex As Exception
            End Try
            ' The Catch above is empty, so this line runs even after an exception and returns
            ' whatever returnValue held at that point.
            Return returnValue
        End Function
#End Region

    End Class
#Region "項目名称構造体"
    ''' <summary>
    ''' Builds the searchable customer fields, one entry per NSD_SearchIndexNo value, in index
    ''' order.
    ''' </summary>
    Public Class CYRIBEXSearch_CustomerCommonInfo
#Region "検索位置番号"

        ''' <summary>
        ''' The constructor walks these values from 0 upward and stops at the first number without a
        ''' Case. They must stay contiguous from 0, and each needs a matching Case.
        ''' </summary>
        Public Enum NSD_SearchIndexNo
            Index_No = 0
            Index_RName = 1
            Index_Furigana = 2
            Index_Tel_1 = 3
            Index_Tel_3 = 4
            Index_GroupNo = 5
            Index_DataTrikomiCode = 6
            Index_DataInputLastDay = 7
        End Enum
#End Region
        ''' <summary>
        ''' Item stays Nothing until the constructor's loop stores the first entry.
        ''' </summary>
        Public Item As NSDSearch_ItemName() = Nothing
        Public Sub New()
            Try
                Dim Obj As Object() = Nothing
                Dim I As Integer = 0
                ' All entries get the same display style, Style_All. Giving one field a different
                ' style means passing another value in that field's array.
                Dim DispListStyle As NSDSearch_ItemName.NSDDispListStyle = NSDSearch_ItemName.NSDDispListStyle.Style_All
                While (True)
                    Obj = Nothing
                    Select Case I
                        Case NSD_SearchIndexNo.Index_No
                            ' Each entry has six elements: display label, field name, 100, two
                            ' empty strings, and display style. This array is what
                            ' NSDSearch_ItemName's constructor receives, so the order must be
                            ' kept.
                            Obj = New Object() {"取引先№", Mdl_Common.StrPub_Field_Name_No, 100, "", "", DispListStyle}
                            Exit Select
                        Case NSD_SearchIndexNo.Index_RName
                            Obj = New Object() {"略称", "Str_RName", 100, "", "", DispListStyle}
                            Exit Select
                        Case NSD_SearchIndexNo.Index_Furigana
                            Obj = New Object() {"フリガナ", "Str_Furigana", 100, "", "", DispListStyle}
                            Exit Select
                        Case NSD_SearchIndexNo.Index_Tel_1
                            Obj = New Object() {"電話番号①", "Str_Tel_1", 100, "", "", DispListStyle}
                            Exit Select
                        Case NSD_SearchIndexNo.Index_Tel_3
                            Obj = New Object() {"FAX番号", "Str_Tel_3", 100, "", "", DispListStyle}
                            Exit Select

                        ' The field name is passed as a string, so renaming the matching member
                        ' elsewhere does not update this entry.
                        Case NSD_SearchIndexNo.Index_GroupNo
                            Obj = New Object() {"グループ№", "Int_GroupNo", 100, "", "", DispListStyle}
                            Exit Select
                        Case NSD_SearchIndexNo.Index_DataTrikomiCode
                            Obj = New Object() {"データ取込コード", "Str_DataTrikomiCode", 100, "", "", DispListStyle}
                            Exit Select
                        Case NSD_SearchIndexNo.Index_DataInputLastDay
                            Obj = New Object() {"更新日", Mdl_Common.StrPub_Field_Name_DataInputLastDay, 100, "", "", DispListStyle}
                            Exit Select

                        ' A missing Case ends the loop here. Every later index is then silently
                        ' never built, and Item comes out shorter than the enum.
                        Case Else
                            GoTo END_WHILE
                    End Select
                    ReDim Preserve Item(I)

                    ' The entry is built from the six-element array chosen above. If no Case set
                    ' Obj, control would already have left the loop.
                    Item(I) = New NSDSearch_ItemName(Obj)

                    I += 1
                End While
' The label is the only exit from While (True). The empty Catch that follows means a failure in
' NSDSearch_ItemName's constructor leaves Item with the entries built so far, or Nothing if the
' first one failed.
END_WHILE:
            Catch ex As Exception

            End Try
        End Sub
    End Class
#End Region
#Region "項目出力構造体"
    Partial Public Class CYRIBEXOut_CustomerCommonInfo
    End Class
#End Region

End Class
