' Holds three groups of code inside the slip data class. The first is a disposable holder whose
' constructor sizes five integer arrays to one shared upper bound and whose Dispose erases them.
' The second turns one unit-price table record into display strings: the overload taking the
' record picks a field by its style index and passes that field's text to the string overload,
' which strips a leading backslash and formats the number with optional thousands grouping and a
' fixed count of decimals. The third is the enums that store conversion styles, slip kinds, input
' program styles and XML data style codes as plain integers.
Option Strict Off
Option Explicit On

Imports System
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Imports Menu.NSD_DataSearchInfo
Imports Menu.NSD_TokuisakiSearchInfo
Imports Menu.NSDDataFile.NsdDataFile
Imports Menu.NSDSystemTable.SystemTable
Imports Menu.Mdl_LowLevelFunction
Imports Menu.Mdl_ComputerFunction
Imports Menu.Mdl_CompFunc_Before
Imports Menu.Mdl_CompFunc_ShishookuData
Imports Menu.NSD_HeaderDataInfo.HeaderInfo
Imports Menu.NSD_MeisaiDataInfo
Imports Menu.NSD_HeaderDataInfo
Imports Menu.NSD_InsatuRecordInfo
Imports Menu.NSD_KaisyaInfo
Imports Menu.Mdl_ComFunc_KaisyaInfo

Partial Public Class NSD_DenpyoDataInfo
    '------------------------------------------------------------------------------------
    '   伝票スタイル情報
    '   
    '------------------------------------------------------------------------------------
    Partial Public Class NSD_DenpyouStyleInfo
        Implements IDisposable

        ''伝票ヘッダー側　排他キー(インプットファイル)

        ''伝票の種類
        ''再発行スタイル
        ''使用ヘッダーファイルNo
        ''使用明細ファイルNo
        '------------------------------------------------------------------------------------
        '   初期化
        '------------------------------------------------------------------------------------
        Public Sub New(ByVal IntVal_DimCount As Integer)
            ' ReDim takes IntVal_DimCount as the upper bound, not the length, so each of the five
            ' arrays gets IntVal_DimCount + 1 elements (14 gives indexes 0 to 14). All five share
            ' this bound, so one index addresses the same slot in every array. Any exception is
            ' swallowed, and the object is still constructed.
            Try
                ReDim Int_ExclusiveDenpyouLargeKindNo(IntVal_DimCount)
                ReDim Int_DenpyouHeaderKind(IntVal_DimCount)
                ReDim Int_DenpyouSaikenStyle(IntVal_DimCount)
                ReDim Int_Denpyou_HeaderFileNo(IntVal_DimCount)
                ReDim Int_Denpyou_MeisaiFileNo(IntVal_DimCount)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Erase sets each array variable to Nothing. Any later indexing of these arrays on this
        ''' instance raises an exception, so they must not be read after Dispose.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                Erase Int_ExclusiveDenpyouLargeKindNo
                Erase Int_DenpyouHeaderKind
                Erase Int_DenpyouSaikenStyle
                Erase Int_Denpyou_HeaderFileNo
                Erase Int_Denpyou_MeisaiFileNo
            Catch ex As Exception

            End Try
        End Sub

        '伝票情報を設定するファイルを合ファイルに変更するので不要…
        Public Function Set_InitDimNo() As Boolean
            ' No state is changed, and the value returned is False on every call.
            Dim BlnRtn As Boolean = False
            Return (BlnRtn)
        End Function

    End Class

    '------------------------------------------------------------------------------------
    '   単価文字情報
    '------------------------------------------------------------------------------------
    Public Class NSD_TankaInfo
        ''' <summary>
        ''' 単価文字
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum NSD_TANAKA_STYLE
            ''' <summary>
            ''' Index 0 is the cost-price flag and 1 to 5 are the cost prices. Each price group n (1
            ''' to 5) then takes three slots from 6 + 3 × (n − 1): price, then Irisuu, then
            ''' TankaIrisuu. For example, Index_TankaIrisuu4 = 6 + 9 + 2 = 17. Tax kind is 21 and
            ''' rate is 22.
            ''' </summary>
            Index_GenkaTankaIsOk = 0
            Index_GenkaTanka1 = 1
            Index_GenkaTanka2 = 2
            Index_GenkaTanka3 = 3
            Index_GenkaTanka4 = 4
            Index_GenkaTanka5 = 5

            Index_Tanka1 = 6
            Index_Irisuu1 = 7
            Index_TankaIrisuu1 = 8

            Index_Tanka2 = 9
            Index_Irisuu2 = 10
            Index_TankaIrisuu2 = 11

            Index_Tanka3 = 12
            Index_Irisuu3 = 13
            Index_TankaIrisuu3 = 14

            Index_Tanka4 = 15
            Index_Irisuu4 = 16
            Index_TankaIrisuu4 = 17

            Index_Tanka5 = 18
            Index_Irisuu5 = 19
            Index_TankaIrisuu5 = 20

            Index_TaxKind = 21
            Index_Rate = 22
        End Enum


        ''' <summary>
        ''' 単価文字情報
        ''' </summary>
        ''' <param name="ClsVal_Data">単価情報</param>
        ''' <param name="IntVal_Style"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTankaString(ByVal ClsVal_Data As NSDSystemTable.NSDTbl_Tanka, ByVal IntVal_Style As NSD_TANAKA_STYLE, Optional BlnVal_GenTankaCheckNothing As Boolean = False) As String
            ' StrRtn stays Nothing when the style matches no Case, when a cost price is blocked by
            ' the flag check, or when ClsVal_Data is Nothing (the NullReferenceException is
            ' caught). Callers must therefore handle a Nothing result.
            Dim StrRtn As String = Nothing
            Try
                Select Case (IntVal_Style)
                    Case NSD_TANAKA_STYLE.Index_GenkaTankaIsOk
                        ' The flag is shown as a word ("有り" or "無し"), not a number.
                        If (ClsVal_Data.Bln_GenkaTanka = True) Then
                            StrRtn = "有り"
                        Else
                            StrRtn = "無し"
                        End If

                    Case NSD_TANAKA_STYLE.Index_GenkaTanka1
                        ' When BlnVal_GenTankaCheckNothing is False, the flag is ignored and the
                        ' stored cost price is formatted anyway. When it is True, a False
                        ' Bln_GenkaTanka leaves the result Nothing instead of a price. Cases 2 to
                        ' 5 repeat this gate for their own fields.
                        Dim BlnWork_TankanDataSetedCheck1 As Boolean = True
                        If (BlnVal_GenTankaCheckNothing = True) Then
                            BlnWork_TankanDataSetedCheck1 = ClsVal_Data.Bln_GenkaTanka
                        End If

                        If (BlnWork_TankanDataSetedCheck1 = True) Then
                            ' Cost prices use thousands grouping and 2 decimals, with
                            ' BlnVal_NullZero False, so an empty or non-numeric field gives
                            ' Nothing rather than "0.00". For example, "1234.5" becomes
                            ' "1,234.50".
                            StrRtn = GetTankaString(ClsVal_Data.Str_GenkaTanka1, True, 2, False)
                        End If

                    Case NSD_TANAKA_STYLE.Index_GenkaTanka2
                        Dim BlnWork_TankanDataSetedCheck2 As Boolean = True
                        If (BlnVal_GenTankaCheckNothing = True) Then
                            BlnWork_TankanDataSetedCheck2 = ClsVal_Data.Bln_GenkaTanka
                        End If

                        If (BlnWork_TankanDataSetedCheck2 = True) Then
                            StrRtn = GetTankaString(ClsVal_Data.Str_GenkaTanka2, True, 2, False)
                        End If

                    Case NSD_TANAKA_STYLE.Index_GenkaTanka3
                        Dim BlnWork_TankanDataSetedCheck3 As Boolean = True
                        If (BlnVal_GenTankaCheckNothing = True) Then
                            BlnWork_TankanDataSetedCheck3 = ClsVal_Data.Bln_GenkaTanka
                        End If

                        If (BlnWork_TankanDataSetedCheck3 = True) Then
                            StrRtn = GetTankaString(ClsVal_Data.Str_GenkaTanka3, True, 2, False)
                        End If

                    Case NSD_TANAKA_STYLE.Index_GenkaTanka4
                        Dim BlnWork_TankanDataSetedCheck4 As Boolean = True
                        If (BlnVal_GenTankaCheckNothing = True) Then
                            BlnWork_TankanDataSetedCheck4 = ClsVal_Data.Bln_GenkaTanka
                        End If

                        If (BlnWork_TankanDataSetedCheck4 = True) Then
                            StrRtn = GetTankaString(ClsVal_Data.Str_GenkaTanka4, True, 2, False)
                        End If

                    Case NSD_TANAKA_STYLE.Index_GenkaTanka5
                        Dim BlnWork_TankanDataSetedCheck5 As Boolean = True
                        If (BlnVal_GenTankaCheckNothing = True) Then
                            BlnWork_TankanDataSetedCheck5 = ClsVal_Data.Bln_GenkaTanka
                        End If

                        If (BlnWork_TankanDataSetedCheck5 = True) Then
                            StrRtn = GetTankaString(ClsVal_Data.Str_GenkaTanka5, True, 2, False)
                        End If

                    Case NSD_TANAKA_STYLE.Index_Tanka1
                        ' Prices are formatted with 2 decimals, while Irisuu and TankaIrisuu use
                        ' 0. So "1234.5" as a price gives "1,234.50", but "1234.5" as Irisuu
                        ' rounds to "1,235". None of these fields is gated by the cost-price flag.
                        StrRtn = GetTankaString(ClsVal_Data.Str_Tanka1, True, 2, False)
                    Case NSD_TANAKA_STYLE.Index_Irisuu1
                        StrRtn = GetTankaString(ClsVal_Data.Str_Irisuu1, True, 0, False)
                    Case NSD_TANAKA_STYLE.Index_TankaIrisuu1
                        StrRtn = GetTankaString(ClsVal_Data.Str_TankaIrisuu1, True, 0, False)

                    Case NSD_TANAKA_STYLE.Index_Tanka2
                        StrRtn = GetTankaString(ClsVal_Data.Str_Tanka2, True, 2, False)
                    Case NSD_TANAKA_STYLE.Index_Irisuu2
                        StrRtn = GetTankaString(ClsVal_Data.Str_Irisuu2, True, 0, False)
                    Case NSD_TANAKA_STYLE.Index_TankaIrisuu2
                        StrRtn = GetTankaString(ClsVal_Data.Str_TankaIrisuu2, True, 0, False)

                    Case NSD_TANAKA_STYLE.Index_Tanka3
                        StrRtn = GetTankaString(ClsVal_Data.Str_Tanka3, True, 2, False)
                    Case NSD_TANAKA_STYLE.Index_Irisuu3
                        StrRtn = GetTankaString(ClsVal_Data.Str_Irisuu3, True, 0, False)
                    Case NSD_TANAKA_STYLE.Index_TankaIrisuu3
                        StrRtn = GetTankaString(ClsVal_Data.Str_TankaIrisuu3, True, 0, False)

                    Case NSD_TANAKA_STYLE.Index_Tanka4
                        StrRtn = GetTankaString(ClsVal_Data.Str_Tanka4, True, 2, False)
                    Case NSD_TANAKA_STYLE.Index_Irisuu4
                        StrRtn = GetTankaString(ClsVal_Data.Str_Irisuu4, True, 0, False)
                    Case NSD_TANAKA_STYLE.Index_TankaIrisuu4
                        StrRtn = GetTankaString(ClsVal_Data.Str_TankaIrisuu4, True, 0, False)

                    Case NSD_TANAKA_STYLE.Index_Tanka5
                        StrRtn = GetTankaString(ClsVal_Data.Str_Tanka5, True, 2, False)
                    Case NSD_TANAKA_STYLE.Index_Irisuu5
                        StrRtn = GetTankaString(ClsVal_Data.Str_Irisuu5, True, 0, False)
                    Case NSD_TANAKA_STYLE.Index_TankaIrisuu5
                        StrRtn = GetTankaString(ClsVal_Data.Str_TankaIrisuu5, True, 0, False)

                    Case NSD_TANAKA_STYLE.Index_TaxKind
                        ' Only the exact text "1" maps to "税抜". Every other value, including
                        ' Nothing, empty or any other digit, maps to "税込".
                        Select Case (ClsVal_Data.Str_TaxKind)
                            Case "1"
                                StrRtn = "税抜"
                            Case Else
                                StrRtn = "税込"
                        End Select
                    Case NSD_TANAKA_STYLE.Index_Rate
                        ' The rate uses 0 decimals, so a fractional rate is rounded for display,
                        ' for example "7.6" becomes "8".
                        StrRtn = GetTankaString(ClsVal_Data.Str_Rate, True, 0, False)

                End Select

            Catch ex As Exception

            End Try
            Return (StrRtn)
        End Function

        ''' <summary>
        ''' 単価文字取得
        ''' </summary>
        ''' <param name="StrVal_Value"></param>
        ''' <param name="BlnVal_Kanma"></param>
        ''' <param name="IntVal_DecimalCount"></param>
        ''' <param name="BlnVal_NullZero"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTankaString(ByVal StrVal_Value As String,
                                       ByVal BlnVal_Kanma As Boolean,
                                       ByVal IntVal_DecimalCount As Integer,
                                       Optional ByVal BlnVal_NullZero As Boolean = False) As String
            ' Formats a numeric string for display. It strips one leading backslash, then either
            ' formats the parsed Decimal with a custom pattern or handles empty or non-numeric
            ' input through BlnVal_NullZero. Any exception returns Nothing.
            Dim StrRtn As String = Nothing
            Try

                Dim StrWork_Value As String = CloneStringValue(StrVal_Value)
                ' Only one leading backslash is removed, so "\1,200" becomes "1,200" and parses,
                ' while "\\5" keeps "\5" and fails IsNumeric. A string of just "\" becomes empty
                ' and falls into the empty branch below.
                If (String.IsNullOrEmpty(StrWork_Value) = False) AndAlso
                    (StrWork_Value.StartsWith("\")) Then

                    StrWork_Value = StrWork_Value.Substring(1)

                End If

                ' IsNumeric accepts grouped text such as "1,200", and Convert.ToDecimal parses it
                ' too. The early check keeps text like "abc" out of the conversion.
                If (String.IsNullOrEmpty(StrWork_Value) = True) OrElse
                    (IsNumeric(StrWork_Value) = False) Then
                    ' With BlnVal_NullZero False, empty or non-numeric input returns Nothing. With
                    ' True it returns a zero that has the requested decimals, e.g. 2 gives "0.00"
                    ' and 0 gives "0".
                    If (BlnVal_NullZero = True) Then
                        StrRtn = "0"
                        If (0 < IntVal_DecimalCount) Then
                            ' The decimal zeros come from a 15-character string, so
                            ' IntVal_DecimalCount is limited to 15. A larger count makes Substring
                            ' throw, and the catch returns Nothing. The same limit applies to the
                            ' format pattern below.
                            StrRtn = StrRtn & "." & "000000000000000".Substring(0, IntVal_DecimalCount)
                        End If
                    End If
                Else
                    ' A value outside the Decimal range throws here and is caught, so the result
                    ' is Nothing.
                    Dim DecWork_Value As Decimal = Convert.ToDecimal(StrWork_Value)
                    ' "#,#" inserts group separators, and "#" does not. With 2 decimals,
                    ' 1234567.891 gives "1,234,567.89" under "#,#.00" and "1234567.89" under
                    ' "#.00". Excess decimals are rounded, not cut off.
                    Dim StrWork_OutStyle As String = "#,#"
                    If (BlnVal_Kanma = False) Then
                        StrWork_OutStyle = "#"
                    End If

                    If (0 < IntVal_DecimalCount) Then
                        StrWork_OutStyle = StrWork_OutStyle & "." & "000000000000000".Substring(0, IntVal_DecimalCount)
                    End If

                    ' Because # digits are optional, a value of zero formats as "" with 0 decimals
                    ' and ".00" with 2. In the same way, 0.5 formats as ".50", with no leading
                    ' zero.
                    StrRtn = DecWork_Value.ToString(StrWork_OutStyle)
                End If

            Catch ex As Exception

            End Try
            Return (StrRtn)
        End Function

    End Class

    ''' <summary>
    ''' MaxIndex shares the value 4 with Type_Fotter, so it marks the top of the range 0 to 4.
    ''' Converting the number 4 back to a name may yield either member.
    ''' </summary>
    Public Enum NSDReadData_Type
        Type_HeaderMeisaiEqual = 0      'ヘッダー明細同一（csv用）
        Type_HeaderFooter = 1           'ヘッダーフッター（仮）
        Type_Header = 2                 'ヘッダー
        Type_Meisai = 3                 '明細
        Type_Fotter = 4                 'フッター（未使用）
        MaxIndex = 4
    End Enum

    ''' <summary>
    ''' Each customer conversion enum starts at Style_NotGet = 0, with the plain styles numbered
    ''' before their Torikomi counterparts. The stored integers are what matter, so renumbering a
    ''' member changes how existing settings are read.
    ''' </summary>
    Public Enum NSD_CONVERT_CUSTOMER_Gyousai
        Style_NotGet = 0        ''取得しない
        Style_TName = 1         ''得意先名 
        Style_TName_Torikomi = 2    ''得意先名（取込）
    End Enum

    Public Enum NSD_CONVERT_CUSTOMER_Kagu
        Style_NotGet = 0        ''取得しない
        Style_TName = 1         ''得意先名 
        Style_TName_Torikomi = 2    ''得意先名（取込）
    End Enum

    Public Enum NSD_CONVERT_CUSTOMER_Hyakaten01
        Style_NotGet = 0            ''取得しない
        Style_HyakatenCode = 1      ''百花点コード 
        Style_MiseBetu = 2          ''店舗別
        Style_HyakatenCode_Torikomi = 3     ''百貨店コード(取込)
        Style_MiseBetu_Torikomi = 4         ''店舗別(取込)
    End Enum

    ''' <summary>
    ''' Style_HyakatenCode and Style_MiseCode both equal 2, so a stored 2 cannot tell them apart and
    ''' reads back as a single name. The Torikomi members continue from 3 to 5.
    ''' </summary>
    Public Enum NSD_CONVERT_CUSTOMER_Hyakaten02
        Style_NotGet = 0            ''取得しない
        Style_IDCode = 1            ''IDコード 
        Style_HyakatenCode = 2      ''百花点コード 
        Style_MiseCode = 2          ''店舗CD(取込)
        Style_IDCode_Torikomi = 3   ''IDコード(取込) 
        Style_HyakatenCode_Torikomi = 4     ''百貨店コード(取込)
        Style_MiseCode_Torikomi = 5         ''店舗CD(取込)
    End Enum

    ''' <summary>
    ''' No member has the value 1; the only non-zero style is Style_ECode_Torikomi = 2. A stored 1
    ''' converts to an enum value that has no name.
    ''' </summary>
    Public Enum NSD_CONVERT_CUSTOMER_Kashi
        Style_NotGet = 0            ''取得しない
        Style_ECode_Torikomi = 2   ''E-CODE(取込)
    End Enum

    Public Enum NSD_CONVERT_CUSTOMER_Sports
        Style_NotGet = 0        ''取得しない
        Style_TName = 1         ''得意先名 
        Style_TName_Torikomi = 2    ''得意先名（取込）
    End Enum

    Public Enum NSD_CONVERT_CUSTOMER_Turnaround
        Style_NotGet = 0        ''取得しない
        Style_MiseCode = 1      ''店コード
        Style_MiseCode_Torikomi = 2  '店コード(取込)
    End Enum

    Public Enum NSD_CONVERT_CUSTOMER_TypeC
        Style_NotGet = 0
        Style_TName = 1
        Style_TName_Torikomi = 2
    End Enum

    ''' <summary>
    ''' The two plain styles take 1 and 2, and their Torikomi forms take 3 and 4 in the same order.
    ''' </summary>
    Public Enum NSD_CONVERT_CUSTOMER_TypeE
        Style_NotGet = 0
        Style_TName = 1
        Style_OderCode = 2
        Style_TName_Torikomi = 3
        Style_OderCode_Torikomi = 4
    End Enum

    Public Enum NSD_CONVERT_GOODS_Gyousai
        Style_NotGet = 0
        Style_HinName = 1
        Style_HinName_Torikomi = 2
    End Enum

    ''' <summary>
    ''' The goods conversion enums follow the customer pattern: Style_NotGet is 0, then the plain
    ''' styles, then the Torikomi forms in matching order. For example, Style_Kikaku is 2 and
    ''' Style_Kikaku_Torikomi is 4.
    ''' </summary>
    Public Enum NSD_CONVERT_GOODS_Kagu
        Style_NotGet = 0        ''取得しない
        Style_HinName = 1       ''品名 
        Style_Kikaku = 2        ''規格
        Style_HinName_Torikomi = 3     ''品名(取込)
        Style_Kikaku_Torikomi = 4        ''規格(取込)
    End Enum

    Public Enum NSD_CONVERT_GOODS_Hyakaten01
        Style_NotGet = 0
        Style_HinName = 1
        Style_A = 2
        Style_HinName_Torikomi = 3
        Style_A_Torikomi = 4
    End Enum

    Public Enum NSD_CONVERT_GOODS_Hyakaten02
        Style_NotGet = 0
        Style_HinName = 1
        Style_SyouhinCode = 2
        Style_HinName_Torikomi = 3
        Style_SyouhinCode_Torikomi = 4
    End Enum

    Public Enum NSD_CONVERT_GOODS_Kashi
        Style_NotGet = 0        ''取得しない
        Style_HinName = 1       ''品名 
        Style_CommonCode = 2    ''共通ｺｰﾄﾞ
        Style_HinName_Torikomi = 3     ''品名(取込)
        Style_CommonCode_Torikomi = 4 'データ無し
    End Enum

    Public Enum NSD_CONVERT_GOODS_Sports
        Style_NotGet = 0        ''取得しない
        Style_HinName = 1       ''品名 
        Style_HinBan = 2    ''品番
        Style_HinName_Torikomi = 3     ''品名(取込)
        Style_HinBan_Torikomi = 4 'データ無し
    End Enum

    ''' <summary>
    ''' Values 0 to 6 follow the plain-then-Torikomi order (3 plain, 3 Torikomi). The four
    ''' GoodsCode1 and GoodsCode2 members are then numbered from 7 to 10, outside that pairing.
    ''' </summary>
    Public Enum NSD_CONVERT_GOODS_Turnaround
        Style_NotGet = 0            ''取得しない
        Style_HinName = 1           ''品名 
        Style_Kikaku = 2            ''規格
        Style_GoodsCode = 3 '' バーコード②
        Style_HinName_Torikomi = 4         ''品名(取込)
        Style_Kikaku_Torikomi = 5             ''規格(取込)
        Style_GoodsCode_Torikomi = 6 '' バーコード②(取込)
        Style_GoodsCode1_GoodsCode = 7
        Style_GoodsCode2_GoodsCode = 8
        Style_GoodsCode1_Torikomi = 9
        Style_GoodsCode2_Torikomi = 10
    End Enum

    Public Enum NSD_CONVERT_GOODS_TypeC
        Style_NotGet = 0            ''取得しない
        Style_HinName = 1           ''品名 
        Style_HinName_Torikomi = 2
    End Enum

    Public Enum NSD_CONVERT_GOODS_TypeE
        Style_NotGet = 0            ''取得しない
        Style_SyouhinCode = 1           ''商品コード 
        Style_SyouhinName = 2           ''商品名(仮)
        Style_Kataban = 3           ''型番
        Style_SyouhinCode_Torikomi = 4 '商品コード(取込) 
        Style_SyouhinName_Torikomi = 5       ''商品名(取込)
        Style_Kataban_Torikomi = 6          ''型番(取込)
    End Enum

    ''' <summary>
    ''' XmlType sets the type name written by XmlSerializer, and each XmlEnum makes a member
    ''' serialize as its number in text. Stored XML therefore holds codes such as "200", not member
    ''' names. Members can be renamed freely, but changing an XmlEnum string or value stops existing
    ''' XML from reading back.
    ''' </summary>
    <XmlType("E_NSD_DDI_D_D_S")>
    Public Enum NSD_DENPYOU_DATA_STYLE
        ''' <summary>
        ''' Codes are grouped in ranges: 10 to 19 names, 30 to 39 addresses, 60, 70 and 80 for
        ''' phone, fax and postal code, 100 to 120 dates, 150 to 169 and 180 to 188 numbers, 200 to
        ''' 226 money, and 240 to 266 unit prices. The gaps between ranges have no member.
        ''' </summary>
        <XmlEnum("0")> DATA_STRING = 0
        <XmlEnum("10")> DATA_NAME_ALL = 10
        <XmlEnum("11")> DATA_NAME = 11
        <XmlEnum("12")> DATA_NAME_1 = 12
        <XmlEnum("13")> DATA_NAME_2 = 13
        <XmlEnum("14")> DATA_NAME_3 = 14
        <XmlEnum("15")> DATA_NAME_4 = 15
        <XmlEnum("16")> DATA_NAME_5 = 16
        <XmlEnum("17")> DATA_NAME_6 = 17
        <XmlEnum("18")> DATA_NAME_7 = 18
        <XmlEnum("19")> DATA_NAME_8 = 19
        <XmlEnum("30")> DATA_ADDRESS_ALL = 30
        <XmlEnum("31")> DATA_ADDRESS = 31
        <XmlEnum("32")> DATA_ADDRESS_1 = 32
        <XmlEnum("33")> DATA_ADDRESS_2 = 33
        <XmlEnum("34")> DATA_ADDRESS_3 = 34
        <XmlEnum("35")> DATA_ADDRESS_4 = 35
        <XmlEnum("36")> DATA_ADDRESS_5 = 36
        <XmlEnum("37")> DATA_ADDRESS_6 = 37
        <XmlEnum("38")> DATA_ADDRESS_7 = 38
        <XmlEnum("39")> DATA_ADDRESS_8 = 39
        <XmlEnum("60")> DATA_TEL = 60
        <XmlEnum("70")> DATA_FAX = 70
        <XmlEnum("80")> DATA_ZIP = 80
        <XmlEnum("100")> DATA_YYYYMMDD = 100
        <XmlEnum("101")> DATA_YYMMDD = 101
        <XmlEnum("110")> DATA_MMDD = 110
        <XmlEnum("115")> DATA_Month = 115
        <XmlEnum("120")> DATA_Day = 120
        <XmlEnum("150")> DATA_NO_1 = 150
        <XmlEnum("151")> DATA_NO_2 = 151
        <XmlEnum("152")> DATA_NO_3 = 152
        <XmlEnum("153")> DATA_NO_4 = 153
        <XmlEnum("154")> DATA_NO_5 = 154
        <XmlEnum("155")> DATA_NO_6 = 155
        <XmlEnum("156")> DATA_NO_7 = 156
        <XmlEnum("157")> DATA_NO_8 = 157
        <XmlEnum("158")> DATA_NO_9 = 158
        <XmlEnum("159")> DATA_NO_10 = 159
        <XmlEnum("160")> DATA_NO_11 = 160
        <XmlEnum("161")> DATA_NO_12 = 161
        <XmlEnum("162")> DATA_NO_13 = 162
        <XmlEnum("163")> DATA_NO_14 = 163
        <XmlEnum("164")> DATA_NO_15 = 164
        <XmlEnum("165")> DATA_NO_16 = 165
        <XmlEnum("166")> DATA_NO_17 = 166
        <XmlEnum("167")> DATA_NO_18 = 167
        <XmlEnum("168")> DATA_NO_19 = 168
        <XmlEnum("169")> DATA_NO_20 = 169
        <XmlEnum("180")> DATA_NO_C_4 = 180
        <XmlEnum("181")> DATA_NO_C_5 = 181
        <XmlEnum("182")> DATA_NO_C_6 = 182
        <XmlEnum("183")> DATA_NO_C_7 = 183
        <XmlEnum("184")> DATA_NO_C_8 = 184
        <XmlEnum("185")> DATA_NO_C_9 = 185
        <XmlEnum("186")> DATA_NO_C_10 = 186
        <XmlEnum("187")> DATA_NO_C_11 = 187
        <XmlEnum("188")> DATA_NO_C_12 = 188
        <XmlEnum("200")> DATA_MONEY_2 = 200
        <XmlEnum("201")> DATA_MONEY_3 = 201
        <XmlEnum("202")> DATA_MONEY_4 = 202
        <XmlEnum("203")> DATA_MONEY_5 = 203
        <XmlEnum("204")> DATA_MONEY_6 = 204
        <XmlEnum("205")> DATA_MONEY_7 = 205
        <XmlEnum("206")> DATA_MONEY_8 = 206
        <XmlEnum("207")> DATA_MONEY_9 = 207
        <XmlEnum("208")> DATA_MONEY_10 = 208
        <XmlEnum("220")> DATA_MONEY_C_4 = 220
        <XmlEnum("221")> DATA_MONEY_C_5 = 221
        <XmlEnum("222")> DATA_MONEY_C_6 = 222
        <XmlEnum("223")> DATA_MONEY_C_7 = 223
        <XmlEnum("224")> DATA_MONEY_C_8 = 224
        <XmlEnum("225")> DATA_MONEY_C_9 = 225
        <XmlEnum("226")> DATA_MONEY_C_10 = 226
        <XmlEnum("240")> DATA_UnitPrice_2 = 240
        <XmlEnum("241")> DATA_UnitPrice_3 = 241
        <XmlEnum("242")> DATA_UnitPrice_4 = 242
        <XmlEnum("243")> DATA_UnitPrice_5 = 243
        <XmlEnum("244")> DATA_UnitPrice_6 = 244
        <XmlEnum("245")> DATA_UnitPrice_7 = 245
        <XmlEnum("246")> DATA_UnitPrice_8 = 246
        <XmlEnum("247")> DATA_UnitPrice_9 = 247
        <XmlEnum("248")> DATA_UnitPrice_10 = 248
        <XmlEnum("260")> DATA_UnitPrice_C_4 = 260
        <XmlEnum("261")> DATA_UnitPrice_C_5 = 261
        <XmlEnum("262")> DATA_UnitPrice_C_6 = 262
        <XmlEnum("263")> DATA_UnitPrice_C_7 = 263
        <XmlEnum("264")> DATA_UnitPrice_C_8 = 264
        <XmlEnum("265")> DATA_UnitPrice_C_9 = 265
        <XmlEnum("266")> DATA_UnitPrice_C_10 = 266
    End Enum

    ''' <summary>
    ''' MIN_Index and MAX_Index have no XmlEnum and share the values 0 and 13 with D_NyuukinDenpyou
    ''' and D_Yupack. The range MIN_Index to MAX_Index therefore covers 14 kinds and leaves out
    ''' D_Unknown = -1.
    ''' </summary>
    Public Enum NSD_DENPYOU_HEADER_KIND
        <XmlEnum("-1")> D_Unknown = -1
        <XmlEnum("0")> D_NyuukinDenpyou = 0
        <XmlEnum("1")> D_Hyakaten01 = 1
        <XmlEnum("2")> D_Hyakaten02 = 2
        <XmlEnum("3")> D_Kagu = 3
        <XmlEnum("4")> D_Kashi = 4
        <XmlEnum("5")> D_Gyousai = 5
        <XmlEnum("6")> D_Type_C = 6
        <XmlEnum("7")> D_Type_E = 7
        <XmlEnum("8")> D_Sports = 8
        <XmlEnum("9")> D_Turnaround = 9
        <XmlEnum("10")> D_Galdenex = 10
        <XmlEnum("11")> D_Sagawa = 11
        <XmlEnum("12")> D_Seinou = 12
        <XmlEnum("13")> D_Yupack = 13
        MIN_Index = 0
        MAX_Index = 13
    End Enum

    Public Enum NSD_DENPYOU_INPUT_PG_STYLE
        ''' <summary>
        ''' STYLE_Std_Uriage is defined as STYLE_Nyukin, so both names are the value 0 and cannot be
        ''' told apart once stored.
        ''' </summary>
        STYLE_Nyukin = 0
        STYLE_Std_Uriage = STYLE_Nyukin
        STYLE_Hyakaten01 = 1
        STYLE_Hyakaten02 = 2
        STYLE_Kagu = 3
        STYLE_Kashi = 4
        STYLE_Gyousai = 5
        STYLE_TypeC = 6
        STYLE_TypeE = 7
        STYLE_Sport = 8
        STYLE_Turnaround = 9
        ''' <summary>
        ''' Values 0 to 9 match NSD_DENPYOU_HEADER_KIND. From the carriers on they are one higher
        ''' (Galdenex is 10 there and 11 here, and 10 is unused here), so converting between the two
        ''' enums by casting is only valid up to 9.
        ''' </summary>
        STYLE_Galdenex = 11
        STYLE_Sagawa = 12
        STYLE_Seinou = 13
        STYLE_Yubin = 14
    End Enum

    ''' <summary>
    ''' Both check-mark enums have only the values 0 and 1, so any other stored integer matches no
    ''' member.
    ''' </summary>
    Public Enum NSD_CONVERT_DATAGET_CHECKMARK_STYLE
        Style_NotCheck = 0
        Style_Check = 1
    End Enum

    ''' <summary>
    ''' Style_SelectMark is 0 and Style_JisyaDenpyouNo is 1. These are the only two values defined.
    ''' </summary>
    Public Enum NSD_CONVERT_DATAGET_CHECKMARK_CSV_MARKSTYLE
        Style_SelectMark = 0
        Style_JisyaDenpyouNo = 1
    End Enum

End Class
