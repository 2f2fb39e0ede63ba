' Compares two search keys item by item and returns a signed result (negative, zero or positive).
' It also fills a per-key result array that the caller reads back. The search info supplies the
' item types, the sort directions and the string comparison type. The optional per-key get styles
' choose between two walks: a plain ordering walk, and a search-condition walk that hands
' exact-match keys to SearchKeySpecialCompea. The thread culture is set to invariant for the whole
' comparison and restored in Finally, and the error number is reset to success first and changed
' only when an exception is caught.
Partial Public Class NSDDataFile
    Implements IDisposable

#Region "----- < ソート > -----"

    ''' <summary>
    ''' ソートキー比較
    ''' </summary>
    ''' <param name="ClsVal_SearchKey1"></param>
    ''' <param name="ClsVal_SearchKey2"></param>
    ''' <param name="ClsVal_SearchInfo"></param>
    ''' <param name="IntVal_GetStyle"></param>
    ''' <param name="IntRef_RetStyle"></param>
    ''' <param name="IntVal_CheckIndexNo"></param>
    ''' <param name="IntVal_CheckKetaCount"></param>
    ''' <returns></returns>
    ''' <remarks>key1とkey2を比較する シグニチャ変更</remarks>
    Private Function SearchKeyCompea(ByVal ClsVal_SearchKey1 As CYRIBEX_DATA_SearchKeyInfo, ByVal ClsVal_SearchKey2 As CYRIBEX_DATA_SearchKeyInfo, ByVal ClsVal_SearchInfo As CYRIBEX_SEARCH_DATA_INFO, ByVal IntVal_GetStyle() As CYRIBEX_SEARCH_GET_STYLE, ByRef IntRef_RetStyle() As CYRIBEX_COMPEA_RET_STYLE, Optional ByVal IntVal_CheckIndexNo As Integer = -1, Optional ByVal IntVal_CheckKetaCount As Integer = 0) As Integer
        ' Starts at -1, so a path that never assigns it returns -1. That happens when an exception
        ' is thrown before the first compare, or when the first key is handled by
        ' SearchKeySpecialCompea.
        Dim intRe As Integer = -1         '２値比較結果
        ' Reset before any work, so after the call the error number describes only this
        ' comparison; only the Catch block below sets a failure code.
        Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        '-----< 2015/10/22 9:27:27 カルチャを強制的にinvariantに変更 >-----'
        '----カルチャを求めて後で戻す----'
        Dim cultureInfoCurrent As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Try
            ' Under invariant culture, CStr, ToString and date text come out the same on every
            ' machine. A ComparisonType based on the current culture also compares as invariant.
            ' The saved culture is put back in Finally even when a compare throws.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            Dim v_intMaxKeyCount As Integer = 0
            '----< 2015/02/09 Start >---------------------------------------------------------'
            'キー項目数不整合を考慮
            '＜ヒント＞
            '  格納時 : キー項目無し    ⇒　項目無しとして処理
            '  検索時 : 検索キーが多い  ⇒　多い分を無視して続行する
            '  検索時 : 検索キーが少ない⇒　
            '           　　(例)レコードキー順番検索等   固定長検索(選択ソート・挿入ソート)

            If IntVal_GetStyle IsNot Nothing Then
                If ClsVal_SearchInfo.ItemType IsNot Nothing Then
                    ' The result array gets one slot per index of the longer of the get-style and
                    ' item-type arrays. Example: 3 get styles and 5 item types give an upper bound
                    ' of 4, so 5 slots. With 6 get styles and 5 item types the bound is 5, and
                    ' slot 5 is never visited by either walk, so it keeps its starting value.
                    v_intMaxKeyCount = IIf(IntVal_GetStyle.Length > ClsVal_SearchInfo.ItemType.Length, IntVal_GetStyle.Length - 1, ClsVal_SearchInfo.ItemType.Length - 1)
                Else
                    ' With no item types, only the get-style count sizes the array.
                    v_intMaxKeyCount = IntVal_GetStyle.Length - 1
                End If
            ElseIf ClsVal_SearchInfo.ItemType IsNot Nothing Then
                ' With no get styles, the item types alone size the array; when both are Nothing
                ' the bound stays 0 and one slot is allocated.
                v_intMaxKeyCount = ClsVal_SearchInfo.ItemType.Length - 1
            End If
            '----< 2015/02/09 End >---------------------------------------------------------'
            ReDim IntRef_RetStyle(v_intMaxKeyCount)
            Dim k As Integer
            ''----まず全部「<」にしておく----'
            For k = 0 To IntRef_RetStyle.Length - 1
                ' Every slot starts as STYLE_LT. In the ordering walk, slots after the key that
                ' decides the order are never written, so they keep this value.
                IntRef_RetStyle(k) = CYRIBEX_COMPEA_RET_STYLE.STYLE_LT
            Next
            '----< 2014/09/19 Start >-------------'
            Dim RetSortType() As CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE = Nothing
            ' RetSortType is read by key index below, so it needs an entry for each item type; a
            ' Desc entry flips the sign of that key's result after equality has been judged.
            Call ClsVal_SearchInfo.GetSortType(RetSortType)
            '----< 2014/09/19 End >---------------'

            '----< 2015/06/12 キー項目と検索キーが一致しているかを判定する(完全一致検索用)'
            Dim blnIsMatching As Boolean = False

            ''----ひとつひとつ比較----'
            If IntVal_GetStyle Is Nothing OrElse IntVal_GetStyle.Length = 1 Then
                ' No get styles, or only one: a plain ordering walk over every item type. It
                ' ignores IntVal_CheckIndexNo and stops at the first key that is not judged equal.
                For i As Integer = 0 To ClsVal_SearchInfo.ItemType.Length - 1
                    ' Reset for each key; the walk moves to the next key only if the case below
                    ' sets this True.
                    blnIsMatching = False
                    ''----あくまで検索はターゲットファイル（自レコード）「<」比較対象レコード----' 
                    Select Case ClsVal_SearchInfo.ItemType(i).Name
                        ' Strings use the search info's ComparisonType and the optional digit
                        ' count; equality is recorded before the Desc flip, so an equal descending
                        ' key still continues the walk.
                        Case "String", "Char"
                            '----文字列型----'
                            If ClsVal_SearchKey1.Obj_Data Is Nothing OrElse ClsVal_SearchKey2.Obj_Data Is Nothing Then
                                '----両方あるか----'
                                If ClsVal_SearchKey1.Obj_Data Is Nothing Then
                                    ' These tests look at the whole Obj_Data arrays, not element
                                    ' i. Both arrays missing counts as equal (0), key1 missing
                                    ' with key2 present gives -1, and key2 missing with key1
                                    ' present gives 1 in the Else below.
                                    If ClsVal_SearchKey2.Obj_Data Is Nothing Then
                                        ''----両方とも無い＝同じ----'
                                        intRe = 0
                                    Else
                                        ''----分からない----'
                                        intRe = -1

                                    End If
                                Else
                                    ''----自分は有るが対象が無い＝自分大きい----'
                                    intRe = 1
                                End If
                            Else
                                '----< 2015/08/31 比較桁数はOption Compareとは別に考える >-----'
                                Select Case IntVal_CheckKetaCount
                                    ' A count of zero compares the whole values.
                                    Case 0
                                        intRe = String.Compare(ClsVal_SearchKey1.Obj_Data(i), _
                                                                      ClsVal_SearchKey2.Obj_Data(i), _
                                                                      ClsVal_SearchInfo.ComparisonType)
                                    Case Else
                                        '----桁数あり----'
                                        Dim s1 As String = Left(CStr(ClsVal_SearchKey1.Obj_Data(i)), IntVal_CheckKetaCount)
                                        Dim s2 As String = Left(CStr(ClsVal_SearchKey2.Obj_Data(i)), IntVal_CheckKetaCount)

                                        intRe = String.Compare(s1, _
                                                               s2, _
                                                               ClsVal_SearchInfo.ComparisonType)
                                End Select

                            End If
                            ' An equal key lets the walk reach the next key. A differing key gets
                            ' its sign turned for Desc and then stops the loop further down.
                            If intRe = 0 Then
                                blnIsMatching = True
                            Else
                                If RetSortType(i) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.Desc Then
                                    intRe *= -1
                                End If
                            End If
                        ' Date keys are compared through their text when both keys carry Str_Data;
                        ' otherwise the raw elements are compared directly.
                        Case "DateTime", "Date"
                            '----< 2013/01/10 Add Start >------'
                            '----日付型----'
                            If ClsVal_SearchKey1.Str_Data IsNot Nothing _
                            AndAlso ClsVal_SearchKey2.Str_Data IsNot Nothing Then
                                ' str(0) holds key1's date text and str(1) holds key2's.
                                Dim str(1) As String '一時格納変数2
                                'object用変数から文字列を変換
                                If IsArray(ClsVal_SearchKey1.Obj_Data) Then
                                    ' When Obj_Data is an array, element i is turned into text by
                                    ' ChangeDateToString, with that key's Str_Data passed along.
                                    ' Otherwise Str_Data itself is taken as the date text.
                                    str(0) = ChangeDateToString(ClsVal_SearchKey1.Obj_Data(i) _
                                                            , ClsVal_SearchKey1.Str_Data)
                                    str(1) = ChangeDateToString(ClsVal_SearchKey2.Obj_Data(i) _
                                                            , ClsVal_SearchKey2.Str_Data)
                                Else
                                    str(0) = ClsVal_SearchKey1.Str_Data
                                    str(1) = ClsVal_SearchKey2.Str_Data
                                End If
                                Dim date1 As Object             '比較元の日付変数1
                                Dim date2 As Object             '比較先の日付変数1

                                ' The "<0>" and "</0>" markers are removed from both texts before
                                ' parsing; the IsNullOrEmpty guards keep Replace from being called
                                ' on a null string.
                                For intcnt As Integer = 0 To 1
                                    If Not String.IsNullOrEmpty(str(intcnt)) Then
                                        str(intcnt) = str(intcnt).Replace("<0>", "")
                                    End If
                                    If Not String.IsNullOrEmpty(str(intcnt)) Then
                                        str(intcnt) = str(intcnt).Replace("</0>", "")
                                    End If
                                Next

                                date1 = GetDateValue(str(0))
                                date2 = GetDateValue(str(1))
                                '値の比較
                                ' Compared as dates: their text under the invariant culture set above is MM/dd/yyyy,
                                ' not in date order. A date that did not parse (Nothing) counts as the earliest.
                                intRe = Date.Compare(date1, date2)
                                '一致している場合
                                If intRe = 0 Then
                                    ' Equal dates let the walk continue; otherwise the sign is
                                    ' flipped for Desc and the walk stops here.
                                    blnIsMatching = True
                                Else
                                    'DESC（降順）の場合は比較結果を反転（asc（昇順）の場合そのまま）
                                    If RetSortType(i) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.Desc Then
                                        intRe *= -1
                                    End If
                                End If
                            Else
                                ' Without Str_Data on both keys, the elements are compared with
                                ' the late-bound < and = operators. This branch never sets
                                ' blnIsMatching, so the loop stops at this key even when the two
                                ' values are equal.
                                If ClsVal_SearchKey1.Obj_Data(i) < ClsVal_SearchKey2.Obj_Data(i) Then
                                    intRe = -1
                                ElseIf ClsVal_SearchKey1.Obj_Data(i) = ClsVal_SearchKey2.Obj_Data(i) Then
                                    intRe = 0
                                Else
                                    intRe = 1
                                End If
                                If RetSortType(i) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.Desc Then
                                    intRe *= -1
                                End If
                            End If
                            '----< 2013/01/10 Add End >-------'
                        Case Else
                            '-----< 2014/01/08 SearchCompea改修 >-----'
                            If ClsVal_SearchKey1.Obj_Data(i) < ClsVal_SearchKey2.Obj_Data(i) Then
                                ' The late-bound < and = operators let the runtime types of the
                                ' two elements decide how they compare, for example numerically
                                ' for numbers.
                                intRe = -1
                            ElseIf ClsVal_SearchKey1.Obj_Data(i) = ClsVal_SearchKey2.Obj_Data(i) Then
                                intRe = 0
                            Else
                                intRe = 1
                            End If
                            '----< 2014/01/08 SearchCompea改修 >-----'
                            blnIsMatching = (intRe = 0)
                            ' Equality is recorded before the flip, so a descending key that is
                            ' equal still continues the walk.
                            If RetSortType(i) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.Desc Then
                                intRe *= -1
                            End If
                    End Select
                    ''----< 2015/06/08 完全一致時の不具合修正 >-----'
                    IntRef_RetStyle(i) = CType(intRe, CYRIBEX_COMPEA_RET_STYLE)
                    '----< 2015/06/08 完全一致時の不具合修正 >-----'
                    If Not blnIsMatching Then
                        ' Leaving here keeps the deciding key's result in its slot and leaves
                        ' later slots at STYLE_LT; intRe carries that key's signed result out as
                        ' the return value.
                        Exit For
                    End If
                Next
            Else
                ' Two or more get styles: a search-condition walk, in which each key's get style
                ' decides whether the walk may continue to the next key.
                Dim intKeyFrom As Integer = 0
                Dim intKeyTo As Integer = ClsVal_SearchInfo.ItemType.Length - 1

                ' A CheckIndexNo other than -1 narrows the walk to that single key. Example: 2
                ' checks only key 2, and keys 0 and 1 are neither compared nor written.
                If IntVal_CheckIndexNo <> -1 Then
                    intKeyFrom = IntVal_CheckIndexNo
                    intKeyTo = IntVal_CheckIndexNo
                End If

                ' IntVal_GetStyle(i) is read for each visited index. The get-style array therefore
                ' needs an entry at every index up to the last item type, or at CheckIndexNo when
                ' that is set.
                For i As Integer = intKeyFrom To intKeyTo
                    blnIsMatching = False
                    '----値判定----'
                    Select Case CType(IntVal_GetStyle(i), UShort)
                        ' Exact-match styles other than GET_MATCH_SAME_LENGTH go wholly to
                        ' SearchKeySpecialCompea, which also receives the result array and
                        ' IntVal_CheckIndexNo. Only its Boolean is used here, and intRe is not
                        ' changed: a later slot write stores the value left by the previous key,
                        ' or -1 on the first key.
                        Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH _
                        , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ONLY_CONSIDERED _
                        , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_NOT_CONSIDERED _
                        , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ALWAYS_NO_CONSIDERED
                            '----< 2015/03/07 Start >------------------------------------------------------'
                            blnIsMatching = SearchKeySpecialCompea(ClsVal_SearchKey1, _
                                                                    ClsVal_SearchKey2, _
                                                                    ClsVal_SearchInfo, _
                                                                    IntVal_GetStyle, _
                                                                    IntRef_RetStyle, _
                                                                    IntVal_CheckIndexNo _
                                                                    )
                            ' Exit For leaves the loop at once, so in this case slot i is not
                            ' written by the assignment after the Select, and no later slots are
                            ' filled.
                            If Not blnIsMatching Then
                                Exit For
                            End If
                            '----< 2015/03/07 End >------------------------------------------------------'
                        Case Else
                            ' Any other get style: how the values are compared depends on the
                            ' key's item type.
                            Select Case ClsVal_SearchInfo.ItemType(i).Name
                                Case "String", "Char"
                                    '----文字列型----'

                                    Select Case CType(IntVal_GetStyle(i), UShort)
                                        ' Only GET_MATCH_SAME_LENGTH arrives here, because the
                                        ' outer Select has already taken the other exact-match
                                        ' styles. The bitwise test against GET_ALL_LARGE gives -1
                                        ' without comparing the strings when the style shares any
                                        ' bit with it.
                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH _
                                        , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_SAME_LENGTH _
                                        , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ONLY_CONSIDERED _
                                        , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_NOT_CONSIDERED _
                                        , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ALWAYS_NO_CONSIDERED
                                            '----一致検索----'
                                            '----まずは、大きい小さいの判定----'
                                            If (IntVal_GetStyle(i) And CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE) <> 0 Then
                                                '----全件大きい場合は最低でも小さい----'
                                                intRe = -1
                                            Else
                                                '-----< 2015/08/31 比較桁数はOption Compareとは別に考える >-----'
                                                Select Case IntVal_CheckKetaCount
                                                    Case 0
                                                        intRe = String.Compare(ClsVal_SearchKey1.Obj_Data(i), _
                                                                                        ClsVal_SearchKey2.Obj_Data(i), _
                                                                                        ClsVal_SearchInfo.ComparisonType)
                                                    Case Else
                                                        '----桁数あり----'
                                                        Dim s1 As String = Left(CStr(ClsVal_SearchKey1.Obj_Data(i)), IntVal_CheckKetaCount)
                                                        Dim s2 As String = Left(CStr(ClsVal_SearchKey2.Obj_Data(i)), IntVal_CheckKetaCount)
                                                        intRe = String.Compare(s1, _
                                                                                        s2, _
                                                                                        ClsVal_SearchInfo.ComparisonType)
                                                End Select
                                            End If
                                            ' The style is tested again to decide whether key i
                                            ' continues the walk; for the style that reaches here,
                                            ' only an exact equal result continues.
                                            Select Case CType(IntVal_GetStyle(i), UShort)
                                                Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH _
                                                , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_SAME_LENGTH _
                                                , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ONLY_CONSIDERED _
                                                , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_NOT_CONSIDERED _
                                                , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ALWAYS_NO_CONSIDERED
                                                    '----完全一致のみが答え----'
                                                    If intRe = 0 Then
                                                        ' Equal continues to the next key; otherwise the
                                                        ' sign is flipped for Desc and the walk stops at
                                                        ' this key.
                                                        blnIsMatching = True
                                                    Else
                                                        If RetSortType(i) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.Desc Then
                                                            intRe *= -1
                                                        End If
                                                    End If

                                                Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_LARGE_EQUAL _
                                                     , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_LARGE_EQUAL_SAME_LENGTH
                                                    If intRe = 0 Then
                                                        blnIsMatching = True
                                                    End If
                                                    If RetSortType(i) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.Desc Then
                                                        intRe *= -1
                                                    End If
                                                    If intRe < 0 Then
                                                        blnIsMatching = True
                                                    End If
                                                Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_LITTLE_EQUAL _
                                                    , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_LITTLE_EQUAL_SAME_LENGTH
                                                    If intRe = 0 Then
                                                        blnIsMatching = True
                                                    End If
                                                    If RetSortType(i) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.Desc Then
                                                        intRe *= -1
                                                    End If
                                                    If intRe > 0 Then
                                                        blnIsMatching = True
                                                    End If
                                                ' These styles take no action here, so blnIsMatching
                                                ' stays False and the loop stops.
                                                Case CYRIBEX_SEARCH_GET_STYLE.GET_ALL_EQUAL _
                                                     , CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE _
                                                     , CYRIBEX_SEARCH_GET_STYLE.GET_ALL_SMALL _
                                                     , CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LITTLE_EQUAL _
                                                     , CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE_EQUAL
                                            End Select


                                        ' Other styles (=, <, >, <=, >=) compare the whole value; an equal key goes on to the next key.
                                        Case Else
                                            ' Unlike the exact-match case above,
                                            ' IntVal_CheckKetaCount is not applied here, so the
                                            ' whole values are compared.
                                            intRe = String.Compare(ClsVal_SearchKey1.Obj_Data(i), ClsVal_SearchKey2.Obj_Data(i), ClsVal_SearchInfo.ComparisonType)
                                            blnIsMatching = (intRe = 0)
                                            If RetSortType(i) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.Desc Then intRe *= -1
                                    End Select
                                Case Else
                                    ' Non-string keys: the runtime type names of the two elements
                                    ' decide whether they are compared as values or as text. A
                                    ' null element gives a null type name.
                                    Dim objectType1 As String = Nothing
                                    If ClsVal_SearchKey1.Obj_Data(i) IsNot Nothing Then
                                        objectType1 = ClsVal_SearchKey1.Obj_Data(i).GetType().Name
                                    End If
                                    Dim objectType2 As String = Nothing
                                    If ClsVal_SearchKey2.Obj_Data(i) IsNot Nothing Then
                                        objectType2 = ClsVal_SearchKey2.Obj_Data(i).GetType().Name
                                    End If

                                    ' The same runtime type, or both elements null, means the
                                    ' values are compared with late-bound operators.
                                    If objectType1 = objectType2 Then
                                        ' When the style shares a bit with GET_ALL_LARGE, equal
                                        ' values give 1 and never 0, so the result has only two
                                        ' outcomes. Example: 5 and 5 give 1, and 3 and 5 give -1.
                                        If (IntVal_GetStyle(i) And CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE) <> 0 Then
                                            If ClsVal_SearchKey1.Obj_Data(i) < ClsVal_SearchKey2.Obj_Data(i) Then
                                                intRe = -1
                                            Else
                                                intRe = 1
                                            End If
                                        Else
                                            If ClsVal_SearchKey1.Obj_Data(i) < ClsVal_SearchKey2.Obj_Data(i) Then
                                                intRe = -1
                                            ElseIf ClsVal_SearchKey1.Obj_Data(i) = ClsVal_SearchKey2.Obj_Data(i) Then
                                                intRe = 0
                                            Else
                                                intRe = 1
                                            End If
                                        End If
                                    Else
                                        ' Different runtime types, for example a Date against a
                                        ' String, are compared as text; each side is converted
                                        ' separately.
                                        Dim compareStr1 As String = Nothing
                                        Dim compareStr2 As String = Nothing

                                        ' Set when key1 is a date, so that a date-like string on
                                        ' key2 can be converted to the same text form.
                                        Dim isDateData As Boolean = False
                                        ' A failed conversion is swallowed and leaves that side's
                                        ' text as Nothing. For example, a null element falls to
                                        ' Case Else, where ToString throws, so its text stays
                                        ' Nothing.
                                        Try
                                            Select Case objectType1
                                                Case "DateTime", "Date"
                                                    compareStr1 = ChangeDateToString(ClsVal_SearchKey1.Obj_Data(i), Nothing)
                                                    isDateData = True
                                                Case "String", "Char"
                                                    compareStr1 = CStr(ClsVal_SearchKey1.Obj_Data(i))
                                                Case Else
                                                    compareStr1 = ClsVal_SearchKey1.Obj_Data(i).ToString()
                                            End Select
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            Select Case objectType2
                                                Case "DateTime", "Date"
                                                    compareStr2 = ChangeDateToString(ClsVal_SearchKey2.Obj_Data(i), Nothing)
                                                Case "String", "Char"
                                                    ' When key1 was a date and CYRIBEXDate.IsDateData
                                                    ' accepts key2's string, key2 also goes through
                                                    ' ChangeDateToString, so both texts share one
                                                    ' format. Otherwise the string is taken as it is.
                                                    If isDateData Then
                                                        Dim dateStyle As New CYRIBEXDate
                                                        If dateStyle.IsDateData(ClsVal_SearchKey2.Obj_Data(i)) Then
                                                            compareStr2 = ChangeDateToString(ClsVal_SearchKey2.Obj_Data(i), Nothing)
                                                        Else
                                                            compareStr2 = CStr(ClsVal_SearchKey2.Obj_Data(i))
                                                        End If
                                                    Else
                                                        compareStr2 = CStr(ClsVal_SearchKey2.Obj_Data(i))
                                                    End If
                                                Case Else
                                                    compareStr2 = ClsVal_SearchKey2.Obj_Data(i).ToString()
                                            End Select
                                        Catch ex As Exception

                                        End Try

                                        ' VB string operators follow Option Compare and treat
                                        ' Nothing as an empty string. Here too, the GET_ALL_LARGE
                                        ' bit turns an equal result into 1.
                                        If (IntVal_GetStyle(i) And CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE) <> 0 Then
                                            If compareStr1 < compareStr2 Then
                                                intRe = -1
                                            Else
                                                intRe = 1
                                            End If
                                        Else
                                            If compareStr1 < compareStr2 Then
                                                intRe = -1
                                            ElseIf compareStr1 = compareStr2 Then
                                                intRe = 0
                                            Else
                                                intRe = 1
                                            End If
                                        End If
                                    End If

                                    ' The flip happens before the style checks below, so their <
                                    ' and > tests see the sign in sort order rather than in raw
                                    ' value order.
                                    If RetSortType(i) = CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.Desc Then
                                        intRe *= -1
                                    End If
                                    ' On the last key blnIsMatching stays False here, so the loop
                                    ' ends and the overrides after it never apply when the final
                                    ' key is a non-string one.
                                    If i <> ClsVal_SearchInfo.ItemType.Length - 1 Then
                                        ' For a key that is not the last, the get style decides
                                        ' whether this key lets the walk continue.
                                        Select Case CType(IntVal_GetStyle(i), UShort)

                                            Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_SAME_LENGTH _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ONLY_CONSIDERED _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_NOT_CONSIDERED _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ALWAYS_NO_CONSIDERED
                                                ' Exact styles continue only when the two values are
                                                ' equal.
                                                If intRe = 0 Then
                                                    blnIsMatching = True
                                                End If
                                            ' Continues only when key1 sorts before key2 after the
                                            ' Desc flip; an equal result does not continue here.
                                            Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_LARGE_EQUAL _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_LARGE_EQUAL_SAME_LENGTH
                                                If intRe < 0 Then
                                                    blnIsMatching = True
                                                End If
                                            ' The mirror of the case above: continues only when
                                            ' key1 sorts after key2.
                                            Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_LITTLE_EQUAL _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_LITTLE_EQUAL_SAME_LENGTH
                                                If intRe > 0 Then
                                                    blnIsMatching = True
                                                End If
                                            Case CYRIBEX_SEARCH_GET_STYLE.GET_ALL_EQUAL _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_ALL_SMALL _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LITTLE_EQUAL _
                                                 , CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE_EQUAL
                                                ' The GET_ALL styles continue on an equal or greater
                                                ' result. Example: an intRe of 0 or 1 continues,
                                                ' while -1 stops the walk.
                                                If intRe >= 0 Then
                                                    blnIsMatching = True
                                                End If
                                            Case Else
                                                ' An equal key goes on to the next key, as a string key does.
                                                blnIsMatching = (intRe = 0)
                                        End Select
                                    End If
                            End Select
                    End Select
                    ' Stores key i's signed result in its slot, after any Desc flip.
                    IntRef_RetStyle(i) = CType(intRe, CYRIBEX_COMPEA_RET_STYLE)
                    ' The copy below reaches later slots only in a full walk (CheckIndexNo = -1)
                    ' with a non-zero result; otherwise its upper bound is i and nothing is
                    ' copied. Example: with 4 slots, if key 1 gives -1, slots 2 and 3 become -1
                    ' too.
                    If Not blnIsMatching Then
                        ' A key that differs decides the order, so the later keys take its result.
                        For k = i + 1 To If(IntVal_CheckIndexNo = -1 AndAlso intRe <> 0, IntRef_RetStyle.Length - 1, i)
                            IntRef_RetStyle(k) = IntRef_RetStyle(i)
                        Next
                        Exit For
                    End If
                Next
                ' True here only when every visited key let the walk continue; the first get style
                ' then replaces the last key's result.
                If blnIsMatching Then
                    ' GetStyle(0) is used even when CheckIndexNo selected a different key.
                    Select Case CType(IntVal_GetStyle(0), UShort)
                        Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH _
                             , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_SAME_LENGTH _
                             , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ONLY_CONSIDERED _
                             , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_NOT_CONSIDERED _
                             , CYRIBEX_SEARCH_GET_STYLE.GET_MATCH_NULL_LENGTH_ALWAYS_NO_CONSIDERED
                            ' A full exact match returns 0.
                            intRe = 0
                        ' GET_ALL_LARGE returns -1 and GET_ALL_SMALL returns 1 whatever the key
                        ' values were; any other style keeps the last key's intRe.
                        Case CYRIBEX_SEARCH_GET_STYLE.GET_ALL_LARGE
                            intRe = -1
                        Case CYRIBEX_SEARCH_GET_STYLE.GET_ALL_SMALL
                            intRe = 1
                    End Select
                End If

            End If
        Catch ex As Exception

            ' Any exception during the comparison lands here. intRe keeps the value it had when
            ' the exception was thrown, and the result array keeps whatever was written up to that
            ' point.
            Call SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SEARCH_KEY_COMPEA)
        Finally
            ' Runs on every path, so the caller's culture is restored before the result is
            ' returned.
            System.Threading.Thread.CurrentThread.CurrentCulture = cultureInfoCurrent
        End Try
        ' The return value should be read together with the error number, because after an
        ' exception it is only a partial result.
        SearchKeyCompea = intRe
    End Function
#End Region

End Class
