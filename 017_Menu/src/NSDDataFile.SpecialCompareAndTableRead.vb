' Compares two search keys item by item and reads search-key data back from the data file's search
' streams. ReadSearchKeyTable gets the stored pieces of one record through
' Read_SearchKeyOneDataFile, joins them into one byte array when there are several, and rebuilds a
' CYRIBEX_DATA_SearchKeyInfo with GetRead_SearchKeyClassData, which XML-deserializes the bytes and
' retries on failure. ReadSearchMirrorTable reads one 64-bit value from the mirror stream by
' record number, and ReadSearchRecodeTable reads one record from the other search stream; both
' reach the streams through ClsPrv_FileStream, indexed by file numbers held in the file info.
' Every method first resets the shared error number to success and sets a specific error number
' only from its own Catch, so callers must read the error number as well as the return value.
' SearchKeySpecialCompea also switches the thread culture to invariant for the length of the
' comparison and restores it afterwards.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports SyneLin.CYRIBEXFunction
Imports SyneLin.CYRIBEXConstantModule
Imports System.Threading

Partial Public Class NSDDataFile
    Implements IDisposable

    ''' <summary>
    ''' <para>機能:  マスタデータの検索キーを比較する。</para>
    ''' <para>        </para>
    ''' <para>返り値:  True  = 検索キー一致</para>
    ''' <para>        False = 検索キー不一致</para>
    ''' <para>        </para>
    ''' <para>機能説明:マスタ検索・マスタソートで使用する検索キーを比較する。</para>
    ''' <para></para>
    ''' <para>メモ:    </para>
    ''' </summary>
    ''' <param name="ClsVal_SearchKey1">(INP)   比較する検索キーデータ１</param>
    ''' <param name="ClsVal_SearchKey2">(INP)   比較する検索キーデータ２</param>
    ''' <param name="ClsVal_SearchInfo">(INP)   検索キー定義情報</param>
    ''' <param name="IntVal_GetStyle">(INP)   データの取り出し方法</param>
    ''' <param name="IntRef_RetStyle">(INP)   一致しなかった理由(無い場合、Nothing)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SearchKeySpecialCompea(ByVal ClsVal_SearchKey1 As CYRIBEX_DATA_SearchKeyInfo, _
                                            ByVal ClsVal_SearchKey2 As CYRIBEX_DATA_SearchKeyInfo, _
                                            ByVal ClsVal_SearchInfo As CYRIBEX_SEARCH_DATA_INFO, _
                                            ByVal IntVal_GetStyle() As CYRIBEX_SEARCH_GET_STYLE, _
                                            ByRef IntRef_RetStyle() As CYRIBEX_COMPEA_RET_STYLE, _
                                            Optional ByVal IntVal_CheckIndexNo As Integer = -1) As Boolean

        Dim BlnRet As Boolean = False
        Dim NumCnt1 As Integer
        Dim TypeNam As String
        Dim Obj_Data1 As Object = Nothing
        Dim Obj_Data2 As Object = Nothing

        ' The error number is shared state of the instance; it is reset here so that any error
        ' number left after this call comes from this comparison alone.
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' The caller's culture is saved before the Try so that the Finally block can restore it on
        ' both the normal and the exception path.
        Dim OldCultureInfo As Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Try
            ' Under InvariantCulture, ToString on numbers and dates and any culture-based
            ' ComparisonType give the same result whatever culture the calling thread uses, so
            ' stored and entered keys compare alike.
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            NumCnt1 = 0
            Dim BlnSortDes As CYRIBEX_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE() = Nothing

            Call ClsVal_SearchInfo.GetSortType(BlnSortDes)

            ' A missing style array, or one with a single entry, applies one style to every item;
            ' otherwise the Else branch reads a separate style for each item index.
            If (IntVal_GetStyle Is Nothing) OrElse (IntVal_GetStyle.Length = 1) Then

                    Dim getStyle As CYRIBEX_SEARCH_GET_STYLE
                    ' With no style array the default is GET_CONTAIN.
                    getStyle = If(IntVal_GetStyle Is Nothing, CYRIBEX_SEARCH_GET_STYLE.GET_CONTAIN, IntVal_GetStyle(0))

                    For NumCnt1 = 0 To ClsVal_SearchInfo.ItemType.Length - 1
                        TypeNam = ClsVal_SearchInfo.ItemType(NumCnt1).Name
                        Select Case TypeNam

                            ' String and Char items are compared as text after the two-character
                            ' prefix is removed from both sides.
                            Case "String", "Char" '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                                Obj_Data1 = Nothing 'データ１
                                Obj_Data2 = Nothing 'データ２
                                'データ１
                                Obj_Data1 = ClsVal_SearchKey1.Obj_Data(NumCnt1)
                                ' Values shorter than two characters are kept as they are. For
                                ' example, "05ABCDE" becomes "ABCDE", while "A" stays "A". A
                                ' Nothing value fails at ToString; the exception is caught below
                                ' and recorded.
                                If Obj_Data1.ToString.Length >= 2 Then
                                    Obj_Data1 = Obj_Data1.ToString.Substring(2) 'データ長(先頭２文字)を読み飛ばします
                                End If

                                'データ２
                                Obj_Data2 = ClsVal_SearchKey2.Obj_Data(NumCnt1)
                                If Obj_Data2.ToString.Length >= 2 Then
                                    Obj_Data2 = Obj_Data2.ToString.Substring(2) 'データ長(先頭２文字)を読み飛ばします
                                End If

                                ' Only the low 16 bits of the style choose the case, so &H10001
                                ' selects the same branch as &H0001.
                                Select Case (getStyle And &HFFFF)
                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH '一致

                                        BlnRet = IIf(String.Compare(Obj_Data1, Obj_Data2, ClsVal_SearchInfo.ComparisonType) <> 0, True, False)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_CONTAIN '含む

                                        ' IndexOf is late-bound under Option Strict Off and runs
                                        ' on the stripped strings. Example: "05ABCDE" against
                                        ' "02CD" searches "ABCDE" for "CD" and gives True. A
                                        ' second key of exactly two characters strips to an empty
                                        ' string, which IndexOf finds at 0, so GET_CONTAIN passes
                                        ' and GET_M_CONTAIN fails.
                                        BlnRet = IIf(Obj_Data1.IndexOf(Obj_Data2, ClsVal_SearchInfo.ComparisonType) <> -1, True, False)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_M_CONTAIN '含まない

                                        BlnRet = IIf(Obj_Data1.IndexOf(Obj_Data2, ClsVal_SearchInfo.ComparisonType) = -1, True, False)

                                    ' An empty second value after the strip also passes both
                                    ' StartsWith and EndsWith.
                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_STARTTEXT 'スタート文字（データの先頭と一致）

                                        BlnRet = Obj_Data1.ToString.StartsWith(Obj_Data2.ToString, ClsVal_SearchInfo.ComparisonType)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_ENDTEXT 'エンド文字（データの末尾と一致）

                                        BlnRet = Obj_Data1.ToString.EndsWith(Obj_Data2.ToString, ClsVal_SearchInfo.ComparisonType)

                                    ' A style not listed here leaves BlnRet at whatever the
                                    ' previous item set. On the first item that value is False,
                                    ' which ends the loop.
                                    Case Else 'どのタイプでも無い

                                End Select

                            ' Date items are compared as text, with the same two-character strip
                            ' and the same style cases as strings.
                            Case "DateTime", "Date" '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                                Obj_Data1 = Nothing 'データ１
                                Obj_Data2 = Nothing 'データ２
                                'データ１
                                Obj_Data1 = ClsVal_SearchKey1.Str_Data
                                If Obj_Data1.ToString.Length >= 2 Then
                                    Obj_Data1 = Obj_Data1.ToString.Substring(2) 'データ長(先頭２文字)を読み飛ばします
                                End If

                                'データ２
                                Obj_Data2 = ClsVal_SearchKey2.Str_Data
                                If Obj_Data2.ToString.Length >= 2 Then
                                    Obj_Data2 = Obj_Data2.ToString.Substring(2) 'データ長(先頭２文字)を読み飛ばします
                                End If

                                Select Case (getStyle And &HFFFF)
                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH '一致

                                        BlnRet = IIf(String.Compare(Obj_Data1, Obj_Data2, ClsVal_SearchInfo.ComparisonType) <> 0, True, False)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_CONTAIN '含む

                                        BlnRet = IIf(Obj_Data1.IndexOf(Obj_Data2, ClsVal_SearchInfo.ComparisonType) <> -1, True, False)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_M_CONTAIN '含まない

                                        BlnRet = IIf(Obj_Data1.IndexOf(Obj_Data2, ClsVal_SearchInfo.ComparisonType) = -1, True, False)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_STARTTEXT 'スタート文字（データの先頭と一致）

                                        BlnRet = Obj_Data1.ToString.StartsWith(Obj_Data2.ToString, ClsVal_SearchInfo.ComparisonType)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_ENDTEXT 'エンド文字（データの末尾と一致）

                                        BlnRet = Obj_Data1.ToString.EndsWith(Obj_Data2.ToString, ClsVal_SearchInfo.ComparisonType)

                                    Case Else 'どのタイプでも無い

                                End Select

                            ' Other types are compared as Object values with late-bound = and <>.
                            ' StartsWith and EndsWith use ToString, which the invariant culture
                            ' keeps stable; for example, 1.5 always becomes "1.5".
                            Case Else 'その他タイプの場合、直接比較

                                Select Case (getStyle And &HFFFF)
                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH '一致

                                        BlnRet = IIf(ClsVal_SearchKey1.Obj_Data(NumCnt1) <> ClsVal_SearchKey2.Obj_Data(NumCnt1), True, False)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_CONTAIN '含む

                                        BlnRet = IIf(ClsVal_SearchKey1.Obj_Data(NumCnt1) = ClsVal_SearchKey2.Obj_Data(NumCnt1), True, False)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_M_CONTAIN '含まない

                                        BlnRet = IIf(ClsVal_SearchKey1.Obj_Data(NumCnt1) <> ClsVal_SearchKey2.Obj_Data(NumCnt1), True, False)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_STARTTEXT 'スタート文字（データの先頭と一致）

                                        BlnRet = ClsVal_SearchKey1.Obj_Data(NumCnt1).ToString.StartsWith(ClsVal_SearchKey2.Obj_Data(NumCnt1).ToString, ClsVal_SearchInfo.ComparisonType)

                                    Case CYRIBEX_SEARCH_GET_STYLE.GET_ENDTEXT 'エンド文字（データの末尾と一致）

                                        BlnRet = ClsVal_SearchKey1.Obj_Data(NumCnt1).ToString.EndsWith(ClsVal_SearchKey2.Obj_Data(NumCnt1).ToString, ClsVal_SearchInfo.ComparisonType)

                                End Select
                        End Select

                        ' Items are joined with AND. The first item that gives False ends the
                        ' loop, so True means every item checked passed. With no items the loop
                        ' does not run and the result stays False.
                        If BlnRet = False Then

                            Exit For

                        End If
                    Next NumCnt1

            Else '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                ' By default every item from 0 to the last ItemType index is checked.
                Dim NumStart As Integer = 0
                Dim NumEnd As Integer = ClsVal_SearchInfo.ItemType.Length - 1

                ' A value other than -1 narrows the loop to that one item. For example, 2 checks
                ' only item 2. The index must be valid for both ItemType and IntVal_GetStyle;
                ' otherwise the exception is caught and recorded.
                If IntVal_CheckIndexNo <> -1 Then
                    NumStart = IntVal_CheckIndexNo
                    NumEnd = IntVal_CheckIndexNo
                End If

                For NumCnt1 = NumStart To NumEnd

                    ' Each item is read with its own style here, so IntVal_GetStyle needs at least
                    ' as many entries as ItemType has.
                    Select Case IntVal_GetStyle(NumCnt1) And &HFFFF

                        ' Tests for empty values and for character classes are not done by text
                        ' comparison; they are handed to SearchKeyCompea for this one item index.
                        Case CYRIBEX_SEARCH_GET_STYLE.GET_ISNULL, CYRIBEX_SEARCH_GET_STYLE.GET_ISNULL_OR_WHITESPACE, _
                             CYRIBEX_SEARCH_GET_STYLE.GET_HAVE_ANY_KEY, CYRIBEX_SEARCH_GET_STYLE.GET_HAVE_LETTER, _
                             CYRIBEX_SEARCH_GET_STYLE.GET_HAVE_NUMBER

                            Dim IntSearchResult As Integer
                            IntSearchResult = SearchKeyCompea(ClsVal_SearchKey1, ClsVal_SearchKey2, ClsVal_SearchInfo, IntVal_GetStyle, IntRef_RetStyle, NumCnt1, 0)

                            ' Each result is mapped per style. GET_HAVE_ANY_KEY passes only on -1.
                            ' GET_HAVE_LETTER passes on -1 or 0. GET_ISNULL passes only on 0.
                            ' GET_ISNULL_OR_WHITESPACE passes on 0 or 1. GET_HAVE_NUMBER passes
                            ' only on 1. Any other result leaves BlnRet unchanged.
                            Select Case IntSearchResult
                                Case -1 ‘条件１が存在する、条件2が存在しない

                                    ' A result of -1 passes only the letter and any-key styles.
                                    Select Case IntVal_GetStyle(NumCnt1) And &HFFFF
                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_HAVE_LETTER, CYRIBEX_SEARCH_GET_STYLE.GET_HAVE_ANY_KEY

                                            BlnRet = True

                                        Case Else

                                            BlnRet = False

                                    End Select

                                Case 0 ‘条件１が存在する、条件2が存在する

                                    ' A result of 0 passes the letter, null and null-or-whitespace
                                    ' styles.
                                    Select Case IntVal_GetStyle(NumCnt1) And &HFFFF
                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_HAVE_LETTER, _
                                             CYRIBEX_SEARCH_GET_STYLE.GET_ISNULL, CYRIBEX_SEARCH_GET_STYLE.GET_ISNULL_OR_WHITESPACE

                                            BlnRet = True

                                        Case Else

                                            BlnRet = False

                                    End Select

                                Case 1 ‘条件１が存在しない、条件2が存在する
                                    ' A result of 1 passes the number and null-or-whitespace
                                    ' styles.
                                    Select Case IntVal_GetStyle(NumCnt1) And &HFFFF
                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_HAVE_NUMBER, CYRIBEX_SEARCH_GET_STYLE.GET_ISNULL_OR_WHITESPACE

                                            BlnRet = True

                                        Case Else

                                            BlnRet = False

                                    End Select

                            End Select

                        ' Every other style goes through the same type-based comparisons as the
                        ' single-style branch, but uses this item's own style.
                        Case Else

                            Select Case ClsVal_SearchInfo.ItemType(NumCnt1).Name
                                Case "String", "Char" '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                                    Obj_Data1 = Nothing 'データ１
                                    Obj_Data2 = Nothing 'データ２
                                    'データ１
                                    Obj_Data1 = ClsVal_SearchKey1.Obj_Data(NumCnt1)
                                    If Obj_Data1.ToString.Length >= 2 Then
                                        Obj_Data1 = Obj_Data1.ToString.Substring(2) 'データ長(先頭２文字)を読み飛ばします
                                    End If

                                    'データ２
                                    Obj_Data2 = ClsVal_SearchKey2.Obj_Data(NumCnt1)
                                    If Obj_Data2.ToString.Length >= 2 Then
                                        Obj_Data2 = Obj_Data2.ToString.Substring(2) 'データ長(先頭２文字)を読み飛ばします
                                    End If

                                    Select Case IntVal_GetStyle(NumCnt1) And &HFFFF
                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH '一致

                                            BlnRet = IIf(String.Compare(Obj_Data1, Obj_Data2, ClsVal_SearchInfo.ComparisonType) <> 0, True, False)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_CONTAIN '含む

                                            BlnRet = IIf(Obj_Data1.IndexOf(Obj_Data2, ClsVal_SearchInfo.ComparisonType) <> -1, True, False)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_M_CONTAIN '含まない

                                            BlnRet = IIf(Obj_Data1.IndexOf(Obj_Data2, ClsVal_SearchInfo.ComparisonType) = -1, True, False)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_STARTTEXT 'スタート文字（データの先頭と一致）

                                            BlnRet = Obj_Data1.ToString.StartsWith(Obj_Data2.ToString, ClsVal_SearchInfo.ComparisonType)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_ENDTEXT 'エンド文字（データの末尾と一致）

                                            BlnRet = Obj_Data1.ToString.EndsWith(Obj_Data2.ToString, ClsVal_SearchInfo.ComparisonType)

                                        Case Else 'どのタイプでも無い

                                    End Select

                                ' As in the single-style branch, date text is taken from Str_Data
                                ' for every date item.
                                Case "DateTime", "Date" '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                                    Obj_Data1 = Nothing 'データ１
                                    Obj_Data2 = Nothing 'データ２
                                    'データ１
                                    Obj_Data1 = ClsVal_SearchKey1.Str_Data
                                    If Obj_Data1.ToString.Length >= 2 Then
                                        Obj_Data1 = Obj_Data1.ToString.Substring(2) 'データ長(先頭２文字)を読み飛ばします
                                    End If

                                    'データ２
                                    Obj_Data2 = ClsVal_SearchKey2.Str_Data
                                    If Obj_Data2.ToString.Length >= 2 Then
                                        Obj_Data2 = Obj_Data2.ToString.Substring(2) 'データ長(先頭２文字)を読み飛ばします
                                    End If

                                    Select Case IntVal_GetStyle(NumCnt1) And &HFFFF
                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH '一致

                                            BlnRet = IIf(String.Compare(Obj_Data1, Obj_Data2, ClsVal_SearchInfo.ComparisonType) <> 0, True, False)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_CONTAIN '含む

                                            BlnRet = IIf(Obj_Data1.IndexOf(Obj_Data2, ClsVal_SearchInfo.ComparisonType) <> -1, True, False)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_M_CONTAIN '含まない

                                            BlnRet = IIf(Obj_Data1.IndexOf(Obj_Data2, ClsVal_SearchInfo.ComparisonType) = -1, True, False)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_STARTTEXT 'スタート文字（データの先頭と一致）

                                            BlnRet = Obj_Data1.ToString.StartsWith(Obj_Data2.ToString, ClsVal_SearchInfo.ComparisonType)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_ENDTEXT 'エンド文字（データの末尾と一致）

                                            BlnRet = Obj_Data1.ToString.EndsWith(Obj_Data2.ToString, ClsVal_SearchInfo.ComparisonType)

                                        Case Else 'どのタイプでも無い

                                    End Select

                                ' Non-text types are again compared with late-bound operators on
                                ' the Object values, or through ToString for the start and end
                                ' styles.
                                Case Else 'その他タイプの場合、直接比較

                                    Select Case IntVal_GetStyle(NumCnt1) And &HFFFF
                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_MATCH '一致

                                            BlnRet = IIf(ClsVal_SearchKey1.Obj_Data(NumCnt1) <> ClsVal_SearchKey2.Obj_Data(NumCnt1), True, False)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_CONTAIN '含む

                                            BlnRet = IIf(ClsVal_SearchKey1.Obj_Data(NumCnt1) = ClsVal_SearchKey2.Obj_Data(NumCnt1), True, False)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_M_CONTAIN '含まない

                                            BlnRet = IIf(ClsVal_SearchKey1.Obj_Data(NumCnt1) <> ClsVal_SearchKey2.Obj_Data(NumCnt1), True, False)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_STARTTEXT 'スタート文字（データの先頭と一致）

                                            BlnRet = ClsVal_SearchKey1.Obj_Data(NumCnt1).ToString.StartsWith(ClsVal_SearchKey2.Obj_Data(NumCnt1).ToString, ClsVal_SearchInfo.ComparisonType)

                                        Case CYRIBEX_SEARCH_GET_STYLE.GET_ENDTEXT 'エンド文字（データの末尾と一致）

                                            BlnRet = ClsVal_SearchKey1.Obj_Data(NumCnt1).ToString.EndsWith(ClsVal_SearchKey2.Obj_Data(NumCnt1).ToString, ClsVal_SearchInfo.ComparisonType)

                                    End Select

                            End Select

                    End Select

                    ' The same AND rule applies: the first failing item ends the loop.
                    If BlnRet = False Then

                        Exit For

                    End If

                Next NumCnt1
            End If

        Catch ex As Exception
            ' An exception, such as a Nothing value or an index out of range, is recorded here.
            ' The method then returns whatever BlnRet held when the exception occurred, so callers
            ' must check the error number too.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SEARCH_KEY_SPECIAL_COMPEA)

        Finally
            ' カルチャ情報を元に戻す
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCultureInfo
        End Try

        ' The culture has already been restored in Finally before this assignment runs.
        SearchKeySpecialCompea = BlnRet

    End Function

    ''' <summary>
    ''' <para>機能:  検索キーファイルの検索キーを読み込む。</para>
    ''' <para>        </para>
    ''' <para>返り値: True  = 読み込み成功</para>
    ''' <para>       False = 読み込み失敗</para>
    ''' <para>        </para>
    ''' <para>機能説明: </para>
    ''' <para></para>
    ''' <para>メモ: </para>
    ''' </summary>
    ''' <param name="ClsVal_SearchArg">(INP)   検索条件情報</param>
    ''' <param name="IntVal_RecodeNo">(INP)   読み込む位置レコード番号</param>
    ''' <param name="ClsRef_SearchKey">(OUT)   検索キーデータ格納先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadSearchKeyTable(ByVal ClsVal_SearchArg As CYRIBEX_SEARCH_ARGUMENT_INFO, _
                                        ByVal IntVal_RecodeNo As Long, _
                                        ByRef ClsRef_SearchKey As CYRIBEX_DATA_SearchKeyInfo, _
                                        Optional ByVal BlnVal_SetObject As Boolean = True) As Boolean

        Dim BlnRet As Boolean = False
        Dim ClsCnvDataInfo() As CYRIBEX_DATA_SearchDataInfo = Nothing

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' Any False return or exception inside this block leaves the result False.
        Try

            ' 検索キーデータをファイルから読み込む
            If Read_SearchKeyOneDataFile(ClsCnvDataInfo, ClsVal_SearchArg.FileInfo, ClsVal_SearchArg.SearchInfoNo, _
                                         IntVal_RecodeNo, CYRIBEX_MASTER_READ_STYLE.ALL, CYRIBEX_MASTERDATA_DELETE_STYLE.OK_DATA) = False Then

                ' A failed file read returns False without a specific error number from this
                ' method.
                Exit Try
            End If

            Dim bOK As Boolean = False

            ' A Nothing array leaves bOK False, so nothing is deserialized and the method returns
            ' False.
            If ClsCnvDataInfo Is Nothing = False Then

                bOK = True

                For CntRec As Integer = 0 To ClsCnvDataInfo.Length - 1
                    ' Every piece must be present, carry record info, and have a non-zero
                    ' Int64_ID. One bad piece rejects the whole record.
                    If ClsCnvDataInfo(CntRec) Is Nothing OrElse _
                       ClsCnvDataInfo(CntRec).Cls_DataRecodeInfo Is Nothing OrElse _
                       ClsCnvDataInfo(CntRec).Cls_DataRecodeInfo.Int64_ID = 0 Then

                        bOK = False
                        Exit For
                    End If
                Next
            End If

            ' 検索キーデータをクラスに置き換える
            If bOK = True Then
                ' ひとつだけの場合
                If ClsCnvDataInfo.Length = 1 Then
                    ' A single piece is deserialized directly, and only its first
                    ' Int32_AllDataSize bytes are used.
                    If GetRead_SearchKeyClassData(ClsCnvDataInfo(0).Byte_Data, ClsRef_SearchKey, ClsCnvDataInfo(0).Cls_DataRecodeInfo.Int32_AllDataSize) = False Then
                        Exit Try
                    End If
                Else
                    Dim bytAllData() As Byte = Nothing
                    ' Several pieces are first turned into one byte array by
                    ' ConvertClsSearchDataInfoToByte. A length of 0 then tells
                    ' GetRead_SearchKeyClassData to use the whole array.
                    If ConvertClsSearchDataInfoToByte(ClsCnvDataInfo, bytAllData) = False OrElse _
                      GetRead_SearchKeyClassData(bytAllData, ClsRef_SearchKey, 0) = False Then
                        Exit Try
                    End If
                End If

                ' 読み込んだデータの確認用に使用するオブジェクトデータを設定する
                If BlnVal_SetObject = True Then
                    ' The check object is built only after deserialization has succeeded. This
                    ' overload does not store the record number into the key, unlike the overload
                    ' below.
                    Call Set_SearchKeyObject(ClsRef_SearchKey, ClsVal_SearchArg.SearchInfo)
                End If

                ' True is reached only when the read, the validation and the deserialization have
                ' all succeeded.
                BlnRet = True
            End If

        Catch ex As Exception
            ' Exceptions thrown by Set_SearchKeyObject or by the helpers also end here, with the
            ' result still False.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_READ_SEARCH_KEY_TABLE)
        End Try

        ReadSearchKeyTable = BlnRet

    End Function

    ''' <summary>
    ''' <para>機能:  検索キーファイルの検索キーを読み込む。</para>
    ''' <para>        </para>
    ''' <para>返り値: True  = 読み込み成功</para>
    ''' <para>       False = 読み込み失敗</para>
    ''' <para>        </para>
    ''' <para>機能説明: </para>
    ''' <para></para>
    ''' <para>メモ: </para>
    ''' </summary>
    ''' <param name="ClsVal_FileInfo">(INP)   ファイル情報</param>
    ''' <param name="ClsVal_SearchInfo">(INP)   検索情報</param>
    ''' <param name="IntVal_SearchInfoNo">(INP)   検索情報番号</param>
    ''' <param name="IntVal_RecodeNo">(INP)   読み込む位置レコード番号</param>
    ''' <param name="ClsRef_SearchKey">(OUT)   検索キーデータ格納先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadSearchKeyTable(ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, _
                                          ByVal ClsVal_SearchInfo As CYRIBEX_SEARCH_DATA_INFO, ByVal IntVal_SearchInfoNo As Integer, _
                                          ByVal IntVal_RecodeNo As Long, _
                                          ByRef ClsRef_SearchKey As CYRIBEX_DATA_SearchKeyInfo, _
                                          Optional ByVal BlnVal_SetObject As Boolean = True) As Boolean

        ' A True result here means that the file read succeeded and no exception was raised. An
        ' empty piece array still gives True and leaves ClsRef_SearchKey as it was passed in.
        ReadSearchKeyTable = False
        ' Unlike the overload above, this one does not check the pieces for missing record info or
        ' a zero ID before deserializing them.
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try


            Dim ClsCnvDataInfo() As CYRIBEX_DATA_SearchDataInfo = Nothing

            ' 検索キーデータをファイルから読み込む
            If Read_SearchKeyOneDataFile(ClsCnvDataInfo, ClsVal_FileInfo, IntVal_SearchInfoNo, IntVal_RecodeNo, _
                                         CYRIBEX_MASTER_READ_STYLE.ALL, CYRIBEX_MASTERDATA_DELETE_STYLE.OK_DATA) = True Then

                ' 検索キーデータをクラスに置き換える
                If Not (ClsCnvDataInfo Is Nothing) Then
                    ' A single piece is read up to its recorded total size; several pieces are
                    ' joined first and then read in full.
                    If ClsCnvDataInfo.Length = 1 Then
                        ' A failed deserialize leaves the result False. Only
                        ' GetRead_SearchKeyClassData sets an error number for it.
                        If GetRead_SearchKeyClassData(ClsCnvDataInfo(0).Byte_Data, ClsRef_SearchKey, ClsCnvDataInfo(0).Cls_DataRecodeInfo.Int32_AllDataSize) = False Then
                            Exit Try
                        End If
                    Else
                        Dim bytAllData() As Byte = Nothing
                        ' OrElse skips deserialization when the conversion fails, so the key is
                        ' not touched in that case.
                        If ConvertClsSearchDataInfoToByte(ClsCnvDataInfo, bytAllData) = False OrElse _
                          GetRead_SearchKeyClassData(bytAllData, ClsRef_SearchKey, 0) = False Then
                            Exit Try
                        End If
                    End If
                End If

                ' 読み込んだデータの確認用に使用するオブジェクトデータを設定する
                If BlnVal_SetObject = True Then
                    ' This call runs even when the piece array was Nothing, so it then works on
                    ' the key exactly as the caller passed it in.
                    Call Set_SearchKeyObject(ClsRef_SearchKey, ClsVal_SearchInfo)
                End If
                ' The record number is stored after the check object has been built. If
                ' ClsRef_SearchKey is Nothing at this point, the exception is caught below and the
                ' method returns False with an error number.
                ClsRef_SearchKey.Int64_SearchKeyRecodeNo = IntVal_RecodeNo
            Else
                ' A failed file read returns False without setting an error number here.
                Exit Try
            End If

            ' This line is reached only after the record number has been stored without an
            ' exception.
            ReadSearchKeyTable = True

        Catch ex As Exception
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_READ_SEARCH_KEY_TABLE)
        End Try

    End Function

    ''' <summary>
    ''' <para>機能:   検索キーミラーファイルを読み込む</para>
    ''' <para>        </para>
    ''' <para>返り値:   検索キーファイル読み込み位置</para>
    ''' <para>機能説明: </para>
    ''' <para></para>
    ''' <para>メモ: </para>
    ''' </summary>
    ''' <param name="ClsVal_FileInfo">(INP)   ファイル情報</param>
    ''' <param name="Int64Val_RecodeNo">(INP)   読み込む位置</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadSearchMirrorTable(ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, _
                                         ByVal Int64Val_RecodeNo As Long) As Long

        ' The result 0 is also the failure value, so a returned 0 must be told apart from real
        ' data by checking the error number.
        ReadSearchMirrorTable = 0
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            Dim bytData() As Byte = Nothing
            Dim FilePoint As Long = 0

            ' The buffer holds exactly one 64-bit entry of IntPrv_Int64Size bytes.
            ReDim bytData(IntPrv_Int64Size - 1)
            ' 読込位置へ
            FilePoint = (Int64Val_RecodeNo - 1) * IntPrv_Int64Size

            ' Record numbers start at 1: record 1 begins at offset 0 and record 3 at 2 ×
            ' IntPrv_Int64Size. Record 0 gives a negative offset, which makes Seek throw, so the
            ' method returns 0 with an error number.
            ClsPrv_FileStream(ClsVal_FileInfo.SearchFileNoM).Seek(FilePoint, SeekOrigin.Begin)

            ' The stream selected by SearchFileNoM is shared through ClsPrv_FileStream and is left
            ' positioned just after this entry.
            ClsPrv_FileStream(ClsVal_FileInfo.SearchFileNoM).Read(bytData, 0, bytData.Length)

            ' The bytes are converted to an Int64 array starting at index 0, and the first element
            ' is returned.
            ReadSearchMirrorTable = ChangeByteToInt64Dim(bytData, 0)(0)

        Catch ex As Exception
            ' On any exception the result stays 0, as set at the top.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_READ_SEARCH_MIRROR_TABLE)
        End Try


    End Function

    ''' <summary>
    ''' <para>機能:  検索キーファイルの検索キーレコードデータを読み込む。</para>
    ''' <para>        </para>
    ''' <para>返り値:  True  = 読み込み成功</para>
    ''' <para>         False = 読み込み失敗</para>
    ''' <para>        </para>
    ''' <para>機能説明:</para>
    ''' <para></para>
    ''' <para>メモ:</para>
    ''' </summary>
    ''' <param name="ClsVal_FileInfo">(INP)   ファイル情報</param>
    ''' <param name="IntVal_RecodeNo">(INP)   読み込む位置レコード番号</param>
    ''' <param name="ClsRef_SearchRecode">(OUT)   データ格納先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReadSearchRecodeTable(ByVal ClsVal_FileInfo As CYRIBEX_DataFileInfo, _
                                           ByVal IntVal_RecodeNo As Long, _
                                           ByRef ClsRef_SearchRecode As CYRIBEX_DATA_SearchRecodeInfo) As Boolean

        Dim BlnRet As Boolean = False

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            ' 検索キーレコードファイルを読み込む
            Call ReadWrite_SearchRecodeData(CYRIBEX_FILE_READ_WRITE.FILE_READ, _
                                            ClsVal_FileInfo.SearchFileNoS, IntVal_RecodeNo, _
                                            ClsRef_SearchRecode, True)

            ' The return value of ReadWrite_SearchRecodeData is not examined, so True means only
            ' that no exception escaped the read.
            BlnRet = True

        Catch ex As Exception
            ' On an exception the result stays False, and ClsRef_SearchRecode holds whatever the
            ' read had filled in before it failed.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_READ_SEARCH_RECODE_TABLE)
        End Try

        ReadSearchRecodeTable = BlnRet

    End Function

    ''' <summary>
    ''' <para>機能:  byte型データ(検索キーデータ)をクラスに置き換える。</para>
    ''' <para>        </para>
    ''' <para>返り値:  True  = 置き換え成功</para>
    ''' <para>         False = 置き換え失敗</para>
    ''' <para>        </para>
    ''' <para>機能説明: </para>
    ''' <para></para>
    ''' <para>メモ: </para>
    ''' </summary>
    ''' <param name="ByteVal_Data">(INP)   置き換えるデータが入ったbyte型データ</param>
    ''' <param name="Ref_Class">(OUT)   データ格納先クラス</param>
    ''' <param name="IntVal_DataLen">(INP)   置き換えデータの長さ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRead_SearchKeyClassData(ByVal ByteVal_Data() As Byte, _
                                                ByRef Ref_Class As CYRIBEX_DATA_SearchKeyInfo, _
                                                Optional ByVal IntVal_DataLen As Integer = 0) As Boolean

        Dim BlnRet As Boolean = False

        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' IntRetryCnt counts failed attempts across all loop passes; blnRetry is cleared at
            ' the start of each pass.
            Dim blnRetry As Boolean = False
            Dim IntRetryCnt As Integer = 0

            ' Each pass builds a new serializer, stream and reader over the same bytes. A pass
            ' that succeeds leaves blnRetry False and ends the loop.
            Do
                blnRetry = False

                ' The serializer is built for CYRIBEX_DATA_SearchKeyInfo, so the bytes must hold
                ' XML for that type in the ClsPrv_TextEncode encoding.
                Dim mySerializer As New System.Xml.Serialization.XmlSerializer(GetType(CYRIBEX_DATA_SearchKeyInfo))
                'バイト配列をシリアル化するために、MemoryStreamに関連付けます
                Dim offset As Integer = 0
                ' A length of 0 means the whole array. Callers pass the recorded size for one
                ' piece and 0 for joined pieces.
                Dim Len As Integer = IntVal_DataLen
                If Len = 0 Then
                    Len = ByteVal_Data.Length
                End If
                ' A length larger than the array, or a Nothing array, makes this constructor throw
                ' outside the inner Try. That case goes to the outer Catch, with no retry and
                ' error number ERR_GET_READ_SEARCH_KEY_CLASS_DATA.
                Using ms As New MemoryStream(ByteVal_Data, offset, Len)
                    Try
                        'memStreamから逆シリアル化し、オブジェクトを得る
                        Using sr As New StreamReader(ms, ClsPrv_TextEncode)
                            ' Default reader settings are used.
                            Dim myXmlSettings As New System.Xml.XmlReaderSettings()
                            Try
                                Dim oRead As System.Xml.XmlReader = Nothing
                                Try
                                    oRead = System.Xml.XmlReader.Create(sr, myXmlSettings)
                                    ' Under Option Strict Off, the Object returned by Deserialize
                                    ' is converted to the key type by late binding. BlnRet is set
                                    ' only after the assignment succeeds.
                                    Ref_Class = mySerializer.Deserialize(oRead)
                                    BlnRet = True
                                Catch ex As Exception
                                    ' A failed deserialize is retried while the count stays below
                                    ' IntPrv_StructureToPtrRetryCount. For example, with a limit
                                    ' of 3 there are at most three attempts; with a limit of 1 or
                                    ' less there is one. This catch sets no error number, so a
                                    ' final failure returns False while the error number stays at
                                    ' success.
                                    IntRetryCnt += 1
                                    If IntRetryCnt < IntPrv_StructureToPtrRetryCount Then
                                        blnRetry = True
                                    End If
                                Finally
                                    If Not oRead Is Nothing Then
                                        oRead.Close()
                                        oRead = Nothing
                                    End If
                                End Try
                            Catch ex As Exception
                                IntRetryCnt += 1
                                If IntRetryCnt < IntPrv_StructureToPtrRetryCount Then
                                    blnRetry = True
                                End If
                            Finally
                                myXmlSettings = Nothing
                            End Try
                        End Using
                    Catch ex As Exception
                        ' Only failures outside the innermost Try reach this catch, for example
                        ' while creating the StreamReader. They are retried under the same limit
                        ' and also set ERR_GET_READ_SEARCH_KEY_CLASS_DATA1.
                        IntRetryCnt += 1
                        If IntRetryCnt < IntPrv_StructureToPtrRetryCount Then
                            blnRetry = True
                        End If
                        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_SEARCH_KEY_CLASS_DATA1)
                    Finally
                        ms.Close()
                    End Try
                End Using 'ms は、ここで破棄されます
                ' The serializer reference is released before the loop condition is checked; a
                ' retry builds a new one.
                mySerializer = Nothing
            Loop While blnRetry = True

        Catch ex As Exception
            ' This catches exceptions thrown outside the retried part, such as from the
            ' MemoryStream constructor. It ends the loop at once with the result False.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_GET_READ_SEARCH_KEY_CLASS_DATA)
        End Try
        ' The result is True only if some attempt deserialized the key. Ref_Class is left
        ' unchanged when every attempt fails.
        GetRead_SearchKeyClassData = BlnRet

    End Function

End Class
