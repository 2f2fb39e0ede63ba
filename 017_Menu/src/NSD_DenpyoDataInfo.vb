' Turns numeric slip-style codes into Japanese display names, optionally prefixed with a group
' name such as the department store or a carrier. GetDenpyouName is the core lookup. It builds one
' name from a group prefix and a style-specific suffix, and reports a larger kind name through a
' ByRef argument. GetDenpyouExclusiveName calls it repeatedly to build the list of style names for
' one header kind, while GetDenpyouInputPgName separately maps a journal style and an
' input-program style to an input screen title. Every method swallows exceptions and returns
' whatever it had built, so callers get Nothing or a partial list instead of an error; Option
' Strict Off is what lets the loops and the Case 0 test mix enum values with plain integer
' literals.
Option Strict Off
Option Explicit On

Partial Public Class NSD_DenpyoDataInfo

    '''*****************************************************************************************************************
    ''' <summary>
    ''' 伝票名称の設定処理(TYPE別)
    ''' </summary>
    ''' <param name="IntVal_No"></param>
    ''' <param name="StrRef_DenpyouKind"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    '''*****************************************************************************************************************
    Public Function GetDenpyouName(ByVal IntVal_No As NSD_EXCLUSIVE_DENPYOU_STYLE_NO, ByVal IntVal_LargeNo As NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO, ByRef StrRef_DenpyouKind As String, Optional ByVal ByVal_LargeNameAdd As Boolean = False) As String

        ' Starts as Nothing because VB's & treats Nothing as an empty string. When no prefix is
        ' added, the suffix step below yields just the suffix. When neither step matches, the
        ' function returns Nothing rather than an empty string. Example: D_Sports1 with
        ' ByVal_LargeNameAdd False gives "1型"; with True it gives "スポーツ用品 1型".
        Dim Str_ReturnName As String = Nothing

        ' The empty Catch at the end means no exception escapes this method; the caller only ever
        ' sees the returned string and the ByRef kind.
        Try
            ' Cleared first so the caller never sees a kind name left over from an earlier call.
            ' It is filled again only at the end, when a name was produced, and stays Nothing if
            ' an exception occurs before that.
            StrRef_DenpyouKind = Nothing

            ' The group prefix is added only on request, and each prefix ends in a space that
            ' separates it from the suffix appended by the second Select. Styles not listed in any
            ' group here, such as D_Kagu, D_Kashi, D_OtodokeList_01 or the manifest styles, get no
            ' prefix even when the flag is True.
            If (ByVal_LargeNameAdd = True) Then
                Select Case IntVal_No
                    '//百貨店の場合
                    Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_6Line _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_6Line _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_6Line _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Tegaki6Line _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Type2

                        Str_ReturnName = "百貨店 "
                        '//スポーツ用品の場合
                    Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports2

                        Str_ReturnName = "スポーツ用品 "
                        '//ターンアラウンド用の場合
                    Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_2 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type_1 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki_1 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_3 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_4

                        Str_ReturnName = "ターンアラウンド用 "
                        '//ヤマトの場合
                    Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_01 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_02 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_03 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_04 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_05 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_06 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_07 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_08 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_09 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_10


                        ' Only D_Galdenex_01 to _04 have suffixes in the second Select, so _05 to
                        ' _10 come back as just "ヤマト運輸 " with the flag on and as Nothing with it
                        ' off.
                        Str_ReturnName = "ヤマト運輸 "
                        '//佐川の場合
                    Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_01 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_02 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_03 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_04 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_05 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_06 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_07 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_08 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_09 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_10


                        ' Only D_Sagawa_01 to _06 have suffixes below; _07 to _10 give the prefix
                        ' alone with the flag on and Nothing with it off.
                        Str_ReturnName = "佐川急便 "
                        '//西濃運輸の場合
                    Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_01 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_02 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_03 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_04 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_05 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_06 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_07 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_08 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_09 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_10


                        ' Suffixes exist for D_Seinou_01 to _07 only; _08 to _10 give the prefix
                        ' alone or Nothing, depending on the flag.
                        Str_ReturnName = "西濃運輸 "
                        '//Yupackの場合
                    Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_01 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_02 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_03 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_04 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_05 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_06 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_07 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_08 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_09 _
                    , NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_10


                        ' Only D_Yupack_01 and _02 have suffixes below; _03 to _10 give "ゆうパック "
                        ' alone with the flag on and Nothing with it off.
                        Str_ReturnName = "ゆうパック "

                End Select
            End If

            ' Runs whatever the flag, appending the style-specific part to any prefix already
            ' present. A style with no Case here adds nothing, so its result is the prefix alone
            ' or Nothing.
            Select Case IntVal_No

                ' The bracketed codes after several department-store descriptions are part of the
                ' returned string, so any caller comparing or displaying the name sees them too.
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line
                    Str_ReturnName = Str_ReturnName & "委託5行 (H -02)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_6Line
                    Str_ReturnName = Str_ReturnName & "委託6行 (H -04)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing
                    Str_ReturnName = Str_ReturnName & "委託5行外税文字なし (H -06)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line
                    Str_ReturnName = Str_ReturnName & "買取5行 (H-01)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing
                    Str_ReturnName = Str_ReturnName & "買取5行外税文字なし (H -05)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line_GaiMoji
                    Str_ReturnName = Str_ReturnName & "買取5行外税文字あり (H -07)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_6Line
                    Str_ReturnName = Str_ReturnName & "買取6行"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_6Line
                    Str_ReturnName = Str_ReturnName & "6行"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Tegaki6Line
                    Str_ReturnName = Str_ReturnName & "手書用買取"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Type2
                    Str_ReturnName = Str_ReturnName & "タイプ用2型"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_OtodokeList_01
                    Str_ReturnName = Str_ReturnName & "お届け先リスト"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kagu
                    Str_ReturnName = Str_ReturnName & "家具統一伝票"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kashi
                    Str_ReturnName = Str_ReturnName & "菓子統一伝票 (新タイプ)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Gyousai
                    Str_ReturnName = Str_ReturnName & "業際統一伝票"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_C
                    Str_ReturnName = Str_ReturnName & "統一伝票C様式"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_E
                    Str_ReturnName = Str_ReturnName & "統一伝票E様式4枚,5枚 (家電NB03)"
                ' Sports and turnaround share suffixes such as "1型" and "2型", and Galdenex and
                ' Yupack share "通常便" and "コレクト便". The returned names therefore differ between
                ' those groups only when the prefix flag is True.
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1
                    Str_ReturnName = Str_ReturnName & "1型"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports2
                    Str_ReturnName = Str_ReturnName & "2型"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1
                    Str_ReturnName = Str_ReturnName & "1型"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_2
                    Str_ReturnName = Str_ReturnName & "2型"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type
                    Str_ReturnName = Str_ReturnName & "タイプ用"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Type_1
                    Str_ReturnName = Str_ReturnName & "タイプ用1型"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki
                    Str_ReturnName = Str_ReturnName & "手書用"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_Tegaki_1
                    Str_ReturnName = Str_ReturnName & "手書用1型"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_3
                    Str_ReturnName = Str_ReturnName & "3型"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_4
                    Str_ReturnName = Str_ReturnName & "4型"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_Wastes
                    Str_ReturnName = Str_ReturnName & "一般廃棄物管理票(マニフェスト)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_IndustrialWaste_A_Nonstop
                    Str_ReturnName = Str_ReturnName & "産業廃棄物管理票(マニフェスト) 直行用"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_IndustrialWaste_A_Transshipment
                    Str_ReturnName = Str_ReturnName & "産業廃棄物管理票(マニフェスト) 積替用"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Manifest_IndustrialWaste_Construction_Relation_Waste
                    Str_ReturnName = Str_ReturnName & "産業廃棄物管理票(建設関連廃棄物マニフェスト)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_01
                    Str_ReturnName = Str_ReturnName & "通常便"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_02
                    Str_ReturnName = Str_ReturnName & "コレクト便"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_03
                    Str_ReturnName = Str_ReturnName & "ヤマト便"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Galdenex_04
                    Str_ReturnName = Str_ReturnName & "農園用"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_01
                    Str_ReturnName = Str_ReturnName & "元払①"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_02
                    Str_ReturnName = Str_ReturnName & "元払代引①"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_03
                    Str_ReturnName = Str_ReturnName & "元払②"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_04
                    Str_ReturnName = Str_ReturnName & "元払代引②"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_05
                    Str_ReturnName = Str_ReturnName & "元払③"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sagawa_06
                    Str_ReturnName = Str_ReturnName & "元払代引③"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_01
                    Str_ReturnName = Str_ReturnName & "特急便"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_02
                    Str_ReturnName = Str_ReturnName & "ミニ便"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_03
                    Str_ReturnName = Str_ReturnName & "代引便"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_04
                    Str_ReturnName = Str_ReturnName & "宅配便(代引)"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_05
                    Str_ReturnName = Str_ReturnName & "旧ミニ便"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_06
                    Str_ReturnName = Str_ReturnName & "濃飛西濃運輸"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Seinou_07
                    Str_ReturnName = Str_ReturnName & "旧特急便"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_01
                    Str_ReturnName = Str_ReturnName & "通常便"
                Case NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Yupack_02
                    Str_ReturnName = Str_ReturnName & "コレクト便"
            End Select
            ' The kind name is looked up only when a non-empty name was built, so an unnamed style
            ' leaves StrRef_DenpyouKind as Nothing. The kind comes from IntVal_LargeNo alone, not
            ' from IntVal_No, so a mismatched pair is not detected here.
            If String.IsNullOrEmpty(Str_ReturnName) = False Then
                StrRef_DenpyouKind = GetLargeDenpyouKindName(IntVal_LargeNo)
            End If

        Catch ex As Exception

        End Try

        ' Because the Catch is empty, the value returned after an error is whatever had been built
        ' by then: Nothing, the prefix alone, or the full name.
        Return Str_ReturnName

    End Function


    '''*****************************************************************************************************************
    ''' <summary>
    ''' 伝票様式名の取得処理
    ''' </summary>
    ''' <param name="IntVal_HeaderKind"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    '''*****************************************************************************************************************
    Public Function GetDenpyouExclusiveName(ByVal IntVal_HeaderKind As NSD_DENPYOU_HEADER_KIND, Optional ByVal ByVal_LargeNameAdd As Boolean = False) As ArrayList
        ' Created before the Try so the caller always receives a list object. It is empty when the
        ' header kind matches no Case below and partly filled if an exception interrupts a loop.
        Dim Arr_ReturnList As New ArrayList

        Try
            ' Receives the kind name from each GetDenpyouName call but is overwritten every time
            ' and never returned; only the display names go into the list.
            Dim Str_TmpKind As String = Nothing

            '/*************************************************************************************************************
            '// 百貨店★
            '/*************************************************************************************************************/
            Select Case IntVal_HeaderKind
                Case NSD_DENPYOU_HEADER_KIND.D_Hyakaten01

                    ' Loops from the enum member up to the raw literal 9 inclusive, trying every
                    ' integer in between whether or not the enum defines it. Each value with no
                    ' name case adds a Nothing entry, which ArrayList accepts. Which styles fall
                    ' in the range depends on the enum's numbering, so a department-store style
                    ' numbered above 9 would not appear.
                    For Int_No As NSD_EXCLUSIVE_DENPYOU_STYLE_NO = NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Kaitori_5Line To 9
                        Arr_ReturnList.Add(GetDenpyouName(Int_No, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten, Str_TmpKind, ByVal_LargeNameAdd))
                    Next

                ' Each single-style header kind adds exactly one entry, pairing the style with the
                ' large kind of the same name.
                Case NSD_DENPYOU_HEADER_KIND.D_Hyakaten02

                    Arr_ReturnList.Add(GetDenpyouName(NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Hyakaten_Type2, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten, Str_TmpKind, ByVal_LargeNameAdd))

                Case NSD_DENPYOU_HEADER_KIND.D_Kagu

                    Arr_ReturnList.Add(GetDenpyouName(NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kagu, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu, Str_TmpKind, ByVal_LargeNameAdd))

                Case NSD_DENPYOU_HEADER_KIND.D_Kashi

                    Arr_ReturnList.Add(GetDenpyouName(NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Kashi, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi, Str_TmpKind, ByVal_LargeNameAdd))

                Case NSD_DENPYOU_HEADER_KIND.D_Gyousai

                    Arr_ReturnList.Add(GetDenpyouName(NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Gyousai, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai, Str_TmpKind, ByVal_LargeNameAdd))

                Case NSD_DENPYOU_HEADER_KIND.D_Type_C

                    Arr_ReturnList.Add(GetDenpyouName(NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_C, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C, Str_TmpKind, ByVal_LargeNameAdd))

                Case NSD_DENPYOU_HEADER_KIND.D_Type_E

                    Arr_ReturnList.Add(GetDenpyouName(NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Type_E, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E, Str_TmpKind, ByVal_LargeNameAdd))

                Case NSD_DENPYOU_HEADER_KIND.D_Sports

                    ' Same loop pattern with 17 as the inclusive upper bound; with the flag on,
                    ' every named entry reads "スポーツ用品 " plus its suffix.
                    For Int_No As NSD_EXCLUSIVE_DENPYOU_STYLE_NO = NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Sports1 To 17
                        Arr_ReturnList.Add(GetDenpyouName(Int_No, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports, Str_TmpKind, ByVal_LargeNameAdd))
                    Next

                Case NSD_DENPYOU_HEADER_KIND.D_Turnaround

                    ' Same pattern again with 25 as the bound, so any integer in that range
                    ' without a turnaround suffix adds Nothing, or just the prefix if it is a
                    ' listed turnaround style.
                    For Int_No As NSD_EXCLUSIVE_DENPYOU_STYLE_NO = NSD_EXCLUSIVE_DENPYOU_STYLE_NO.D_Turnaround_1 To 25
                        Arr_ReturnList.Add(GetDenpyouName(Int_No, NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround, Str_TmpKind, ByVal_LargeNameAdd))
                    Next

            End Select


        Catch ex As Exception
        End Try

        ' Nothing entries are kept, so a list built by a loop has one entry per integer in its
        ' range. List index i therefore corresponds to the first style of the range plus i.
        Return Arr_ReturnList

    End Function

    '''*****************************************************************************************************************
    ''' <summary>
    ''' 入力画面用PG名の設定処理
    ''' </summary>
    ''' <param name="IntVal_InputPgStyle">入力画面用STYLE No値</param>
    ''' <returns>入力画面用PG名称</returns>
    ''' <remarks></remarks>
    '''*****************************************************************************************************************
    Public Function GetDenpyouInputPgName(ByVal IntVal_SiwakeStyle As NSD_DENPYOU_SIWAKE_STYLE, ByVal IntVal_InputPgStyle As NSD_DENPYOU_INPUT_PG_STYLE) As String

        ' Stays Nothing unless both the journal style and the input-program style match a pair
        ' below; every other combination returns Nothing.
        Dim Str_ReturnName As String = Nothing

        Try

            ' This is a two-level lookup. The outer Select picks the journal style and the inner
            ' one the input-program style, so the same input-program value maps to different
            ' names, or to none, depending on the outer value.
            Select Case IntVal_SiwakeStyle

                Case NSD_DENPYOU_SIWAKE_STYLE.STYLE_NYUUKIN

                    Select Case IntVal_InputPgStyle
                        ' Compared against the literal 0 rather than an enum member, which Option
                        ' Strict Off allows. Only input style value 0 yields a name under the
                        ' deposit style.
                        Case 0
                            Str_ReturnName = "入金伝票"
                    End Select
                Case NSD_DENPYOU_SIWAKE_STYLE.STYLE_URIAGE

                    Select Case IntVal_InputPgStyle
                        ' Under the sales style, STYLE_Nyukin is the value that yields the generic
                        ' sales slip title. The remaining cases give one title per slip family.
                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Nyukin
                            Str_ReturnName = "売上伝票"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Hyakaten01
                            Str_ReturnName = "百貨店 [仕入伝票]"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Hyakaten02
                            Str_ReturnName = "百貨店 [仕入伝票(タイプ用Ⅱ型)]"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Kagu
                            Str_ReturnName = "家具統一伝票"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Kashi
                            Str_ReturnName = "菓子統一伝票"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Gyousai
                            Str_ReturnName = "業際統一伝票"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_TypeC
                            Str_ReturnName = "統一伝票C様式"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_TypeE
                            Str_ReturnName = "統一伝票E様式"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Sport
                            Str_ReturnName = "スポーツ統一伝票"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Turnaround
                            Str_ReturnName = "ターンアラウンド用"

                        ' The carrier titles here are the bare group names, without the trailing
                        ' space used by the prefixes in GetDenpyouName, so the two methods'
                        ' strings do not match exactly.
                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Galdenex
                            Str_ReturnName = "ヤマト運輸"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Sagawa
                            Str_ReturnName = "佐川急便"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Seinou
                            Str_ReturnName = "西濃運輸"

                        Case NSD_DENPYOU_INPUT_PG_STYLE.STYLE_Yubin
                            Str_ReturnName = "日本郵便"

                    End Select

            End Select


        Catch ex As Exception
        End Try

        ' The empty Catch makes an error return Nothing, the same as an unmatched pair, so callers
        ' cannot tell the two cases apart.
        Return Str_ReturnName


    End Function

End Class
