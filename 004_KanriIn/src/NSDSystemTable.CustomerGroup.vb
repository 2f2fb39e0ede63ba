' Fills print-control settings for sales slips according to the slip style, and declares the enums
' and a small item class that those settings use. SetInitCalcPrintInfo takes a style value and a
' NSDCalcPrintInfo passed ByRef. It creates the object when the caller passes Nothing, then
' overwrites a fixed set of its fields with the preset for that style, so the caller's object is
' the only shared state and it is changed in place. NSD_GroupItemInfo pairs a group name with the
' same header-kind enum that the presets write, and returns the name from ToString. The rounding
' and zero-decimal style enums carry XmlEnum codes "0" to "4" and "0" to "2" for XML
' serialization, while the per-style index enums record each preset again as integers, with -1
' where the matching branch sets True and 0 where it sets False.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Partial Public Class NSDSystemTable
    Implements IDisposable

#Region "印字設定に関わるクラス"

    ''' <summary>
    ''' ITypeInfo_io_Tbl_0062_CG_I 単位情報管理マスター  ROW302
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class NSDCustomerGroup_Info
        Implements ICloneable
        Implements IDisposable


        ''' <summary>
        ''' ITypeInfo_io_Tbl_0062_CG_I 単位情報管理マスター 
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSDCustomerGroupInfo_IndexInfo As Integer
            ''' <summary>
            ''' 単位情報の最大数  ROW736 ITypeInfo_NSD_MaxNumberInfo
            ''' </summary>
            ''' <remarks></remarks>
            MaxCount = 256
        End Enum

#Region "伝票印刷時のお客様別処理情報クラス"

        ''' <summary>
        ''' 伝票印刷内容決定クラス設定
        ''' </summary>
        ''' <param name="IntVal_Style"></param>
        ''' <param name="ClsRef_CalcPrintInfo"></param>
        ''' <remarks></remarks>
        Public Sub SetInitCalcPrintInfo(ByVal IntVal_Style As NSD_Strikethrough_DenpyouStyle, ByRef ClsRef_CalcPrintInfo As NSDCalcPrintInfo)
            ' Everything below runs inside one Try whose Catch discards the exception, so the
            ' method never throws to its caller. If an assignment failed midway, the object would
            ' hold the fields set before the failure and its old values in the rest.
            Try
                ' Because the parameter is ByRef, the caller may pass an empty variable and get a
                ' usable object back. An object that is already there is reused, not replaced, so
                ' any field a branch does not write keeps whatever the caller or an earlier call
                ' left in it.
                If ClsRef_CalcPrintInfo Is Nothing Then
                    ' The new object reaches the caller through the ByRef parameter even when the
                    ' style is Style_Unknown or not listed below; in that case it comes back with
                    ' only its own initial values.
                    ClsRef_CalcPrintInfo = New NSDCalcPrintInfo
                End If

                ' Each listed style overwrites the same group of fields: sixteen assignments in
                ' branches that set a header style, and fifteen in Galdenex, Sagawa, Seinou and
                ' Yubin, which leave IntCls_HeaderStyle alone. There is no Case Else, so a style
                ' value not named here changes nothing, exactly like Style_Unknown.
                Select Case IntVal_Style
                    ' Empty branch: an unknown style leaves every field of the object as it was,
                    ' including a header style written by an earlier call on the same object.
                    Case NSD_Strikethrough_DenpyouStyle.Style_Unknown ' ITypeInfo_NSD_StrikethroughStyle_Unknown

                    ' Hyakaten1 preset. It matches NSD_CalcPrint_Hyakaten1Info, where -1 marks a
                    ' flag set True and 0 one set False, since CInt(True) is -1 in Visual Basic.
                    ' For example, that enum's CheckTankaDecimalPointZero = 0 lines up with the
                    ' False assigned a few lines below.
                    Case NSD_Strikethrough_DenpyouStyle.Style_Hyakaten1Info ' ITypeInfo_NSD_StrikethroughStyle_Hyakaten1
                        With ClsRef_CalcPrintInfo
                            ' Rounding is on here. In every branch Bln_CheckHasuu is the switch
                            ' and Int_HasuuStyle the method, and the method is written even when
                            ' the switch is off.
                            .Bln_CheckHasuu = True
                            ' Every branch picks Style_4Down5Up, value 1 with XML code "1", which
                            ' is also the HasuuStyle = 1 entry of each index enum. Style_Cut,
                            ' Style_Up, Style_OtherSet and Style_Nothing are never chosen by this
                            ' method.
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            ' Correction totals are on. Only Hyakaten1, Hyakaten02, Kagu and
                            ' Turnaround turn this flag on, and the index enums for the first
                            ' three show it as CheckTotalTeisei = -1.
                            .Bln_CheckTotalTeisei = True
                            ' Style_TeiseiAndSuu is written in every branch except Kashi, which
                            ' writes Style_Nothing.
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            ' The general zero-decimal flag is True for every preset that has any
                            ' check on, and False only for Sports, Galdenex, Sagawa, Seinou and
                            ' Yubin.
                            .Bln_CheckDecimalPointZero = True
                            ' Quantity zero-decimal suppression is on. Among all branches only
                            ' Hyakaten1, Hyakaten02, Kashi and Turnaround set it True.
                            .Bln_CheckSuuDecimalPointZero = True
                            ' Every zero-decimal print style in this method, for quantity and unit
                            ' price alike, is Style_NotPrint (0, XML code "0"), matching the
                            ' DecimalPointZeroStyle = 0 entries of the index enums.
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            ' Apart from the header, this False is the only field in which
                            ' Hyakaten1 differs from Hyakaten02. It is also the only branch that
                            ' has the general zero-decimal flag on but unit-price suppression off.
                            .Bln_CheckTankaDecimalPointZero = False
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            ' The automatic correction pair is off here. In every branch the value
                            ' equals its Check_ switch, and only Turnaround sets both True.
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            ' The teisei-equals-quantity switch and its value are also set
                            ' together. They are True only for Hyakaten1, Hyakaten02, Kagu and
                            ' Turnaround.
                            .Bln_Check_CheckTeiseiEqualSuu = True
                            .Bln_CheckTeiseiEqualSuu = True
                            ' The money remark switch is off, yet Int_Setting_Money_Bikou is still
                            ' written. Every branch writes SETTING_MONEY, and only Kashi and
                            ' Turnaround turn the switch on.
                            .Bln_Check_Setting_Money_Bikou = False
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                            ' The header kind has the same NSD_URIAGE_DENPYOU_HEADER_KIND type
                            ' that NSD_GroupItemInfo holds, so a group item and a preset can name
                            ' the same slip header.
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Hyakaten01
                        End With
                    ' Hyakaten02 preset: identical to Hyakaten1 except for two things. Unit-price
                    ' zero-decimal suppression is on here, and the header kind is D_Hyakaten02.
                    Case NSD_Strikethrough_DenpyouStyle.Style_Hyakaten02Info ' ITypeInfo_NSD_StrikethroughStyle_Hyakaten02
                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = True
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            .Bln_CheckSuuDecimalPointZero = True
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            ' Unit-price suppression is on, matching CheckTankaDecimalPointZero =
                            ' -1 in NSD_CalcPrint_Hyakaten02Info. This is the line that separates
                            ' this preset from Hyakaten1.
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
                    ' Kagu preset: like Hyakaten02 except that quantity zero-decimal suppression
                    ' is off, which NSD_CalcPrint_KaguInfo records as CheckSuuDecimalPointZero =
                    ' 0.
                    Case NSD_Strikethrough_DenpyouStyle.Style_KaguInfo ' ITypeInfo_NSD_StrikethroughStyle_Kagu
                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            ' Correction totals are on, as in both Hyakaten presets.
                            ' NSD_CalcPrint_KaguInfo shows this as CheckTotalTeisei = -1.
                            .Bln_CheckTotalTeisei = True
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            ' Quantity suppression is off while the general flag on the line above
                            ' stays on. Compared with Hyakaten02, this single flag plus the header
                            ' is the whole difference.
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
                    ' Kashi preset: correction totals off, quantity and unit-price suppression on,
                    ' teisei-equals-quantity off, and the money remark switch on.
                    ' NSD_CalcPrint_KashiInfo records the same flags as CheckTotalTeisei = 0,
                    ' CheckSuuDecimalPointZero = -1 and CheckTankaDecimalPointZero = -1.
                    Case NSD_Strikethrough_DenpyouStyle.Style_KashiInfo ' ITypeInfo_NSD_StrikethroughStyle_Kashi
                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            .Bln_CheckTotalTeisei = False
                            ' Kashi is the only branch that writes Style_Nothing instead of
                            ' Style_TeiseiAndSuu, and it pairs this with the correction-total flag
                            ' being off.
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_Nothing
                            .Bln_CheckDecimalPointZero = True
                            ' Quantity suppression is on here, unlike Kagu, Gyousai, TypeC and
                            ' TypeE.
                            .Bln_CheckSuuDecimalPointZero = True
                            .Int_CheckSuuDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_CheckTankaDecimalPointZero = True
                            .Int_CheckTankaDecimalPointZeroStyle = NSD_CalcPrintDecimalPointZeroStyle.Style_NotPrint
                            .Bln_Check_AutoSettingTeiseiAri = False
                            .Bln_AutoSettingTeiseiAri = False
                            ' Teisei-equals-quantity is off here, unlike the Hyakaten and Kagu
                            ' presets above.
                            .Bln_Check_CheckTeiseiEqualSuu = False
                            .Bln_CheckTeiseiEqualSuu = False
                            ' Kashi is one of the two branches, with Turnaround, that turn the
                            ' money remark switch on. The remark setting itself is still
                            ' SETTING_MONEY.
                            .Bln_Check_Setting_Money_Bikou = True
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Kashi
                        End With
                    ' Gyousai preset. Gyousai, TypeC and TypeE assign identical values to all
                    ' fifteen flag and style fields and differ only in IntCls_HeaderStyle, so a
                    ' change to one of these presets has to be repeated in the other two if they
                    ' are to stay alike. NSD_CalcPrint_GyousaiInfo records this preset as
                    ' CheckTotalTeisei = 0, CheckSuuDecimalPointZero = 0 and
                    ' CheckTankaDecimalPointZero = -1.
                    Case NSD_Strikethrough_DenpyouStyle.Style_GyousaiInfo ' ITypeInfo_NSD_StrikethroughStyle_Gyousai
                        With ClsRef_CalcPrintInfo
                            .Bln_CheckHasuu = True
                            .Int_HasuuStyle = NSD_CalcPrint_HasuuStyle.Style_4Down5Up
                            ' Correction totals are off, but Style_TeiseiAndSuu is still written.
                            ' This keeps the field from carrying a style left by a previous preset
                            ' on a reused object.
                            .Bln_CheckTotalTeisei = False
                            .Int_TotalTeiseiCalcStyle = NSD_CalcPrint_TotalTeiseiStyle.Style_TeiseiAndSuu
                            .Bln_CheckDecimalPointZero = True
                            ' Quantity suppression is off and unit-price suppression is on two
                            ' lines below. Kagu has the same pair, but with correction totals on.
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
                    ' TypeC preset: the same flags as Gyousai, with header D_Type_C.
                    Case NSD_Strikethrough_DenpyouStyle.Style_TypeCInfo ' ITypeInfo_NSD_StrikethroughStyle_TypeC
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
                    ' TypeE preset: the same flags as Gyousai and TypeC, with header D_Type_E.
                    Case NSD_Strikethrough_DenpyouStyle.Style_TypeEInfo ' ITypeInfo_NSD_StrikethroughStyle_TypeE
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
                    ' Sports preset: every Bln field is False, while the style fields still get
                    ' Style_4Down5Up, Style_TeiseiAndSuu, Style_NotPrint and SETTING_MONEY.
                    Case NSD_Strikethrough_DenpyouStyle.Style_SportsInfo ' ITypeInfo_NSD_StrikethroughStyle_Sports
                        With ClsRef_CalcPrintInfo
                            ' Sports turns every check off and uses the same values as the Galdenex,
                            ' Sagawa, Seinou and Yubin branches. Unlike them, it still assigns a
                            ' header style.
                            .Bln_CheckHasuu = False
                            ' The style values are written even though their switches are off.
                            ' After this call, none of them keeps a value from whatever preset was
                            ' applied to the object before.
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
                            ' D_Sports overwrites any earlier header kind. The four all-off
                            ' branches below leave the header untouched, so their result on a
                            ' reused object depends on the previous call.
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports
                        End With
                    ' Turnaround preset: the only branch in which all ten Bln fields are True,
                    ' including the automatic correction pair and the money remark switch.
                    Case NSD_Strikethrough_DenpyouStyle.Style_TurnaroundInfo ' ITypeInfo_NSD_StrikethroughStyle_Turnaround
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
                            ' Only here is automatic correction marking both enabled by its switch
                            ' and set to True.
                            .Bln_Check_AutoSettingTeiseiAri = True
                            .Bln_AutoSettingTeiseiAri = True
                            .Bln_Check_CheckTeiseiEqualSuu = True
                            .Bln_CheckTeiseiEqualSuu = True
                            .Bln_Check_Setting_Money_Bikou = True
                            .Int_Setting_Money_Bikou = NSDCalcPrintInfo.NSD_TEISEI_BIKOU_SETTING_NO.SETTING_MONEY
                            .IntCls_HeaderStyle = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Turnaround
                        End With
                    ' Galdenex preset: every Bln field is False and the style values are the same
                    ' as in Sports, but IntCls_HeaderStyle is not assigned. For example, if the
                    ' object last received the Kagu preset, it leaves this branch with all checks
                    ' off and the header still D_Kagu. A freshly created object keeps whatever
                    ' header NSDCalcPrintInfo starts with.
                    Case NSD_Strikethrough_DenpyouStyle.Style_GaldenexInfo ' ITypeInfo_NSD_StrikethroughStyle_Galdenex
                        With ClsRef_CalcPrintInfo
                            ' Galdenex, Sagawa, Seinou, Yubin and Sports are the only presets that
                            ' turn rounding off.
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
                    ' Sagawa preset. NSD_CalcPrint_SagawaInfo lists 0 for CheckHasuu,
                    ' CheckTotalTeisei and each zero-decimal flag, which is the integer form of
                    ' the False values set below.
                    Case NSD_Strikethrough_DenpyouStyle.Style_SagawaInfo ' ITypeInfo_NSD_StrikethroughStyle_Sagawa
                        With ClsRef_CalcPrintInfo
                            ' This branch assigns the same values as Galdenex, Seinou and Yubin,
                            ' with every check off and no header style.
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
                    ' Seinou preset, with the same assignments as Sagawa. NSD_CalcPrint_SeinouInfo
                    ' carries the same integers as NSD_CalcPrint_SagawaInfo, member for member.
                    Case NSD_Strikethrough_DenpyouStyle.Style_SeinouInfo ' ITypeInfo_NSD_StrikethroughStyle_Seinou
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
                    ' Yubin preset, the last all-off branch with no header assignment. Like
                    ' Galdenex, Sagawa and Seinou, on a reused object it keeps the previous header
                    ' kind.
                    Case NSD_Strikethrough_DenpyouStyle.Style_YubinInfo ' ITypeInfo_NSD_StrikethroughStyle_Yubin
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
                End Select
            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' お客様グループ項目情報クラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Class NSD_GroupItemInfo
            ''' <summary>
            ''' グループ名
            ''' </summary>
            ''' <remarks></remarks>
            Public StrCls_Name As String = Nothing

            ''' <summary>
            ''' 伝票ヘッダースタイル
            ''' </summary>
            ''' <remarks></remarks>
            Public IntCls_HeaderStyle As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Unknown

            ''' <summary>
            ''' Leaves StrCls_Name as Nothing and IntCls_HeaderStyle as D_Unknown, so ToString
            ''' returns Nothing for an item built this way until a name is assigned.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Copies the name and header kind into the two public fields without any check, so a
            ''' Nothing name or any header value is stored exactly as given.
            ''' </summary>
            Public Sub New(ByVal StrVal_Name As String, ByVal IntVal_HeaderStyle As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND)
                Try
                    StrCls_Name = StrVal_Name
                    IntCls_HeaderStyle = IntVal_HeaderStyle
                Catch ex As Exception

                End Try
            End Sub

            ''' <summary>
            ''' Returns the group name unchanged, so wherever the item is turned into text the name
            ''' stands for it. For an item made with the parameterless constructor and never given a
            ''' name, the result is Nothing.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return StrCls_Name
            End Function
        End Class
#End Region


#Region "数量、金額、単価　印字制御ＰＧから"


#Region "行三御用"

        ''' <summary>
        ''' 行三御用クラスの数量金額制御用印字項目Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_CalcPrint_GyousaiInfo ' ITypeInfo_Gyousai_CalcPrint_IndexInfo

            ''' <summary>
            ''' 端数フラグ
            ''' </summary>
            ''' <remarks>
            ''' 常に-1(使用する)
            ''' </remarks>
            CheckHasuu = -1 ''' ITypeInfo_CalcPrint_CheckHasuu

            ''' <summary>
            ''' 端数計算スタイル
            ''' </summary>
            ''' <remarks>デフォルト4捨5入1 </remarks>
            HasuuStyle = 1 ''' ITypeInfo_CalcPrint_HasuuStyle

            ''' <summary>
            ''' 計算時訂正入力使用フラグ
            ''' </summary>
            ''' <remarks>常に0(使用しない)</remarks>
            CheckTotalTeisei = 0 ''' ITypeInfo_CalcPrint_CheckTotalTeisei

            ''' <summary>
            ''' 計算時訂正入力使用フラグを使用しない場合の、訂正行への印字指示
            ''' </summary>
            ''' <remarks></remarks>
            TotalTeiseiCalcStyle = 1 ''' ITypeInfo_CalcPrint_TotalTeiseiCalcStyle

            ''' <summary>
            ''' 小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1(0以外は使用する)</remarks>
            CheckDecimalPointZero = -1 ' ITypeInfo_CalcPrint_CheckDecimalPointZero

            ''' <summary>
            ''' 数値　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>Hyakaten01、Hyakaten02のみ-1(0以外は使用する)
            ''' その他の場合、常に0(使用しない)</remarks>
            CheckSuuDecimalPointZero = 0 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZero

            ''' <summary>
            ''' 小数点以下すべてゼロの時値段省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckSuuDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZeroStyle

            ''' <summary>
            ''' 単価　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1(0以外は使用する)</remarks>
            CheckTankaDecimalPointZero = -1 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZero

            ''' <summary>
            ''' 単価　小数点以下すべてがゼロの時の値段省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckTankaDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZeroStyle

        End Enum


#End Region

        ''' <summary>
        ''' 計算後数量、金額、単価　印字制御ＰＧから 端数計算スタイル
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlRootAttribute("NCPH")> _
        Public Enum NSD_CalcPrint_HasuuStyle  ' ITypeInfo_NSD_CalcPrint_HasuuStyle
            ''' <summary>
            ''' 切り捨て
            ''' </summary>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlEnumAttribute("0")> _
            Style_Cut = 0

            ''' <summary>
            ''' 四捨五入する
            ''' </summary>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlEnumAttribute("1")> _
            Style_4Down5Up = 1
            ''' <summary>
            ''' 切り上げ
            ''' </summary>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlEnumAttribute("2")> _
            Style_Up = 2
            ''' <summary>
            ''' 個別設定
            ''' </summary>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlEnumAttribute("3")> _
            Style_OtherSet = 3
            ''' <summary>
            ''' 何もしない
            ''' </summary>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlEnumAttribute("4")> _
            Style_Nothing = 4

        End Enum

        ''' <summary>
        ''' 端数が0の時の印字スタイル
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_CalcPrintDecimalPointZeroStyle
            ''' <summary>
            ''' 印字しない
            ''' </summary>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlEnumAttribute("0")> _
            Style_NotPrint = 0
            ''' <summary>
            ''' 印字する
            ''' </summary>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlEnumAttribute("1")> _
            Style_Print = 1

            ''' <summary>
            ''' 何もしない
            ''' </summary>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlEnumAttribute("2")> _
            Style_Nothing = 2

        End Enum

#Region "Hyakaten01計算印字情報クラスの数量金額制御用印字項目Index"

        ''' <summary>
        ''' Hyakaten01計算印字情報クラスの数量金額制御用印字項目Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_CalcPrint_Hyakaten1Info ' ITypeInfo_Hyakaten01_CalcPrint_IndexInfo

            ''' <summary>
            ''' 端数フラグ
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckHasuu = -1 ''' ITypeInfo_CalcPrint_CheckHasuu

            ''' <summary>
            ''' 端数計算スタイル
            ''' </summary>
            ''' <remarks>デフォルト4捨5入1</remarks>
            HasuuStyle = 1 ''' ITypeInfo_CalcPrint_HasuuStyle

            ''' <summary>
            ''' 計算時訂正入力使用フラグ
            ''' </summary>
            ''' <remarks>常に-1(使用する)</remarks>
            CheckTotalTeisei = -1 ''' ITypeInfo_CalcPrint_CheckTotalTeisei

            ''' <summary>
            ''' 計算時訂正入力使用フラグを使用しない場合の、訂正行への印字指示
            ''' </summary>
            ''' <remarks></remarks>
            TotalTeiseiCalcStyle = 1 ''' ITypeInfo_CalcPrint_TotalTeiseiCalcStyle

            ''' <summary>
            ''' 小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckDecimalPointZero = -1 ''' ITypeInfo_CalcPrint_CheckDecimalPointZero

            ''' <summary>
            ''' 数値小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckSuuDecimalPointZero = -1 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZero

            ''' <summary>
            ''' 小数点以下すべてゼロの時個数省略時の印字スタイル
            ''' </summary>
            ''' <remarks></remarks>
            CheckSuuDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZeroStyle

            ''' <summary>
            ''' 単価　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks></remarks>
            CheckTankaDecimalPointZero = 0 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZero

            ''' <summary>
            ''' 単価　小数点以下すべてがゼロの時の値段省略時の印字スタイル
            ''' </summary>
            ''' <remarks></remarks>
            CheckTankaDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZeroStyle

        End Enum

#End Region

#Region "Hyakaten02計算印字情報クラスの数量金額制御用印字項目Index"

        ''' <summary>
        ''' Hyakaten02計算印字情報クラスの数量金額制御用印字項目Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_CalcPrint_Hyakaten02Info ' ITypeInfo_Hyakaten02_CalcPrint_IndexInfo

            ''' <summary>
            ''' 端数フラグ
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckHasuu = -1 ''' ITypeInfo_CalcPrint_CheckHasuu

            ''' <summary>
            ''' 端数計算スタイル
            ''' </summary>
            ''' <remarks>デフォルト4捨5入1 </remarks>
            HasuuStyle = 1 ''' ITypeInfo_CalcPrint_HasuuStyle

            ''' <summary>
            ''' 計算時訂正入力使用フラグ
            ''' </summary>
            ''' <remarks>常に-1(使用する)</remarks>
            CheckTotalTeisei = -1 ''' ITypeInfo_CalcPrint_CheckTotalTeisei

            ''' <summary>
            ''' 計算時訂正入力使用フラグを使用しない場合の、訂正行への印字指示
            ''' </summary>
            ''' <remarks></remarks>
            TotalTeiseiCalcStyle = 1 ''' ITypeInfo_CalcPrint_TotalTeiseiCalcStyle

            ''' <summary>
            ''' 小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckDecimalPointZero = -1 ' ITypeInfo_CalcPrint_CheckDecimalPointZero

            ''' <summary>
            ''' 数値小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckSuuDecimalPointZero = -1 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZero

            ''' <summary>
            ''' 小数点以下すべてゼロの時個数省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckSuuDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZeroStyle

            ''' <summary>
            ''' 単価　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckTankaDecimalPointZero = -1 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZero

            ''' <summary>
            ''' 単価　小数点以下すべてがゼロの時の値段省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckTankaDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZeroStyle

        End Enum

#End Region

#Region " 訂正行計算印字情報クラスの数量金額制御用印字項目Index"

        ''' <summary>
        ''' 訂正行計算印字情報クラスの数量金額制御用印字項目Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_CalcPrint_KaguInfo ' ITypeInfo_Kagu_CalcPrint_IndexInfo

            ''' <summary>
            ''' 端数フラグ
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckHasuu = -1 ''' ITypeInfo_CalcPrint_CheckHasuu

            ''' <summary>
            ''' 端数計算スタイル
            ''' </summary>
            ''' <remarks>デフォルト4捨5入1 </remarks>
            HasuuStyle = 1 ''' ITypeInfo_CalcPrint_HasuuStyle

            ''' <summary>
            ''' 計算時訂正入力使用フラグ
            ''' </summary>
            ''' <remarks>常に-1(使用する)</remarks>
            CheckTotalTeisei = -1 ''' ITypeInfo_CalcPrint_CheckTotalTeisei

            ''' <summary>
            ''' 計算時訂正入力使用フラグを使用しない場合の、訂正行への印字指示
            ''' </summary>
            ''' <remarks></remarks>
            TotalTeiseiCalcStyle = 1 ''' ITypeInfo_CalcPrint_TotalTeiseiCalcStyle

            ''' <summary>
            ''' 小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckDecimalPointZero = -1 ' ITypeInfo_CalcPrint_CheckDecimalPointZero

            ''' <summary>
            ''' 数値小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に0</remarks>
            CheckSuuDecimalPointZero = 0 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZero

            ''' <summary>
            ''' 小数点以下すべてゼロの時個数省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckSuuDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZeroStyle

            ''' <summary>
            ''' 単価　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckTankaDecimalPointZero = -1 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZero

            ''' <summary>
            ''' 単価　小数点以下すべてがゼロの時の値段省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckTankaDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZeroStyle

        End Enum

#End Region

#Region " 訂正行計算印字情報クラスの数量金額制御用印字項目Index"

        ''' <summary>
        ''' 訂正行計算印字情報クラスの数量金額制御用印字項目Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_CalcPrint_KashiInfo  ' ITypeInfo_Kashi_CalcPrint_IndexInfo

            ''' <summary>
            ''' 端数フラグ
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckHasuu = -1 ''' ITypeInfo_CalcPrint_CheckHasuu

            ''' <summary>
            ''' 端数計算スタイル
            ''' </summary>
            ''' <remarks>デフォルト4捨5入1 </remarks>
            HasuuStyle = 1 ''' ITypeInfo_CalcPrint_HasuuStyle

            ''' <summary>
            ''' 計算時訂正入力使用フラグ
            ''' </summary>
            ''' <remarks>常に0(使用しない)</remarks>
            CheckTotalTeisei = 0 ''' ITypeInfo_CalcPrint_CheckTotalTeisei

            ''' <summary>
            ''' 計算時訂正入力使用フラグを使用しない場合の、訂正行への印字指示
            ''' </summary>
            ''' <remarks></remarks>
            TotalTeiseiCalcStyle = 2 ''' ITypeInfo_CalcPrint_TotalTeiseiCalcStyle

            ''' <summary>
            ''' 小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckDecimalPointZero = -1 ' ITypeInfo_CalcPrint_CheckDecimalPointZero

            ''' <summary>
            ''' 数値小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckSuuDecimalPointZero = -1 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZero

            ''' <summary>
            ''' 小数点以下すべてゼロの時個数省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckSuuDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZeroStyle

            ''' <summary>
            ''' 単価　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に-1</remarks>
            CheckTankaDecimalPointZero = -1 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZero

            ''' <summary>
            ''' 単価　小数点以下すべてがゼロの時の値段省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckTankaDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZeroStyle

        End Enum

#End Region

#Region " 佐川計算印字情報クラスの数量金額制御用印字項目Index"

        ''' <summary>
        ''' 佐川計算印字情報クラスの数量金額制御用印字項目Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_CalcPrint_SagawaInfo ' ITypeInfo_Sagawa_CalcPrint_IndexInfo

            ''' <summary>
            ''' 端数フラグ
            ''' </summary>
            ''' <remarks>常に0</remarks>
            CheckHasuu = 0 ''' ITypeInfo_CalcPrint_CheckHasuu

            ''' <summary>
            ''' 端数計算スタイル
            ''' </summary>
            ''' <remarks>デフォルト4捨5入1 </remarks>
            HasuuStyle = 1 ''' ITypeInfo_CalcPrint_HasuuStyle

            ''' <summary>
            ''' 計算時訂正入力使用フラグ
            ''' </summary>
            ''' <remarks>常に0(使用しない)</remarks>
            CheckTotalTeisei = 0 ''' ITypeInfo_CalcPrint_CheckTotalTeisei

            ''' <summary>
            ''' 計算時訂正入力使用フラグを使用しない場合の、訂正行への印字指示
            ''' </summary>
            ''' <remarks></remarks>
            TotalTeiseiCalcStyle = 1 ''' ITypeInfo_CalcPrint_TotalTeiseiCalcStyle

            ''' <summary>
            ''' 小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に0</remarks>
            CheckDecimalPointZero = 0 ' ITypeInfo_CalcPrint_CheckDecimalPointZero

            ''' <summary>
            ''' 数値　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に0</remarks>
            CheckSuuDecimalPointZero = 0 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZero

            ''' <summary>
            ''' 小数点以下すべてゼロの時個数省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckSuuDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckSuuDecimalPointZeroStyle

            ''' <summary>
            ''' 単価　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に0(使用しない)</remarks>
            CheckTankaDecimalPointZero = 0 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZero

            ''' <summary>
            ''' 単価　小数点以下すべてがゼロの時の値段省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckTankaDecimalPointZeroStyle = 0 ''' ITypeInfo_CalcPrint_CheckTankaDecimalPointZeroStyle

        End Enum

#End Region

#Region " 西濃計算印字情報クラスの数量金額制御用印字項目Index"

        ''' <summary>
        ''' 西濃計算印字情報クラスの数量金額制御用印字項目Index
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_CalcPrint_SeinouInfo

            ''' <summary>
            ''' 端数フラグ
            ''' </summary>
            ''' <remarks>常に0</remarks>
            CheckHasuu = 0

            ''' <summary>
            ''' 端数計算スタイル
            ''' </summary>
            ''' <remarks>デフォルト4捨5入1 </remarks>
            HasuuStyle = 1

            ''' <summary>
            ''' 計算時訂正入力使用フラグ
            ''' </summary>
            ''' <remarks>常に0(使用しない)</remarks>
            CheckTotalTeisei = 0

            ''' <summary>
            ''' 計算時訂正入力使用フラグを使用しない場合の、訂正行への印字指示
            ''' </summary>
            ''' <remarks></remarks>
            TotalTeiseiCalcStyle = 1

            ''' <summary>
            ''' 小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に0</remarks>
            CheckDecimalPointZero = 0

            ''' <summary>
            ''' 数値　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に0</remarks>
            CheckSuuDecimalPointZero = 0

            ''' <summary>
            ''' 小数点以下すべてゼロの時個数省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckSuuDecimalPointZeroStyle = 0

            ''' <summary>
            ''' 単価　小数点以下全てが０の場合省略
            ''' </summary>
            ''' <remarks>常に0(使用しない)</remarks>
            CheckTankaDecimalPointZero = 0

            ''' <summary>
            ''' 単価　小数点以下すべてがゼロの時の値段省略時の印字スタイル
            ''' </summary>
            ''' <remarks>デフォルト0(印字しない)</remarks>
            CheckTankaDecimalPointZeroStyle = 0

        End Enum

#End Region

#End Region

    End Class

#End Region

End Class ' NSDSystemTable
