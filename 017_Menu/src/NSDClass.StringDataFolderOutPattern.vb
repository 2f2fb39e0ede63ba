' Provides string helpers for splitting, joining, trimming and locating digits, a builder for
' per-user or machine-wide data folder paths, and an XML-serializable list of output patterns.
' Most methods set their return value to a default first and wrap the body in a Try whose Catch is
' empty, so any exception yields that default or whatever was built so far; Exit Try serves as an
' early return. Several helpers build on each other: GetNumericString and the three-argument
' GetFirstNumericPoint test single characters with NSDIsNumeric, and the two-argument GetLineCount
' forwards to the four-argument overload. NSD_OutPatternInfo keeps its pattern items in a private
' array that AddItem grows, Read_PatternList fills from a file, and Write_PatternList saves.
Imports System.IO
Imports System.Xml.Serialization
Imports SyneLin
Imports SyneLin.NSD_XmlSerialize

Partial Public Class NSDClass

    Partial Public Class NSD_StringInfo
        Implements IDisposable

        ''' <summary>
        ''' States of the left-to-right scan in GetBetweenNumericString; the scan only moves forward
        ''' from Style_Before to Style_Between to Style_After and never returns to an earlier state.
        ''' </summary>
        Private Enum NSD_Between_Style As Integer
            ''' <summary>
            ''' 前数字以外記憶
            ''' </summary>
            Style_Before = 0
            ''' <summary>
            ''' 数字記憶（ある場合）
            ''' </summary>
            Style_Between
            ''' <summary>
            ''' 後の数字のない部分
            ''' </summary>
            Style_After

        End Enum

        ''' <summary>
        ''' Supplies the default for the optional style argument of GetLastNumericBeforeAndAfter.
        ''' </summary>
        Public Enum NSD_LastNumericBeforeAndAfterStyle As Integer
            Style_CutNumeric = 0
        End Enum

        ''' <summary>
        ''' Chooses which ends CheckStartAndLastCutString trims: Style_Start removes a prefix,
        ''' Style_Last removes a suffix, and Style_Both removes a prefix and then a suffix.
        ''' </summary>
        Public Enum NSD_StartLastStyle As Integer
            Style_Start = 0
            Style_Last
            ''' <summary>
            ''' 開始と終端にあるものをカット
            ''' </summary>
            Style_Both
        End Enum

        ''' <summary>
        ''' Splits on commas and rejoins the pieces with StrVal_JoinString, which defaults to CRLF,
        ''' so "a,b,c" becomes "a", "b" and "c" on separate lines; if an exception occurs, the text
        ''' joined so far is returned, or Nothing if nothing was joined.
        ''' </summary>
        Public Function NSDJoin(StrVal_Str As String, Optional StrVal_JoinString As String = vbCrLf) As String
            NSDJoin = Nothing
            Try
                ' The comma separator is fixed here; only the joining string can be chosen by the
                ' caller.
                Dim StrW_List() As String = NSDSplit(StrVal_Str, ",")
                NSDJoin = StrW_List(0)
                For i As Integer = 1 To StrW_List.Length - 1
                    NSDJoin &= StrVal_JoinString & StrW_List(i)
                Next

            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' カット文字列をカットする
        ''' </summary>
        ''' <param name="StrVal_Str">元となる文字列</param>
        ''' <param name="StrVal_CutString">カットする文字列</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function NSDCutString(StrVal_Str As String, StrVal_CutString As String) As String
            ' The result starts as a copy of the input, so when the input is null or empty, or
            ' when Replace throws, that copy is returned unchanged.
            NSDCutString = CloneStringValue(StrVal_Str)
            Try
                If String.IsNullOrEmpty(NSDCutString) = False Then
                    ' Removes every occurrence, not just the first. String.Replace throws on an
                    ' empty or Nothing cut string; the empty Catch then returns the uncut copy.
                    NSDCutString = NSDCutString.Replace(StrVal_CutString, "")
                End If
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' 数字がある文字列の場合、最後の数字より前と後を分ける
        ''' </summary>
        ''' <param name="StrVal_Source">解析したい文字列</param>
        ''' <param name="StrRef_BeforeString">数字より前の文字列</param>
        ''' <param name="StrRef_AfterString">数字より後ろの文字列</param>
        ''' <param name="IntVal_NumericStyle"></param>
        ''' <returns></returns>
        ''' <remarks>StrVal_Sourceが数字を含む場合のみTrueを返す</remarks>
        Public Function GetLastNumericBeforeAndAfter(StrVal_Source As String, _
            ByRef StrRef_BeforeString As String, _
            ByRef StrRef_AfterString As String, _
            Optional IntVal_NumericStyle As NSD_LastNumericBeforeAndAfterStyle = NSD_LastNumericBeforeAndAfterStyle.Style_CutNumeric) As Boolean

            ' Returns True only when an ASCII digit 0-9 is found; full-width digits are not
            ' checked here.
            GetLastNumericBeforeAndAfter = False
            Try
                If String.IsNullOrEmpty(StrVal_Source) = True Then
                    Exit Try
                End If

                ' The ByRef outputs are cleared only after the empty check, so for a null or empty
                ' source they keep whatever the caller passed in.
                StrRef_BeforeString = Nothing
                StrRef_AfterString = Nothing

                Dim IntW_Lop As Integer
                Dim IntW_LastNumberIndex As Integer = -1
                ' Takes the LastIndexOf for each of the ten digits and keeps the largest, which is
                ' the position of the rightmost digit; a digit that is absent returns -1 and never
                ' wins.
                For IntW_Lop = 0 To 9
                    Dim IntW_LastIndexThisCheck As Integer = StrVal_Source.LastIndexOf(IntW_Lop.ToString())
                    If IntW_LastNumberIndex < IntW_LastIndexThisCheck Then
                        IntW_LastNumberIndex = IntW_LastIndexThisCheck
                    End If
                Next
                If IntW_LastNumberIndex = -1 Then
                    Exit Try
                End If

                ' The digit at the found index is dropped: for "ab12cd" the index is 3, so Before
                ' is "ab1" and After is "cd". A trailing digit gives an empty After.
                StrRef_BeforeString = StrVal_Source.Substring(0, IntW_LastNumberIndex)
                StrRef_AfterString = StrVal_Source.Substring(IntW_LastNumberIndex + 1)
                GetLastNumericBeforeAndAfter = True
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Returns the final character as a one-character string, or Nothing for a null or empty
        ''' source.
        ''' </summary>
        Public Function GetLastString(StrVal_Source As String) As String
            GetLastString = Nothing
            Try
                If String.IsNullOrEmpty(StrVal_Source) Then
                    Exit Try
                End If
                With StrVal_Source
                    GetLastString = .Substring(.Length - 1, 1)
                End With
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' 数字か比べる(全角対応)
        ''' </summary>
        ''' <param name="StrVal_Source">チェック文字列</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function NSDIsNumeric(StrVal_Source As String) As Boolean
            ' Tries VB IsNumeric first, then retries after mapping full-width digits and kanji
            ' numerals to ASCII digits.
            NSDIsNumeric = False
            Try
                If String.IsNullOrEmpty(StrVal_Source) Then
                    Exit Try
                End If

                ' Strings that IsNumeric already accepts return here, so the replacement pass runs
                ' only for other input.
                If IsNumeric(StrVal_Source) Then
                    NSDIsNumeric = True
                    Exit Try
                End If

                ' Each Replace maps one character. Mixed input such as "１2" becomes "12" and
                ' passes.
                Dim StrW_Source As String = StrVal_Source
                StrW_Source = StrW_Source.Replace("１", "1")
                StrW_Source = StrW_Source.Replace("２", "2")
                StrW_Source = StrW_Source.Replace("３", "3")
                StrW_Source = StrW_Source.Replace("４", "4")
                StrW_Source = StrW_Source.Replace("５", "5")
                StrW_Source = StrW_Source.Replace("６", "6")
                StrW_Source = StrW_Source.Replace("７", "7")
                StrW_Source = StrW_Source.Replace("８", "8")
                StrW_Source = StrW_Source.Replace("９", "9")
                StrW_Source = StrW_Source.Replace("０", "0")
                StrW_Source = StrW_Source.Replace("一", "1")
                StrW_Source = StrW_Source.Replace("二", "2")
                StrW_Source = StrW_Source.Replace("三", "3")
                StrW_Source = StrW_Source.Replace("四", "4")
                StrW_Source = StrW_Source.Replace("五", "5")
                StrW_Source = StrW_Source.Replace("六", "6")
                StrW_Source = StrW_Source.Replace("七", "7")
                StrW_Source = StrW_Source.Replace("八", "8")
                StrW_Source = StrW_Source.Replace("九", "9")
                ' 十 is replaced with the literal "10", so "十五" becomes "105" and "二十" becomes
                ' "210". Both are numeric, so the result is True, but the mapped text does not
                ' equal the numeral's value.
                StrW_Source = StrW_Source.Replace("十", "10")
                NSDIsNumeric = IsNumeric(StrW_Source)

            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' 指定先頭、最終部分にある数字部分を抽出する(一番最後の数字を取得)
        ''' </summary>
        ''' <param name="StrVal_Source">抽出したい文字列</param>
        ''' <param name="BlnVal_CheckFirstOrLast">True=先頭, False=最後</param>
        ''' <param name="StrRef_Number">抽出した数字</param>
        ''' <param name="StrRef_Other">それ以外の数字があった場合の文字列</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNumericString(StrVal_Source As String, _
                                         BlnVal_CheckFirstOrLast As Boolean, _
                                         ByRef StrRef_Number As String, _
                                         ByRef StrRef_Other As String) As Boolean
            ' The result is True whenever the scan finishes, even if no digit was found; it does
            ' not signal whether a number exists.
            GetNumericString = False
            Try
                ' For a null or empty source the method returns True and leaves both ByRef outputs
                ' as the caller passed them.
                If String.IsNullOrEmpty(StrVal_Source) = True Then
                    GetNumericString = True
                    Exit Try

                End If
                '文字数
                Dim IntW_StrLopPointStart As Integer = 0
                '開始文字位置
                Dim IntW_StrLopPointEnd As Integer = 0
                '終了文字位置
                Dim IntW_StrLopPointStep As Integer = 1 '増減数
                ' True scans from index 0 up to the end. False starts at the last index and steps
                ' -1 down to the end value, which stays 0.
                If BlnVal_CheckFirstOrLast = True Then
                    IntW_StrLopPointEnd = StrVal_Source.Length - 1
                Else
                    IntW_StrLopPointStart = StrVal_Source.Length - 1
                    IntW_StrLopPointStep = -1
                End If
                Dim BlnW_FirstOrLastRangeTouch As Boolean = False
                '既に最初の数字以外にいる場合、以降は数字がでてもOK(あちこちに数字があった場合)
                Dim StrW_ChkNumber As String = Nothing
                'チェック中の文字列
                Dim StrW_LastFirstNumber As String = Nothing
                ' The first non-digit sets BlnW_FirstOrLastRangeTouch, and from then on every
                ' character, digits included, goes to the "other" text, so only the leading or
                ' trailing run counts as the number.
                For i = IntW_StrLopPointStart To IntW_StrLopPointEnd Step IntW_StrLopPointStep
                    Dim StrW_OneChar As String = StrVal_Source.Substring(i, 1)
                    If BlnVal_CheckFirstOrLast = True Then
                        '先頭チェック
                        If BlnW_FirstOrLastRangeTouch = False AndAlso NSDIsNumeric(StrW_OneChar) Then
                            StrW_ChkNumber &= StrW_OneChar
                        Else
                            StrW_LastFirstNumber &= StrW_OneChar
                            BlnW_FirstOrLastRangeTouch = True
                        End If
                    Else
                        '末尾チェック
                        If BlnW_FirstOrLastRangeTouch = False AndAlso NSDIsNumeric(StrW_OneChar) Then
                            ' When scanning from the end, characters are prepended so both outputs
                            ' keep their original order: "abc123" gives Number "123" and Other
                            ' "abc".
                            StrW_ChkNumber = StrW_OneChar & StrW_ChkNumber
                        Else
                            StrW_LastFirstNumber = StrW_OneChar & StrW_LastFirstNumber
                            BlnW_FirstOrLastRangeTouch = True
                        End If
                    End If
                Next

                ' If there is no digit run at the chosen end, StrRef_Number becomes Nothing and
                ' StrRef_Other receives the whole string.
                StrRef_Number = StrW_ChkNumber
                StrRef_Other = StrW_LastFirstNumber

                GetNumericString = True
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' 数字に挟まれた文字を返す
        ''' </summary>
        ''' <param name="StrVal_Source">解析したい文字列</param>
        ''' <param name="StrRef_Before">数字より前に抽出した部分文字</param>
        ''' <param name="StrRef_Number">数字をその間に発見した場合の文字列</param>
        ''' <param name="StrRef_After">数字より後にある数字以外の文字列(1件目のみ)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBetweenNumericString(StrVal_Source As String, _
            ByRef StrRef_Before As String, _
            ByRef StrRef_Number As String, _
            ByRef StrRef_After As String) As Boolean

            ' Splits the source into the text before the first digit run, that run, and everything
            ' after it. "ab12cd34" gives "ab", "12" and "cd34", because later digits stay in the
            ' After part.
            GetBetweenNumericString = False
            Try
                Dim StrW_Before As String = Nothing
                Dim StrW_Number As String = Nothing
                Dim StrW_After As String = Nothing
                '返す文字列
                If String.IsNullOrEmpty(StrVal_Source) = True Then
                    ' An empty source returns True with the ByRef outputs untouched; a source with
                    ' no digits puts everything into Before and leaves Number and After as
                    ' Nothing.
                    GetBetweenNumericString = True
                    Exit Try

                End If
                '文字数
                Dim IntW_StrLopPointStart As Integer = 0
                '開始文字位置
                Dim IntW_StrLopPointEnd As Integer = StrVal_Source.Length - 1
                '終了文字位置
                Dim IntW_BetweenStyle As NSD_Between_Style = NSD_Between_Style.Style_Before
                ' Each character is tested on its own with VB IsNumeric, so a sign or decimal
                ' point is not taken as part of the number.
                For i = IntW_StrLopPointStart To IntW_StrLopPointEnd
                    Dim StrW_OneChar As String = StrVal_Source.Substring(i, 1)
                    Select Case IntW_BetweenStyle
                        Case NSD_Between_Style.Style_Before
                            'いままでは数字以外
                            If IsNumeric(StrW_OneChar) Then
                                StrW_Number &= StrW_OneChar
                                IntW_BetweenStyle = NSD_Between_Style.Style_Between
                            Else
                                StrW_Before &= StrW_OneChar
                            End If
                        ' The first non-digit after the run switches to Style_After, and the
                        ' Select then sends every remaining character to After without testing it.
                        Case NSD_Between_Style.Style_Between
                            '数字記憶中
                            If IsNumeric(StrW_OneChar) Then
                                '数字なので記憶
                                StrW_Number &= StrW_OneChar
                            Else
                                '数字ではない部分
                                StrW_After &= StrW_OneChar
                                IntW_BetweenStyle = NSD_Between_Style.Style_After
                            End If
                        Case NSD_Between_Style.Style_After
                            '後記憶中
                            StrW_After &= StrW_OneChar
                    End Select
                Next
                ' Parts that received no characters are returned as Nothing rather than as empty
                ' strings.
                StrRef_Before = StrW_Before
                StrRef_Number = StrW_Number
                StrRef_After = StrW_After

                GetBetweenNumericString = True
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' 指定文字コードでsplitした際の配列数を返す
        ''' </summary>
        ''' <param name="StrVal_Data"></param>
        ''' <param name="BlnVal_NullIsZero">Nullの場合(1件はみ出て-1になる)TrueならReturn=なし False=1 字単位記憶Ver</param>
        ''' <param name="StrVal_CrCode"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLineCount(StrVal_Data As String, BlnVal_NullIsZero As Boolean, Optional StrVal_CrCode As String = vbCrLf) As Integer
            GetLineCount = 0
            Try
                Dim StrW_Line() As String = Nothing
                ' Forwards to the overload and discards the split lines it returns, so both
                ' overloads count in the same way.
                GetLineCount = GetLineCount(StrVal_Data, BlnVal_NullIsZero, StrW_Line, StrVal_CrCode)
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' 指定文字コードでsplitした際の配列数を返す(1回のSplitで一緒に取得、StrRef_LineDataは上書き)
        ''' </summary>
        ''' <param name="StrVal_Data">文字列</param>
        ''' <param name="BlnVal_NullIsZero">Nullの場合(1件はみ出て-1になる)TrueならReturn=なし False=1 字単位記憶Ver</param>
        ''' <param name="StrRef_LineData">文字列配列</param>
        ''' <param name="StrVal_CrCode">改行コード</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLineCount(StrVal_Data As String, BlnVal_NullIsZero As Boolean, ByRef StrRef_LineData() As String, Optional StrVal_CrCode As String = vbCrLf) As Integer
            ' Returns the number of pieces NSDSplit produces for the given line break. The pieces
            ' themselves are returned through StrRef_LineData, which is always reset first.
            GetLineCount = 0
            Try
                StrRef_LineData = Nothing
                ' Null or empty data returns 0 only when BlnVal_NullIsZero is True; otherwise
                ' empty data is still split and counted.
                If String.IsNullOrEmpty(StrVal_Data) = True And BlnVal_NullIsZero = True Then
                    Exit Try

                End If

                Dim StrW_Lines() As String = NSDSplit(StrVal_Data, StrVal_CrCode)
                ' The caller receives a copy of the array, so changing StrRef_LineData does not
                ' affect the array whose length is returned.
                StrRef_LineData = CType(StrW_Lines.Clone, String())
                Return StrW_Lines.Length
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' 指定文字列開始の半角、全角スペースを返す
        ''' </summary>
        ''' <param name="StrVal_Source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetStartSpaceString(StrVal_Source As String) As String
            ' Collects the leading half-width and full-width spaces; a string that does not start
            ' with a space yields Nothing rather than "".
            GetStartSpaceString = Nothing
            Try
                If String.IsNullOrEmpty(StrVal_Source) = True Then Exit Try
                Dim IntW_StrLopPointEnd As Integer = StrVal_Source.Length - 1
                '終了文字位置
                Dim StrW_OneChar As String
                For i = 0 To IntW_StrLopPointEnd
                    StrW_OneChar = StrVal_Source.Substring(i, 1)
                    ' Only U+0020 and the ideographic space U+3000 count; tabs and other
                    ' whitespace end the run.
                    Select Case StrW_OneChar
                        Case " ", "　"
                            GetStartSpaceString &= StrW_OneChar
                        Case Else
                            ' The first character that is not a space leaves the method, keeping
                            ' the prefix collected so far.
                            Exit Try

                    End Select
                Next
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' trimのサポート関数
        ''' </summary>
        ''' <param name="StrVal_Source">対象となる文字列</param>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Public Function NSDTrim(StrVal_Source As String) As String
            ' Nothing passes through as Nothing. Other input is trimmed with String.Trim, which
            ' removes all leading and trailing whitespace, full-width spaces included.
            NSDTrim = Nothing
            Try
                If StrVal_Source Is Nothing Then Exit Try
                NSDTrim = StrVal_Source.Trim
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' 文字が指定文字を含むか確認する
        ''' </summary>
        ''' <param name="StrVal_SourceData">検索される文字</param>
        ''' <param name="StrVal_CheckData">検索する文字</param>
        ''' <param name="StrVal_Division">検索される文字の区切り文字</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsFoundString(StrVal_SourceData As String, _
                                      StrVal_CheckData As String, _
                                      Optional StrVal_Division As String = ",") As Boolean
            ' Compares whole items, not substrings: "A,B,C" with "B" gives True, while "AB" or
            ' "A,B" gives False. An empty source or search value gives False.
            IsFoundString = False
            Try
                If String.IsNullOrEmpty(StrVal_SourceData) Then
                    Exit Try

                End If
                If String.IsNullOrEmpty(StrVal_CheckData) Then
                    Exit Try

                End If
                ' The divider defaults to a comma; any divider string can be passed, so for
                ' example ";" searches a semicolon list.
                Dim StrW_List() As String = NSDSplit(StrVal_SourceData, StrVal_Division)

                For i As Integer = 0 To StrW_List.Length - 1
                    ' The first matching item ends the search through Exit Try.
                    If StrW_List(i) = StrVal_CheckData Then
                        IsFoundString = True
                        Exit Try

                    End If

                Next

            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' StartsWithの改良版(配列による複雑探査を行う)(残基変換も一緒に行う)
        ''' </summary>
        ''' <param name="StrVal_Source"></param>
        ''' <param name="StrVal_CheckString"></param>
        ''' <param name="StrVal_ChangeSource">残基を置き換える対象の文字列</param>
        ''' <param name="StrVal_ChangeString">残基変換用文字列</param>
        ''' <param name="StrRef_CheckString">Trueの場合残基のあった文字列を返す(Optionalで省略可)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function NSDStartsWith(ByVal StrVal_Source As String, _
                                      ByVal StrVal_CheckString As String, _
                                      ByVal StrVal_ChangeSource As String, _
                                      ByVal StrVal_ChangeString() As String, _
                                      Optional ByRef StrRef_CheckString As String = Nothing) As Boolean
            ' StartsWith that can replace a placeholder token (StrVal_ChangeSource) with each
            ' candidate in StrVal_ChangeString and retry until one variant matches.
            NSDStartsWith = False
            Try

                If String.IsNullOrEmpty(StrVal_Source) Then Exit Try
                If String.IsNullOrEmpty(StrVal_CheckString) Then Exit Try
                Dim BlnW_SourceHasToken As Boolean = False   '残基あるかのフラグ
                Dim BlnW_CheckStringHasToken As Boolean = False  'チェック文字列にも残基があるかのフラグ
                ' An empty token or a Nothing candidate array leaves both flags False, so the
                ' method falls back to a plain StartsWith.
                If String.IsNullOrEmpty(StrVal_ChangeSource) = False Then
                    If StrVal_ChangeString Is Nothing = False Then
                        ' If both strings contain the token, the branch below for the source is
                        ' chosen and the check string is used as given.
                        BlnW_SourceHasToken = (StrVal_Source.IndexOf(StrVal_ChangeSource) <> -1) '残基チェック
                        BlnW_CheckStringHasToken = (StrVal_CheckString.IndexOf(StrVal_ChangeSource) <> -1) '残基チェック
                    End If
                End If

                '置き換え後の文字列
                If BlnW_SourceHasToken = False AndAlso BlnW_CheckStringHasToken = False Then
                    '残基なしなので通常処理
                    NSDStartsWith = StrVal_Source.StartsWith(StrVal_CheckString)
                    ' On a plain match the ByRef output receives a copy of the check string; on no
                    ' match it keeps the caller's value.
                    If NSDStartsWith Then StrRef_CheckString = CloneStringValue(StrVal_CheckString)
                ElseIf BlnW_SourceHasToken Then
                    'Sourceに残基あり
                    For i As Integer = 0 To StrVal_ChangeString.Length - 1
                        ' Each candidate starts from a fresh copy of the source, so replacements
                        ' never build on each other. With source "A#B", token "#", candidates
                        ' {"1","2"} and check "A2", "A1B" fails and "A2B" matches.
                        Dim StrW_ChgSource As String = CloneStringValue(StrVal_Source)
                        ' A candidate equal to the token needs no replacement, so the unchanged
                        ' source is tested.
                        If StrVal_ChangeSource <> StrVal_ChangeString(i) Then
                            StrW_ChgSource = StrW_ChgSource.Replace(StrVal_ChangeSource, StrVal_ChangeString(i))
                        End If

                        ' When the source side matches, the output is the original check string,
                        ' not the replaced source.
                        If StrW_ChgSource.StartsWith(StrVal_CheckString) Then
                            '発見
                            StrRef_CheckString = CloneStringValue(StrVal_CheckString)
                            NSDStartsWith = True
                            Exit Try

                        End If
                    Next
                Else
                    'Checkstringに残基あり
                    For i As Integer = 0 To StrVal_ChangeString.Length - 1
                        ' Here only the check string has the token. Each candidate is substituted
                        ' into a fresh copy of it and tested against the unchanged source.
                        Dim StrW_ChgCheckString As String = CloneStringValue(StrVal_CheckString)
                        If StrVal_ChangeSource <> StrVal_ChangeString(i) Then
                            StrW_ChgCheckString = StrW_ChgCheckString.Replace(StrVal_ChangeSource, StrVal_ChangeString(i))
                        End If

                        ' On a match the output is the replaced check string, so the caller learns
                        ' which candidate succeeded.
                        If StrVal_Source.StartsWith(StrW_ChgCheckString) Then
                            '発見
                            StrRef_CheckString = CloneStringValue(StrW_ChgCheckString)
                            NSDStartsWith = True
                            Exit Try

                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' 指定文字列の初めにある数字(一部含む)否かチェック
        ''' </summary>
        ''' <param name="StrVal_Source">確認したい文字列</param>
        ''' <returns>始めにあるもっとも前にある数字、出てこない場合=-1</returns>
        ''' <remarks></remarks>
        Public Function GetFirstNumericPoint(StrVal_Source As String) As Integer
            ' Returns the smallest index of any digit, or -1 if there is none. The string is
            ' widened first, so half-width and full-width digits are found the same way.
            GetFirstNumericPoint = -1
            Try
                If NSDIsNullOrEmpty(StrVal_Source) = True Then Exit Try
                Dim StrW_ChgSouce As String = CloneStringValue(StrVal_Source)

                '全角化
                StrW_ChgSouce = StrConv(StrW_ChgSouce, VbStrConv.Wide)
                ' Searches for each digit separately and keeps the smallest index found. The index
                ' is taken in the widened copy, not in the original string.
                For i As Integer = 0 To 9
                    ' The full-width digits ０ to ９ are consecutive in Unicode, so adding i to the
                    ' code of ０ gives the full-width form of digit i.
                    Dim StrW_Num As String = ChrW(Microsoft.VisualBasic.AscW("０") + i)
                    Dim IntW_FindingPoint As Integer = StrW_ChgSouce.IndexOf(StrW_Num)
                    If IntW_FindingPoint <> -1 Then
                        '見つかった
                        If GetFirstNumericPoint = -1 Then
                            'いままで見つからん場合そのまま代入
                            GetFirstNumericPoint = IntW_FindingPoint
                        ElseIf GetFirstNumericPoint > IntW_FindingPoint Then
                            'いままでの情報よりもさらに先頭位置が近い場合更新
                            GetFirstNumericPoint = IntW_FindingPoint
                        End If
                    End If
                Next

            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' 指定文字列の一点にある数字がその点の前・後にあるか?
        ''' </summary>
        ''' <param name="StrVal_Source">検査する文字列</param>
        ''' <param name="IntVal_CheckPoint">検査位置</param>
        ''' <param name="BlnVal_First">T=その点より前にあるか F=その点より後にあるか</param>
        ''' <returns>もっとも近くにある数字の位置,みつからない場合=-1</returns>
        ''' <remarks></remarks>
        Public Function GetFirstNumericPoint(StrVal_Source As String, IntVal_CheckPoint As Integer, BlnVal_First As Boolean) As Integer
            ' Returns -1 when nothing is found. A null or empty source, or any exception, also
            ' gives -1.
            GetFirstNumericPoint = -1
            Try
                If NSDIsNullOrEmpty(StrVal_Source) = True Then Exit Try
                Dim StrW_ChgSouce As String = CloneStringValue(StrVal_Source)

                '全角化
                StrW_ChgSouce = StrConv(StrW_ChgSouce, VbStrConv.Wide)
                ' By default the scan runs forward from IntVal_CheckPoint to the last index.
                Dim IntW_LopChange As Integer = 1
                Dim IntW_LopStartPoint As Integer = 0
                Dim IntW_LopEndPoint As Integer = StrW_ChgSouce.Length - 1

                '検索方向決定
                If BlnVal_First = False Then
                    '後検索
                    IntW_LopStartPoint = IntW_LopEndPoint
                    ' A backward scan starts at IntVal_CheckPoint, capped at the last index. A
                    ' negative check point makes the loop run zero times, so the result is -1.
                    If IntVal_CheckPoint < IntW_LopStartPoint Then IntW_LopStartPoint = IntVal_CheckPoint
                    IntW_LopEndPoint = 0
                    IntW_LopChange = -1
                Else
                    ' A forward scan from beyond the end has nothing to look at. A negative check
                    ' point instead makes Substring throw, and the Catch returns -1.
                    If IntVal_CheckPoint > IntW_LopEndPoint Then
                        '最後より後ろに数字のみあるのは無条件でないです
                        Exit Try

                    End If

                    IntW_LopStartPoint = IntVal_CheckPoint
                End If

                Dim IntW_FindingPoint As Integer = -1
                ' Forward mode stops at the first digit at or after the check point; for "ab12"
                ' from 0 it returns 2.
                For i As Integer = IntW_LopStartPoint To IntW_LopEndPoint Step IntW_LopChange
                    Dim StrW_OneChar As String = StrW_ChgSouce.Substring(i, 1)
                    If NSDIsNumeric(StrW_OneChar) Then
                        IntW_FindingPoint = i
                        ' Backward mode keeps going through the digit run and stops at the first
                        ' non-digit before it, so it returns the run's leftmost index: for
                        ' "ab123cd" from 5 it returns 2, not 4.
                        If BlnVal_First = False Then
                            Continue For
                        Else
                            Exit For
                        End If
                    ElseIf IntW_FindingPoint <> -1 Then
                        'いままで探しているものがある場合
                        Exit For
                    End If
                Next

                GetFirstNumericPoint = IntW_FindingPoint

            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' データ開始・終端チェック及び文字カットを行う
        ''' </summary>
        ''' <param name="IntVal_Style">チェック部所 0=先頭,1=終了</param>
        ''' <param name="StrVal_Data">対象となる文字列</param>
        ''' <param name="StrVal_CheckStartString">検出したい文字</param>
        ''' <param name="StrVal_CheckLastString">検出したい文字</param>
        ''' <returns>処理結果文字列</returns>
        ''' <remarks></remarks>
        Public Function CheckStartAndLastCutString(IntVal_Style As NSD_StartLastStyle,
            StrVal_Data As String,
            StrVal_CheckStartString As String,
            StrVal_CheckLastString As String) As String
            ' Removes at most one copy of the prefix and one copy of the suffix; null or empty
            ' data is returned as given.
            CheckStartAndLastCutString = StrVal_Data
            Try
                If String.IsNullOrEmpty(CheckStartAndLastCutString) Then Exit Try
                Select Case IntVal_Style
                    Case NSD_StartLastStyle.Style_Start, NSD_StartLastStyle.Style_Both
                        If Not String.IsNullOrEmpty(StrVal_CheckStartString) Then
                            If CheckStartAndLastCutString.StartsWith(StrVal_CheckStartString) Then
                                '先頭に文字がある場合
                                CheckStartAndLastCutString = CheckStartAndLastCutString.Substring(StrVal_CheckStartString.Length)
                            End If
                        End If
                End Select
                ' The prefix is removed before the suffix is tested, so overlaps resolve in that
                ' order: "aba" with prefix "ab" and suffix "ba" under Style_Both gives "a". If
                ' removing the prefix leaves nothing, the method returns "".
                If String.IsNullOrEmpty(CheckStartAndLastCutString) Then Exit Try
                Select Case IntVal_Style
                    Case NSD_StartLastStyle.Style_Last, NSD_StartLastStyle.Style_Both
                        If Not String.IsNullOrEmpty(StrVal_CheckLastString) Then
                            ' Only an exact ending is removed: "[abc]" with "[" and "]" under
                            ' Style_Both gives "abc".
                            If CheckStartAndLastCutString.EndsWith(StrVal_CheckLastString) Then
                                '末尾に文字がある場合
                                CheckStartAndLastCutString = CheckStartAndLastCutString.Substring(0, CheckStartAndLastCutString.Length - StrVal_CheckLastString.Length)
                            End If
                        End If
                End Select
            Catch ex As Exception
            End Try
        End Function

    End Class


    ''' <summary>
    ''' Builds data folder paths of the form special folder, company and product, with an old-name
    ''' variant; the object holds no state.
    ''' </summary>
    Public Class NSD_DataFolderInfo
        Implements IDisposable

        Public Sub New()
            Try
            Catch ex As Exception
            End Try
        End Sub
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' データフォルダ名の返却
        ''' </summary>
        ''' <param name="BlnVal_CommonApplicationData">True=CommonApplicationData False=ApplicationData</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDataFolder(Optional BlnVal_CommonApplicationData As Boolean = True) As String  'データ格納フォルダ名
            ' Example: with the machine-wide folder on Windows, the result looks like
            ' C:\ProgramData\Company\Product. The path is only built; the folder is not created.
            GetDataFolder = Nothing
            Try
                ' The system name set in Mdl_NSDSystemCommonInformation takes priority; if it is
                ' empty, the name from GetAppName is used.
                Dim StrW_ProductName As String = Mdl_NSDSystemCommonInformation.StrPub_SystemName
                If String.IsNullOrEmpty(StrW_ProductName) Then
                    'システム名が無い場合EXE名から判断
                    StrW_ProductName = GetAppName()
                End If
                ' If the assembly has no company attribute, the assembly name takes its place, so
                ' the path always has a middle segment.
                Dim StrW_CompanyName As String = My.Application.Info.CompanyName
                If String.IsNullOrEmpty(StrW_CompanyName) Then
                    StrW_CompanyName = My.Application.Info.AssemblyName
                End If
                If BlnVal_CommonApplicationData Then
                    GetDataFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                Else
                    GetDataFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                End If

                ' The parts are joined with the platform separator character and no trailing
                ' separator.
                GetDataFolder = GetDataFolder & Path.DirectorySeparatorChar & StrW_CompanyName & _
                    Path.DirectorySeparatorChar & StrW_ProductName
            Catch ex As Exception
            End Try
        End Function
        ''' <summary>
        ''' データフォルダ名(旧システム)の返却
        ''' </summary>
        ''' <param name="BlnVal_CommonApplicationData">True=CommonApplicationData False=ApplicationData</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDataFolder_Old(Optional BlnVal_CommonApplicationData As Boolean = True) As String  'データ格納フォルダ名
            ' Same path rules as GetDataFolder, but the product segment comes from
            ' StrPub_SystemOldName, so data stored under an earlier system name can be located.
            GetDataFolder_Old = Nothing
            Try
                ' Only this line differs from GetDataFolder; a change to the path layout must be
                ' made in both methods.
                Dim StrW_ProductName As String = Mdl_NSDSystemCommonInformation.StrPub_SystemOldName
                If String.IsNullOrEmpty(StrW_ProductName) Then
                    'システム名が無い場合EXE名から判断
                    StrW_ProductName = GetAppName()
                End If
                Dim StrW_CompanyName As String = My.Application.Info.CompanyName
                If String.IsNullOrEmpty(StrW_CompanyName) Then
                    StrW_CompanyName = My.Application.Info.AssemblyName
                End If
                If BlnVal_CommonApplicationData Then
                    GetDataFolder_Old = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                Else
                    GetDataFolder_Old = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                End If

                GetDataFolder_Old = GetDataFolder_Old & Path.DirectorySeparatorChar & StrW_CompanyName & _
                    Path.DirectorySeparatorChar & StrW_ProductName
            Catch ex As Exception
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Serialized with XmlSerializer under the short element names given in the attributes;
    ''' renaming them makes existing saved files unreadable.
    ''' </summary>
    <XmlRoot("N_OutPI")>
    Public Class NSD_OutPatternInfo
        Implements IDisposable
        Private IntCls_SelectPatternNo As Integer = 0
        Private Cls_List() As NSD_OutPattern_ListItem = Nothing
        ''' <summary>
        ''' The public properties wrap the private fields so that XmlSerializer, which reads public
        ''' members, writes the selection as SNo and the items as List.
        ''' </summary>
        <Xml.Serialization.XmlElement("SNo")>
        Public Property SelectNo As Integer
            Get
                Return IntCls_SelectPatternNo
            End Get
            Set(value As Integer)
                IntCls_SelectPatternNo = value
            End Set
        End Property
        ''' <summary>
        ''' Because the array property uses XmlElement, each item is written as its own "List"
        ''' element directly under the root, with no wrapping element.
        ''' </summary>
        <Xml.Serialization.XmlElement("List")>
        Public Property List As NSD_OutPattern_ListItem()
            Get
                Return Cls_List
            End Get
            Set(value As NSD_OutPattern_ListItem())
                Cls_List = value
            End Set
        End Property
        ''' <summary>
        ''' One saved pattern: a display name (PName), a file name (PFName) and an item count (IC).
        ''' </summary>
        <XmlRoot("N_OutPLI")>
        Public Class NSD_OutPattern_ListItem
            <Xml.Serialization.XmlElement("PName")>
            Public PattenName As String = Nothing
            <Xml.Serialization.XmlElement("PFName")>
            Public PattenFileName As String = Nothing
            <Xml.Serialization.XmlElement("IC")>
            Public ItemCount As Integer = 0

            ''' <summary>
            ''' Shows the pattern name, for example in a list box. PattenName must be set first,
            ''' because calling ToString on Nothing throws.
            ''' </summary>
            Public Overrides Function ToString() As String
                Return PattenName.ToString
            End Function
        End Class

        Public Sub New()
            Try
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Sets each item slot to Nothing and then releases the array; SelectNo keeps its value.
        ''' </summary>
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
            Try
                If Cls_List Is Nothing = False Then
                    For i As Integer = 0 To Cls_List.Length - 1
                        Cls_List(i) = Nothing
                    Next
                    Cls_List = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Appends one item and returns True; the first call creates the array with a single slot.
        ''' </summary>
        Public Function AddItem(ByVal StrVal_Name As String,
                                ByVal StrVal_FileName As String,
                                ByVal IntVal_ItemCount As Integer)
            AddItem = False
            Try
                'リスト領域を増やす
                Dim IntW_Lop As Integer = 0
                If Cls_List Is Nothing = False Then
                    IntW_Lop = Cls_List.Length
                End If

                ' ReDim Preserve copies the whole array on each call, so adding n items copies the
                ' array n times.
                ReDim Preserve Cls_List(IntW_Lop)
                Cls_List(IntW_Lop) = New NSD_OutPattern_ListItem

                Cls_List(IntW_Lop).PattenName = StrVal_Name
                Cls_List(IntW_Lop).PattenFileName = StrVal_FileName
                Cls_List(IntW_Lop).ItemCount = IntVal_ItemCount
                AddItem = True
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' With no instance passed, the file is read into a new instance, and on success its list
        ''' and selection number are copied into Me.
        ''' </summary>
        Public Sub Read_PatternList(StrVal_InfoFileName As String, Optional ByRef ClsRef_Info As NSD_OutPatternInfo = Nothing)
            Try
                Using Cls_File As New NSDFile.NSDXmlFile
                    ' The caller's variable receives the new instance, so the data read from the
                    ' file is also available through it.
                    If ClsRef_Info Is Nothing Then
                        ClsRef_Info = New NSD_OutPatternInfo
                        If Cls_File.ReadXmlFile(StrVal_InfoFileName, GetType(NSD_OutPatternInfo), ClsRef_Info) Then
                            ' Clone copies only the array, so Me and ClsRef_Info share the same
                            ' item objects; editing an item through one is visible through the
                            ' other.
                            Me.Cls_List = CType(ClsRef_Info.Cls_List.Clone, NSD_OutPattern_ListItem())
                            Me.IntCls_SelectPatternNo = ClsRef_Info.IntCls_SelectPatternNo
                        End If
                    Else
                        ' When the caller passes an instance, the file is read into it alone and
                        ' Me is left unchanged.
                        Cls_File.ReadXmlFile(StrVal_InfoFileName, GetType(NSD_OutPatternInfo), ClsRef_Info)
                    End If
                End Using
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Writes ClsVal_Info, not Me; to save this object, pass Me as ClsVal_Info.
        ''' </summary>
        Public Sub Write_PatternList(StrVal_InfoFileName As String, ClsVal_Info As NSD_OutPatternInfo)
            Try
                Using Cls_File As New NSDFile.NSDXmlFile
                    Cls_File.WriteXmlFile(StrVal_InfoFileName, GetType(NSD_OutPatternInfo), ClsVal_Info)
                End Using
            Catch ex As Exception
            End Try
        End Sub

    End Class

    Partial Public Class NSD_ControlStateInfo
        Implements IDisposable

        ''' <summary>
        ''' Size is a value type, so Cls_MinimumSize and Cls_MaximumSize are 0 by 0 until they are
        ''' assigned.
        ''' </summary>
        Private Cls_Form As Form
        Private ClsPrv_UsePeculiarType() As Type
        Private Cls_NotSizeChangeCtrlList As ArrayList
        Private Cls_StateList As ArrayList
        Private Cls_MinimumSize As Size
        Private Cls_MaximumSize As Size

    End Class

End Class
