' Supplies preset rules for slip printing, inside the nested class NSDCustomerGroup_Info: how
' fractional amounts are rounded, and whether zeros after the decimal point are shown. The
' rounding and zero-display enums carry XmlEnum names, so their members serialize as the digits 0
' to 4 and 0 to 2 rather than as member names. A set of per-style enums records default values as
' numeric constants. SetInitCalcPrintInfo writes its own literal values into an NSDCalcPrintInfo
' and never reads those enums, so the two sets of defaults are kept separately. NSD_GroupItemInfo
' pairs a display name with a header kind and hands the name back from ToString.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region " Nested Class -Class ""NSDCustomerGroup_Info"""


    ''' <summary>
    ''' 顧客毎の仕様分け
    ''' </summary>
    Partial Public Class NSDCustomerGroup_Info
        Implements ICloneable, IDisposable

        ''' <summary>
        ''' 顧客毎の仕様情報コレクション用－インデックス
        ''' </summary>
        Public Enum NSDCustomerGroupInfo_IndexInfo

            ''' <summary>
            ''' 最大数
            ''' </summary>
            MaxCount = 256
        End Enum

        ''' <summary>
        ''' 伝票印字時の計算方法－小数点第一位まである場合の端数処理について
        ''' </summary>
        <XmlRoot(ElementName:="NCPH")>
        Public Enum NSD_CalcPrint_HasuuStyle
            ''' <summary>
            ''' 切り捨て
            ''' </summary>
            <XmlEnum(Name:="0")> Style_Cut

            ''' <summary>
            ''' 四捨五入（小数点第1位以下）
            ''' </summary>
            <XmlEnum(Name:="1")> Style_4Down5Up

            ''' <summary>
            ''' 繰り上げ
            ''' </summary>
            <XmlEnum(Name:="2")> Style_Up

            ''' <summary>
            ''' その他（設定）
            ''' </summary>
            <XmlEnum(Name:="3")> Style_OtherSet

            ''' <summary>
            ''' なし
            ''' </summary>
            <XmlEnum(Name:="4")> Style_Nothing
        End Enum

        ''' <summary>
        ''' 伝票印字時の計算方法－小数点以下がゼロの場合の表示形式について
        ''' </summary>
        Public Enum NSD_CalcPrintDecimalPointZeroStyle
            ''' <summary>
            ''' 表示しないex.3.00⇒3
            ''' </summary>
            <XmlEnum(Name:="0")> Style_NotPrint

            ''' <summary>
            ''' 表示する ex.3.00⇒3.00
            ''' </summary>
            <XmlEnum(Name:="1")> Style_Print

            ''' <summary>
            ''' なにもしない
            ''' </summary>
            <XmlEnum(Name:="2")> Style_Nothing
        End Enum

        ''' <summary>
        ''' 伝票印字時の計算方法－百貨店1の初期値
        ''' </summary>
        Public Enum NSD_CalcPrint_Hyakaten1Info
            ''' <summary>
            ''' The Boolean initializers are converted to Integer, so True is stored as -1 and False
            ''' as 0. For example, CheckHasuu here is -1 and HasuuStyle is 1, because Style_4Down5Up
            ''' is the second member counted from 0. A flag member must therefore be tested against
            ''' -1 or 0, not against 1.
            ''' </summary>
            CheckHasuu = True
            HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
            CheckTotalTeisei = True
            ''' <summary>
            ''' TotalTeiseiCalcStyle is the plain number 1, not a member of the total-correction
            ''' enum that SetInitCalcPrintInfo assigns to the matching field.
            ''' </summary>
            TotalTeiseiCalcStyle = 1
            ''' <summary>
            ''' Several members share a value: CheckHasuu, CheckTotalTeisei, CheckDecimalPointZero
            ''' and CheckSuuDecimalPointZero are all -1, and HasuuStyle and TotalTeiseiCalcStyle are
            ''' both 1. Turning a number back into a name through Enum.ToString or Enum.GetName
            ''' therefore cannot tell these members apart.
            ''' </summary>
            CheckDecimalPointZero = True
            CheckSuuDecimalPointZero = True
            CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
            ''' <summary>
            ''' Only this enum and the Sagawa and Seinou enums set CheckTankaDecimalPointZero to
            ''' False (0). Hyakaten02 differs from this enum in this member alone.
            ''' </summary>
            CheckTankaDecimalPointZero = False
            ''' <summary>
            ''' Both decimal-zero style members are 0 (Style_NotPrint) in every defaults enum in
            ''' this file.
            ''' </summary>
            CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
        End Enum

        ''' <summary>
        ''' 伝票印字時の計算方法－百貨店02の初期値
        ''' </summary>
        Public Enum NSD_CalcPrint_Hyakaten02Info
            ''' <summary>
            ''' The flags here match, one for one, the Boolean values that the Hyakaten02 case of
            ''' SetInitCalcPrintInfo assigns.
            ''' </summary>
            CheckHasuu = True
            HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
            CheckTotalTeisei = True
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = True
            CheckSuuDecimalPointZero = True
            CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
            ''' <summary>
            ''' The value is -1 here against 0 in the Hyakaten1 enum; this is the only member in
            ''' which the two enums differ.
            ''' </summary>
            CheckTankaDecimalPointZero = True
            CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
        End Enum

        ''' <summary>
        ''' 伝票印字時の計算方法－家具の初期値
        ''' </summary>
        Public Enum NSD_CalcPrint_KaguInfo
            ''' <summary>
            ''' Differs from the Hyakaten02 enum only in CheckSuuDecimalPointZero, which is False
            ''' (0) here.
            ''' </summary>
            CheckHasuu = True
            HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
            CheckTotalTeisei = True
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = True
            ''' <summary>
            ''' The value is 0 here, as in the Gyousai, Sagawa and Seinou enums, while both Hyakaten
            ''' enums and the Kashi enum hold -1.
            ''' </summary>
            CheckSuuDecimalPointZero = False
            CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
            CheckTankaDecimalPointZero = True
            CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
        End Enum

        ''' <summary>
        ''' 伝票印字時の計算方法－貸帳の初期値
        ''' </summary>
        Public Enum NSD_CalcPrint_KashiInfo
            ''' <summary>
            ''' Only this enum gives TotalTeiseiCalcStyle the value 2. The Kashi case of
            ''' SetInitCalcPrintInfo assigns Style_Nothing to the matching field instead of a
            ''' number.
            ''' </summary>
            CheckHasuu = True
            HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
            ''' <summary>
            ''' CheckTotalTeisei is 0 here, as in the Gyousai, Sagawa and Seinou enums.
            ''' </summary>
            CheckTotalTeisei = False
            TotalTeiseiCalcStyle = 2
            CheckDecimalPointZero = True
            CheckSuuDecimalPointZero = True
            CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
            CheckTankaDecimalPointZero = True
            CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
        End Enum

        ''' <summary>
        ''' 伝票印字時の計算方法－業務委託の初期値
        ''' </summary>
        Public Enum NSD_CalcPrint_GyousaiInfo
            ''' <summary>
            ''' Same values as the Kagu enum except that CheckTotalTeisei is False (0) here.
            ''' </summary>
            CheckHasuu = True
            HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
            CheckTotalTeisei = False
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = True
            CheckSuuDecimalPointZero = False
            CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
            CheckTankaDecimalPointZero = True
            CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
        End Enum

        ''' <summary>
        ''' 伝票印字時の計算方法－運送伝票の初期値
        ''' </summary>
        Public Enum NSD_CalcPrint_SagawaInfo
            ''' <summary>
            ''' Every flag member is False (0), while HasuuStyle still holds 1 (Style_4Down5Up) and
            ''' TotalTeiseiCalcStyle holds 1. These flags agree with the Sagawa case of
            ''' SetInitCalcPrintInfo.
            ''' </summary>
            CheckHasuu = False
            HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
            CheckTotalTeisei = False
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = False
            CheckSuuDecimalPointZero = False
            CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
            CheckTankaDecimalPointZero = False
            CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
        End Enum

        ''' <summary>
        ''' 伝票印字時の計算方法－運送伝票の初期値
        ''' </summary>
        Public Enum NSD_CalcPrint_SeinouInfo
            ''' <summary>
            ''' Holds the same value as the Sagawa enum, member for member. The two enums are equal
            ''' as numbers but remain separate types, so a value of one needs a conversion before it
            ''' can be assigned to the other.
            ''' </summary>
            CheckHasuu = False
            HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
            CheckTotalTeisei = False
            TotalTeiseiCalcStyle = 1
            CheckDecimalPointZero = False
            CheckSuuDecimalPointZero = False
            CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
            CheckTankaDecimalPointZero = False
            CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
        End Enum

        ''' <summary>
        ''' 自動設定帳票情報
        ''' </summary>
        Public Class NSD_GroupItemInfo
            ''' <summary>
            ''' アイテムに表示する名称
            ''' </summary>
            Public StrCls_Name As String

            ''' <summary>
            ''' ヘッダー区分 
            ''' </summary>
            Public IntCls_HeaderStyle As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            Public Sub New()

                'フィールドの初期化
                StrCls_Name = Nothing
                ' With this constructor, ToString returns Nothing until StrCls_Name is assigned,
                ' and the header kind starts as D_Unknown.
                IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown
            End Sub
            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <param name="StrVal_Name">[in]自動設定帳票名</param>
            ''' <param name="IntVal_HeaderStyle">[in]ヘッダー区分</param>
            Public Sub New(ByVal StrVal_Name As String, ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND)

                'フィールドの初期化
                StrCls_Name = Nothing
                ' The defaults are set before the Try. If an exception is caught below, each field
                ' holds either its default or the argument value, depending on how far the copying
                ' got.
                IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

                ' The Catch exits quietly, so the constructor always returns normally and the
                ' caller is never told of a failure.
                Try

                    '引数受け取り
                    StrCls_Name = StrVal_Name
                    ' The header kind is stored as given, with no check against D_Unknown or any
                    ' other value.
                    IntCls_HeaderStyle = IntVal_HeaderStyle

                Catch ex As Exception

                    'すべて終了
                    Exit Try
                End Try
            End Sub

            ''' <summary>
            ''' Returns the name passed to the two-argument constructor, so code that shows the item
            ''' as text through ToString displays that name. An instance made with the parameterless
            ''' constructor returns Nothing.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return StrCls_Name
            End Function

        End Class

        ''' <summary>
        ''' Fills ClsRef_CalcPrintInfo with the preset flags, styles and header kind for
        ''' IntVal_Style. ByRef lets the method hand back a new instance when the caller passes
        ''' Nothing; otherwise the caller's object is changed in place, and fields the chosen case
        ''' does not assign keep their values. For example, Style_KaguInfo with a Nothing argument
        ''' leaves the caller holding a new object with Bln_CheckSuuDecimalPointZero False,
        ''' Bln_CheckTankaDecimalPointZero True and header kind D_Kagu.
        ''' </summary>
        Public Sub SetInitCalcPrintInfo(ByVal IntVal_Style As NSD_Strikethrough_DenpyouStyle, ByRef ClsRef_CalcPrintInfo As NSDCalcPrintInfo)

            ' The empty Catch swallows any exception from this method. The caller gets no error
            ' and cannot tell whether the preset was applied in full.
            Try

                ' Creating the object here lets the With blocks below run when the argument is
                ' Nothing. The new instance reaches the caller only because the parameter is
                ' ByRef.
                If ClsRef_CalcPrintInfo Is Nothing Then
                    ClsRef_CalcPrintInfo = New NSDCalcPrintInfo
                End If

                ' In every case, Int_HasuuStyle is Style_4Down5Up, both decimal-zero styles are
                ' Style_NotPrint and Int_Setting_Money_Bikou is SETTING_MONEY. The cases differ
                ' only in the Boolean flags, the total-correction style and the header kind. In
                ' each case, the auto-setting flags and the teisei-equals-suu flags are set in
                ' pairs, with the Bln_Check_ field equal to its partner.
                Select Case IntVal_Style
                    ' Differs from the Hyakaten02 case only in Bln_CheckTankaDecimalPointZero,
                    ' which is False here, and in the header kind.
                    Case NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = True
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            .Bln_CheckSuuDecimalPointZero = True
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = False
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            ' Hyakaten01, Hyakaten02, Kagu and Turnaround are the only cases that
                            ' turn the teisei-equals-suu pair on.
                            .Bln_Check_CheckTeiseiEqualSuu = True
                            .Bln_CheckTeiseiEqualSuu = True
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY

                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                        End With

                    ' The flags here agree with the NSD_CalcPrint_Hyakaten02Info enum: all Boolean
                    ' values are True and both zero styles are Style_NotPrint.
                    Case NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = True
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            .Bln_CheckSuuDecimalPointZero = True
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = True
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = True
                            .Bln_CheckTeiseiEqualSuu = True
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY

                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten02
                        End With

                    ' Same as the Hyakaten02 case apart from Bln_CheckSuuDecimalPointZero being
                    ' False and the header kind being D_Kagu.
                    Case NSD_Strikethrough_DenpyouStyle.Style_KaguInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = True
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            .Bln_CheckSuuDecimalPointZero = False
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = True
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = True
                            .Bln_CheckTeiseiEqualSuu = True
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY

                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kagu
                        End With

                    ' The only case that sets Int_TotalTeiseiCalcStyle to Style_Nothing, together
                    ' with Bln_CheckTotalTeisei False.
                    Case NSD_Strikethrough_DenpyouStyle.Style_KashiInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_Nothing
                            .Bln_CheckDecimalPointZero = True
                            .Bln_CheckSuuDecimalPointZero = True
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = True
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            ' Kashi and Turnaround are the only cases that set
                            ' Bln_Check_Setting_Money_Bikou to True. The value it pairs with stays
                            ' SETTING_MONEY in every case.
                            .Bln_Check_Setting_Money_Bikou = True
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                        End With

                    ' Gyousai, TypeC and TypeE assign identical values except for the header kind,
                    ' so a change meant for all three must be repeated in each block.
                    Case NSD_Strikethrough_DenpyouStyle.Style_GyousaiInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            .Bln_CheckSuuDecimalPointZero = False
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = True
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Gyousai
                        End With

                    ' Same values as the Gyousai case; only the header kind D_Type_C differs.
                    Case NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            .Bln_CheckSuuDecimalPointZero = False
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = True
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_C
                        End With

                    ' Same values as the Gyousai and TypeC cases; only the header kind D_Type_E
                    ' differs.
                    Case NSD_Strikethrough_DenpyouStyle.Style_TypeEInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            .Bln_CheckSuuDecimalPointZero = False
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = True
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Type_E
                        End With

                    ' This case assigns the same values as the Galdenex, Sagawa, Seinou and Yubin
                    ' cases, with every flag False. Unlike those four, it also sets a header kind.
                    Case NSD_Strikethrough_DenpyouStyle.Style_SportsInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = False
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = False
                            .Bln_CheckSuuDecimalPointZero = False
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = False
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                        End With

                    ' Sets every Boolean field to True. It is the only case that turns on
                    ' Bln_Check_AutoSettingTeiseiAri and Bln_AutoSettingTeiseiAri.
                    Case NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = True
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            .Bln_CheckSuuDecimalPointZero = True
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = True
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = True
                            .Bln_AutoSettingTeiseiAri = True
                            .Bln_Check_CheckTeiseiEqualSuu = True
                            .Bln_CheckTeiseiEqualSuu = True
                            .Bln_Check_Setting_Money_Bikou = True
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround

                        End With

                    ' The Galdenex, Sagawa, Seinou and Yubin cases never assign IntCls_HeaderStyle.
                    ' After the call it still holds whatever value the object had before, or the
                    ' default of a newly created instance.
                    Case NSD_Strikethrough_DenpyouStyle.Style_GaldenexInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = False
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = False
                            .Bln_CheckSuuDecimalPointZero = False
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = False
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                        End With

                    ' Every flag is False here, the same as in the NSD_CalcPrint_SagawaInfo enum.
                    Case NSD_Strikethrough_DenpyouStyle.Style_SagawaInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = False
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = False
                            .Bln_CheckSuuDecimalPointZero = False
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = False
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                        End With

                    ' Same assignments as the Sagawa case. The flags agree with the
                    ' NSD_CalcPrint_SeinouInfo enum.
                    Case NSD_Strikethrough_DenpyouStyle.Style_SeinouInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = False
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = False
                            .Bln_CheckSuuDecimalPointZero = False
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = False
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                        End With

                    ' Assigns the same all-False set as the Galdenex, Sagawa and Seinou cases.
                    Case NSD_Strikethrough_DenpyouStyle.Style_YubinInfo

                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = False
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = False
                            .Bln_CheckSuuDecimalPointZero = False
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = False
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                        End With

                    ' Style_Unknown has an empty case. The object keeps its existing values, or
                    ' the defaults of a new instance if one was created above. A style value with
                    ' no matching case ends the same way.
                    Case NSD_Strikethrough_DenpyouStyle.Style_Unknown


                End Select

            Catch ex As Exception

            End Try

        End Sub
    End Class

#End Region

End Class
