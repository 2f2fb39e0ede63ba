' Supplies the search, read-style and result enums and the callback delegate types shared by the
' partial NSDDataFile class, plus a separate NSDDate helper class for formatting, parsing and
' calendar arithmetic on DateTime values. Most NSDDate methods, and those of its nested DateDiff,
' DateCopy and DateCheck classes, follow one pattern. They save the calling thread's
' CurrentCulture and switch it to the invariant culture or to a culture the caller supplies. They
' do their work, then restore the saved culture in Finally, so parsing and formatting do not
' follow machine settings. Exceptions are caught and leave the default result: a Nothing string, a
' 0001/01/01 00:00:00 date, False or 0. GetDay_DateFormat sends format strings that begin with 和暦
' through a Japanese-calendar culture and all others through the invariant DateFormat, using the
' format list that GetDayformatInfo fills.
Option Strict On
Option Explicit On

Partial Public Class NSDDataFile

#Region "列挙体"

    ''' <summary>
    ''' マスターファイルの読み込み方
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_MASTER_READ_STYLE
        ''' <summary>すべてのデータを取得</summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        ALL = 0
        ''' <summary>Okデータのみ取得</summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        OK_ONLY = 1
        ''' <summary>削除データのみ取得</summary>
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        DELETE_ONLY = 2
        ''' <summary>Okデータ以外取得</summary>
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        NOT_OK = 3
        ''' <summary>削除データ以外取得</summary>
        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        NOT_DELETE = 4
    End Enum
    
    ''' <summary>
    ''' NSDSerchByDate_Callクラス互換検索用データ種別
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum NSD_SEARCH_DATA_KIND
        ''' <summary>検索するデータ</summary>
        SEARCH_DATA = 0
        ''' <summary>表示するデータ</summary>
        DISP_DATA = 1

    End Enum
    ''' <summary>
    ''' Public plain-value enum with two members, 0 for ordinary text and 1 for telephone-number
    ''' data, so a caller can pass it across the assembly boundary.
    ''' </summary>
    Public Enum NSD_SEARCH_DATA_STYLE
        ''' <summary>普通</summary>
        STYLE_NORMAL = 0
        ''' <summary>電話番号</summary>
        STYLE_TEL = 1
    End Enum
    ''' <summary>
    ''' The member values are 0 to 3 while the names step by powers of ten, so value n pairs with
    ''' block number 10 to the power n; for example BLOCK_1000 is 3.
    ''' </summary>
    Friend Enum NSD_SEARCH_BLOCK_UNIT
        ''' <summary>ブロック番号1</summary>
        BLOCK_1 = 0
        ''' <summary>ブロック番号10</summary>
        BLOCK_10 = 1
        ''' <summary>ブロック番号100</summary>
        BLOCK_100 = 2
        ''' <summary>ブロック番号1000</summary>
        BLOCK_1000 = 3
    End Enum
    ''' <summary>
    ''' 検索データスタイル
    ''' </summary>
    ''' <remarks>NSDSerch_Callクラス互換</remarks>
    Public Enum NSD_SEARCH_GET_STYLE
        ''' <summary>
        ''' Equal
        ''' </summary>
        GET_EQUAL = &H0
        ''' <summary>
        ''' Less Than
        ''' </summary>
        GET_LT = &H1
        ''' <summary>
        ''' Greater Than
        ''' </summary>
        GET_GT = &H2
        ''' <summary>
        ''' Less Than Or Equal
        ''' </summary>
        GET_LT_EQUAL = &H4
        ''' <summary>
        ''' Greater Than Or Equal
        ''' </summary>
        GET_GT_EQUAL = &H8
        ''' <summary>
        ''' Not Equal
        ''' </summary>
        GET_NOT_EQUAL = &H10
        ''' <summary>
        ''' Contain
        ''' </summary>
        GET_CONTAIN = &H20
        ''' <summary>
        ''' Not Contain
        ''' </summary>
        GET_NOTCONTAIN = &H40
        ''' <summary>
        ''' 一致する最初のデータ
        ''' </summary>
        GET_FIRST_EQUAL = &H80
        ''' <summary>
        ''' 一致する最後のデータ
        ''' </summary>
        GET_LAST_EQUAL = &H100

        ''' <summary>
        ''' The comparison styles each take one bit, up to &amp;H100, with GET_EQUAL as zero.
        ''' GET_ALL_LARGE sits at bit 15, apart from them, so a style still fits in a UShort.
        ''' </summary>
        GET_ALL_LARGE = &H8000

        '一致・範囲・文字列の検索スタイル(値で比べる。GET_ALL_LARGE のビットは使わない)
        GET_MATCH = &H200
        ''' <summary>
        ''' Members of this run are consecutive numbers, not single bits, so they overlap bitwise
        ''' with the styles above; &amp;H201 has the same bits as GET_MATCH Or GET_LT, and a mask
        ''' test would confuse the two.
        ''' </summary>
        GET_MATCH_SAME_LENGTH = &H201
        GET_MATCH_NULL_LENGTH_ONLY_CONSIDERED = &H202
        GET_MATCH_NULL_LENGTH_NOT_CONSIDERED = &H203
        GET_MATCH_NULL_LENGTH_ALWAYS_NO_CONSIDERED = &H204
        GET_MATCH_LARGE_EQUAL = &H205
        GET_MATCH_LARGE_EQUAL_SAME_LENGTH = &H206
        GET_MATCH_LITTLE_EQUAL = &H207
        GET_MATCH_LITTLE_EQUAL_SAME_LENGTH = &H208
        GET_ALL_EQUAL = &H209
        ''' <summary>
        ''' GET_ALL_SMALL is &amp;H20A inside this run, while GET_ALL_LARGE is the lone bit-15 value
        ''' &amp;H8000, so the two names are not neighbouring values and must each be matched by
        ''' their own number.
        ''' </summary>
        GET_ALL_SMALL = &H20A
        GET_ALL_LITTLE_EQUAL = &H20B
        GET_ALL_LARGE_EQUAL = &H20C
        GET_STARTTEXT = &H20D
        GET_ENDTEXT = &H20E
        GET_M_CONTAIN = &H20F
        GET_STARTWITH = &H210
        GET_PREFIX = &H211
        GET_SEQUENCE = &H212
        GET_NOT_SEQUENCE = &H213
        GET_INSERT_SEQUENCE = &H214
        GET_ISNULL = &H215
        GET_ISNULL_OR_WHITESPACE = &H216
        GET_HAVE_LETTER = &H217
        GET_HAVE_NUMBER = &H218
        GET_HAVE_ANY_KEY = &H219
        GET_BITBYTE_ON = &H21A
        GET_TABLE_EQUAL = &H21B
        GET_NOT_TABLE_EQUAL = &H21C
        GET_ONE_EQUAL = &H21D
        GET_DISP_EQUAL = &H21E
        ''' <summary>
        ''' Last of the 32 consecutive values &amp;H200 to &amp;H21F, which stay below &amp;H1000 so
        ''' this run never collides with the STYLE_ run that follows.
        ''' </summary>
        GET_GT_EQUAL_LE_EQUAL = &H21F

        '前後のキーを読む検索スタイル(値で比べる)
        STYLE_NON = &H1000
        ''' <summary>
        ''' The STYLE_ run occupies the 20 values &amp;H1000 to &amp;H1013, above the GET_MATCH run
        ''' and below GET_ALL_LARGE at &amp;H8000.
        ''' </summary>
        STYLE_EQUAL = &H1001
        STYLE_LT = &H1002
        STYLE_GT = &H1003
        STYLE_LE = &H1004
        STYLE_GE = &H1005
        STYLE_NOT_EQUAL = &H1006
        STYLE_NOT_LT = &H1007
        STYLE_NOT_GT = &H1008
        STYLE_ALL_START_CHR = &H1009
        STYLE_ALL_END_CHR = &H100A
        STYLE_NEXT = &H100B
        STYLE_BEFORE = &H100C
        STYLE_KEY_NEXT = &H100D
        STYLE_KEY_BEFORE = &H100E
        STYLE_KEY_EQ_NEXT = &H100F
        STYLE_KEY_EQ_BEFORE = &H1010
        STYLE_KEY_GT_NEXT = &H1011
        STYLE_KEY_LT_BEFORE = &H1012
        ''' <summary>
        ''' Highest STYLE_ value; a new style appended here would be &amp;H1014, still clear of
        ''' &amp;H8000.
        ''' </summary>
        STYLE_KEY_SPECIAL_NEXT = &H1013
    End Enum
    ''' <summary>検索スタイル</summary>
    ''' <remarks>昇順、降順の検索スタイル</remarks>
    Public Enum NSD_SEARCH_GET_STYLE_LARGE_SAMLL
        ''' <summary>検索データの値が大きい方</summary>
        STYLE_SMALL = 0
        ''' <summary>検索データの値が小さい方</summary>
        STYLE_LARGE = 1
    End Enum
    ''' <summary>
    ''' 検索したいデータの前または後ろのデータを取得する場合に使用
    ''' </summary>
    ''' <remarks>GetBeforeFileDataByKey()、GetAfterFileDataByKey()関数で使用</remarks>
    Public Enum NSD_SEARCH_DATA_BEFORE_AFTER_GET_STYLE
        ''' <summary>検索データが取得できれば取得できたデータを返します</summary>
        CALL_DATA_INCLUDES = &H0
        ''' <summary>検索データがそのまま取得できるとして返します</summary>
        CALL_DATA_NOT_INCLUDES = &H1
        ''' <summary>検索データが取得できればNothing、残りは EXIST_BEFORE_DATAと同じ</summary>
        CALL_DATA_NOT_DATA_INCLUDES = &H2
    End Enum
    ''' <summary>
    ''' SEARCH_RESULT_FLG
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum NSD_SEARCH_GET_DATA_RESULT
        ''' <summary>未検索</summary>
        RESULT_UNKNOWN = -1
        ''' <summary>データ不在</summary>
        NOT_DATA = -2
        ''' <summary>前データ不在</summary>
        NOT_BEFORE_DATA = -3
        ''' <summary>後データ不在</summary>
        NOT_AFTER_DATA = -4
        ''' <summary>検索データ上にデータ不在</summary>
        NOT_SEARCH_DATA = -5
        ''' <summary>先頭データより前</summary>
        FIRST_DATA = 1
        ''' <summary>末尾データより後</summary>
        LAST_DATA = 2
    End Enum

    ''' <summary>
    ''' GetKeyDataBySearchKeyメソッドの取得データ
    ''' </summary>
    ''' <remarks>NSDSerch_Callメソッド互換</remarks>
    Public Enum NSD_SEARCH_GET_DATA_NO_STYLE
        ''' <summary>先頭のデータ</summary>
        DATA_FIRST = &H0
        ''' <summary>目的の行</summary>
        DATA_SELECT_NO = &H1
        ''' <summary>最後のデータ</summary>
        DATA_LAST = &HFFFFFFFF
        ''' <summary>先頭～指定された行</summary>
        DATA_FIRST_TO_SELECT_NO = &H2
    End Enum
#End Region

#Region "コールバックイベントハンドラ定義"

    ''' <summary>HTML,XML取得時に使用する検索データを得るためのコールバックイベントハンドラ</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="ObjRef_SearchKeyInfo">データを格納する検索データ格納先</param>
    ''' <remarks>LoadHtmlメソッド、LoadXmlメソッド内でコールされる</remarks>
    Public Delegate Sub SearchGetOneDataEventHandler( _
        ByRef sender As Object, _
        ByRef ObjRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo _
    )

    ''' <summary>HTML,XML取得した時に指定されたファイル種別毎の表示するデータを更新するコールバックイベントハンドラ</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="ObjRef_RefreshKeyInfo">更新データ格納構造渡す</param>
    ''' <remarks>LoadHtmlメソッド、LoadXmlメソッド内でコールされる</remarks>
    Public Delegate Sub SearchKeyRefreshOneDataEventHandler( _
        ByRef sender As Object, _
        ByRef ObjRef_RefreshKeyInfo As NSD_DATA_RefreshSearchKeyInfo _
    )

    ''' <summary>取り込んだデータをチェックして、取り込みを中止するかどうか決定するコールバックイベントハンドラ</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="ObjRef_SearchOneDataCheckInfo">取り込んだ取り込んだデータとチェック結果格納用構造体</param>
    Public Delegate Sub SearchOneDataCheckEventHandler( _
        ByRef sender As Object, _
        ByRef ObjRef_SearchOneDataCheckInfo As NSD_SEARCH_ONE_DATA_CHECK_INFO _
    )

    ''' <summary>１レコードデータを書き込みイベントハンドラ</summary>
    ''' <param name="ClsRef_Class">書き込むデータクラス</param>
    ''' <param name="IntVal_FileNo">書き込まれたファイル種別格納配列</param>
    ''' <param name="Int64Ref_WriteRecodeNo">書き込まれたレコードの行番号</param>
    ''' <returns>書き込み成功可否</returns>
    ''' <remarks>WriteOneBlockDataメソッド内でコールされる</remarks>
    Public Delegate Function WriteOneBlockDataFile( _
        ByRef ClsRef_Class() As Object, _
        ByVal IntVal_FileNo As NSD_FILE_NO(), _
        ByRef Int64Ref_WriteRecodeNo As Int64) As Boolean

#End Region

End Class
#Region " 日付・時間操作 "
''' <summary>
''' Holds no fields, so an instance carries no state between calls; the only shared state its
''' methods touch is the calling thread's CurrentCulture, which each culture-switching method
''' restores in Finally even when Format or a conversion throws.
''' </summary>
Public Class NSDDate

#Region "基本関数"

    ''' <summary>指定の形式でフォーマットする</summary>
    ''' <param name="DateVal_Day">日付型</param>
    ''' <param name="StrVal_Format">日付フォーマット</param>
    ''' <returns>日付型フォーマット後文字列</returns>
    ''' <remarks>例：Format(#1976/07/23#, "mm/dd/yy") → "07/23/76"</remarks>
    Public Overloads Function DateFormat(ByVal DateVal_Day As System.DateTime, ByVal StrVal_Format As String) As String

        ' Stays Nothing when Format throws, because the Catch below is empty.
        DateFormat = Nothing
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' The Date overload of Format formats with the current culture, so after the switch
            ' the date separator and month names come out the same on any machine; for example
            ' #2007/07/23# with "yyyy/MM/dd" gives "2007/07/23".
            DateFormat = Format(DateVal_Day, StrVal_Format)

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function

    ''' <summary>指定の形式でフォーマットする</summary>
    ''' <param name="StrVal_Day">日付型の文字列</param>
    ''' <param name="StrVal_Format">日付フォーマット</param>
    ''' <returns>日付型フォーマット後文字列</returns>
    ''' <remarks>例：Format(#1976/07/23#, "mm/dd/yy") → "07/23/76"</remarks>
    Public Overloads Function DateFormat(ByVal StrVal_Day As String, ByVal StrVal_Format As String) As String

        ' Stays Nothing when the text cannot be parsed or formatted.
        DateFormat = Nothing
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' Convert.ToDateTime runs after the switch, so the text is parsed by invariant rules;
            ' "07/23/2007" reads month first, and "2007/07/23" is also accepted, while unparseable
            ' text throws FormatException and returns Nothing.
            DateFormat = Format(Convert.ToDateTime(StrVal_Day), StrVal_Format)

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function

    ''' <summary>指定の形式でフォーマットする</summary>
    ''' <param name="DateVal_Day">日付型</param>
    ''' <param name="StrVal_Format">日付フォーマット</param>
    ''' <returns>日付型フォーマット後文字列</returns>
    ''' <remarks>例：Format(#1976/07/23#, "mm/dd/yy") → "07/23/76"</remarks>
    Public Overloads Function DateFormat(ByVal DateVal_Day As System.DateTime, ByVal StrVal_Format As String, ByVal Val_CInfo As System.Globalization.CultureInfo) As String

        ' Stays Nothing on failure, including when Val_CInfo is Nothing, since assigning Nothing
        ' to CurrentCulture throws before Format runs; Finally still restores the old culture.
        DateFormat = Nothing
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            '指定されたカルチャを設定します。
            System.Threading.Thread.CurrentThread.CurrentCulture = Val_CInfo
            ' GetDay_DateFormat calls this overload with a ja-JP culture whose calendar is
            ' JapaneseCalendar, so era tokens such as gg and era-relative yy take their meaning
            ' from that culture.
            DateFormat = Format(DateVal_Day, StrVal_Format)

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function

    ''' <summary>文字列を日付型に変換する</summary>
    ''' <param name="StrVal_DateTime">文字列y</param>
    ''' <returns>日付型</returns>
    ''' <remarks></remarks>
    Public Function GetDateTime(ByVal StrVal_DateTime As String) As DateTime

        ' A DateTime set to Nothing is 0001/01/01 00:00:00, so a failed parse returns a value that
        ' IsDateNothing reports as True.
        GetDateTime = Nothing
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' CDate on a string uses the current culture, which is invariant at this point.
            GetDateTime = CDate(StrVal_DateTime)

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function

    ''' <summary>
    ''' 年・月・日を指定して、日付型に変換する
    ''' </summary>
    ''' <param name="IntVal_Year">指定年</param>
    ''' <param name="IntVal_Month">指定月</param>
    ''' <param name="IntVal_Day">指定日</param>
    ''' <param name="IntVal_Style">アルゴリズム</param>
    ''' <returns>日付型</returns>
    ''' <remarks></remarks>
    Public Function GetDateTime( _
        ByVal IntVal_Year As Integer, _
        ByVal IntVal_Month As Integer, _
        ByVal IntVal_Day As Integer, _
        ByVal IntVal_Style As NSD_DayStyle _
    ) As DateTime

        ' Any failure, including an invalid month or a style with no Case, returns 0001/01/01
        ' 00:00:00.
        GetDateTime = Nothing
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            ' Computed before the Select, so a month outside 1 to 12 throws here and returns the
            ' default date for both styles, even though the DateSerial path below could otherwise
            ' roll it over.
            Dim days As Integer = System.DateTime.DaysInMonth(IntVal_Year, IntVal_Month)

            Dim Day As Integer = IntVal_Day
            Dim Month As Integer = IntVal_Month

            ' No Case Else, so a style value other than the two listed returns the default date.
            Select Case IntVal_Style
                Case NSD_DayStyle.Style_LastDay
                    ' Clamps only the upper end: 2007, 2, 31 gives days = 28 and the result
                    ' 2007/02/28; a day of 0 or less is left as is, builds text such as "2007/2/0"
                    ' that CDate rejects, and returns the default date.
                    If days < Day Then Day = days

                    ' Builds year-first text such as "2007/2/28", which CDate reads unambiguously
                    ' under the invariant culture.
                    GetDateTime = CDate( _
                        IntVal_Year.ToString & "/" & _
                        Month.ToString & "/" & _
                        Day.ToString _
                    )

                Case NSD_DayStyle.Style_NextMonth
                    ' Rolls overflow into later months instead of clamping: 2007, 2, 31 starts at
                    ' 2007/02/01 and adds 30 days to reach 2007/03/03, while a day of 0 gives
                    ' 2007/01/31.
                    GetDateTime = DateSerial(IntVal_Year, Month, 1).AddDays(Day - 1)
            End Select

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function

    ''' <summary>基準日付の年月と指定日から日付を取得する</summary>
    ''' <param name="DateVal_DateTime">基準日付</param>
    ''' <param name="IntVal_Day">日</param>
    ''' <returns>日付型</returns>
    ''' <remarks></remarks>
    Public Function GetDateTime(ByVal DateVal_DateTime As DateTime, ByVal IntVal_Day As Integer) As DateTime

        ' Failure returns 0001/01/01 00:00:00.
        GetDateTime = Nothing
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' Keeps only the year and month of the base date and drops its time; DateSerial rolls
            ' an out-of-range day, so base 2007/07/23 with day 31 gives 2007/07/31, and day 32
            ' gives 2007/08/01.
            GetDateTime = DateSerial(DateVal_DateTime.Year, DateVal_DateTime.Month, IntVal_Day)

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function
    ''' <summary>
    ''' Moves the base date's month by IntVal_AddMonth and sets the day, leaving DateSerial to
    ''' normalise both parts. For example 2007/11/15 with +3 and day 10 becomes DateSerial(2007, 14,
    ''' 10), which is 2008/02/10. The time of the base date is dropped, and any failure returns
    ''' 0001/01/01 00:00:00.
    ''' </summary>
    Public Function GetDateTimeAddMonth(ByVal DateVal_DateTime As DateTime, ByVal IntVal_AddMonth As Integer, ByVal IntVal_Day As Integer) As DateTime

        GetDateTimeAddMonth = Nothing
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' A day past the end of the target month rolls forward rather than clamping:
            ' 2007/01/15 with +1 and day 31 becomes DateSerial(2007, 2, 31), which is 2007/03/03.
            GetDateTimeAddMonth = DateSerial(DateVal_DateTime.Year, DateVal_DateTime.Month + IntVal_AddMonth, IntVal_Day)

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function

    ''' <summary>年を取得する</summary>
    ''' <param name="DateVal_DateTime">日付型</param>
    ''' <returns>年</returns>
    ''' <remarks>例：Format(#07/23/2007 00:00#) → 2007</remarks>
    Public Function GetYear(ByVal DateVal_DateTime As System.DateTime) As Integer

        ' Returns 0 only if the read below throws.
        GetYear = 0
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' DateTime.Year is the Gregorian year whatever the current culture is, so the culture
            ' switch does not change this result.
            GetYear = DateVal_DateTime.Year

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function


#End Region

#Region "DateTimeを操作する"

    ''' <summary>DateTimeから日付のみを取得する</summary>
    ''' <param name="DateVal_DateTime">日付型</param>
    ''' <returns>日付のみの日付型</returns>
    ''' <remarks>例：Format(#07/23/2007 00:00#) → 2007/07/23 00:00:00</remarks>
    Public Function GetDateOnly(ByVal DateVal_DateTime As System.DateTime) As DateTime

        ' Failure returns 0001/01/01 00:00:00.
        GetDateOnly = Nothing
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' Formats the date part and parses it back under the invariant culture, which removes
            ' the time: 2007/07/23 15:30 becomes 2007/07/23 00:00:00.
            GetDateOnly = Convert.ToDateTime(Format(DateVal_DateTime, "yyyy/MM/dd"))

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function

    ''' <summary>月の最終日であるかを返す</summary>
    ''' <param name="DateVal_DateTime">日付型</param>
    ''' <returns>True:月の最終日 False:最終日ではない</returns>
    ''' <remarks>例：Format(#07/31/2007 00:00#) → True</remarks>
    Public Function IsLastDay(ByVal DateVal_DateTime As System.DateTime) As Boolean

        ' Stays False if DateSerial fails, for example for a date in 9999/12.
        IsLastDay = False
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' DateSerial carries month 13 into January of the next year, so December works without
            ' a special case: 2007/12/31 gives 2008/01/01.
            Dim DateVal_Today As Date = DateSerial(DateVal_DateTime.Year, DateVal_DateTime.Month + 1, 1)
            ' Stepping back one day from the first of the next month yields the true last day,
            ' including leap years: 2008/02 gives 2008/02/29.
            DateVal_Today = DateVal_Today.AddDays(-1)
            ' Only the day numbers are compared, which is enough because the computed date lies in
            ' the same month as the input.
            If DateVal_Today.Day = DateVal_DateTime.Day Then IsLastDay = True

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function


    ''' <summary>月の最終日付を取得する</summary>
    ''' <param name="DateVal_DateTime">日付型</param>
    ''' <returns>与えられた月の最終日付</returns>
    ''' <remarks>例：Format(#07/23/2007 00:00#) → 2007/07/31 00:00:00</remarks>
    Public Function GetLastYMDay(ByVal DateVal_DateTime As System.DateTime, Optional ByVal IntVal_AddMonth As Integer = 0) As DateTime

        ' Failure, such as a month past 9999/12, returns 0001/01/01 00:00:00.
        GetLastYMDay = Nothing
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' IntVal_AddMonth shifts the month before the last day is found: 2007/07/23 with +1
            ' gives DateSerial(2007, 9, 1) minus one day, which is 2007/08/31, and with -1 gives
            ' 2007/06/30.
            GetLastYMDay = DateSerial(DateVal_DateTime.Year, DateVal_DateTime.Month + 1 + IntVal_AddMonth, 1).AddDays(-1)

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function


    ''' <summary>月の最終日付を整数で取得する</summary>
    ''' <param name="DateVal_DateTime">日付型</param>
    ''' <returns>与えられた月の最終日付</returns>
    ''' <remarks>例：Format(#07/23/2007 00:00#) → 31</remarks>
    Public Function GetLastDay(ByVal DateVal_DateTime As System.DateTime, Optional ByVal IntVal_AddMonth As Integer = 0) As Integer

        ' Returns 0 when the target month cannot be built, for example past 9999/12.
        GetLastDay = 0
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
            ' Same first-of-next-month calculation as GetLastYMDay: 2008/01/15 with +1 gives
            ' 2008/03/01.
            Dim DateVal_Today As Date = DateSerial(DateVal_DateTime.Year, DateVal_DateTime.Month + 1 + IntVal_AddMonth, 1)
            DateVal_Today = DateVal_Today.AddDays(-1)
            ' Continuing that example, one day earlier is 2008/02/29, so the result is 29.
            GetLastDay = DateVal_Today.Day

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function

    ''' <summary>変数が日付型で表されるかを返す</summary>
    ''' <param name="ObjVal_Data">調べる変数</param>
    ''' <returns>日付型である場合True</returns>
    ''' <remarks>isdateと同義</remarks>
    Public Function IsDateData(ByVal ObjVal_Data As Object) As Boolean
        ' Returns False for Nothing without calling IsDate.
        IsDateData = False
        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            If ObjVal_Data IsNot Nothing Then
                ' For a string argument IsDate parses with the current culture, which is invariant
                ' here, so the answer does not depend on machine settings; a boxed DateTime gives
                ' True.
                IsDateData = IsDate(ObjVal_Data)
            End If

        Catch ex As Exception

        Finally
            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try

    End Function

    ''' <summary>日付がNothingであるかを返す</summary>
    ''' <param name="DateVal_Day">確認する日付変数</param>
    ''' <returns>NothingならTrueを返す</returns>
    ''' <remarks>Nothingなら0001/01/01</remarks>
    Public Function IsDateNothing(ByVal DateVal_Day As DateTime) As Boolean

        ' Needs no culture switch because it only compares tick values.
        IsDateNothing = False
        Try
            ' Nothing assigned to a DateTime is 0001/01/01 00:00:00.
            Dim NullDate As DateTime = Nothing
            ' Matches only that exact instant, so 0001/01/01 12:00 returns False.
            If DateVal_Day = NullDate Then
                IsDateNothing = True
            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' 日付オブジェクトに日を加算して新しい日付オブジェクトを生成します
    ''' </summary>
    ''' <param name="ObjVal_Date">日付オブジェクト</param>
    ''' <param name="IntVal_AddDayCount">加算する日数</param>
    ''' <returns>日付オブジェクト</returns>
    ''' <remarks></remarks>
    Public Function AddDateDay(ByVal ObjVal_Date As DateTime, ByVal IntVal_AddDayCount As Integer) As DateTime
        ' Remains 0001/01/01 00:00:00 when the input is that default date or when AddDays leaves
        ' the DateTime range.
        AddDateDay = Nothing

        'カレントカルチャの保管と一時変更
        Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture
        Try
            'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、
            '実行時に常に同じ結果が保証されます。

            System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

            ' A default date is passed back unchanged rather than shifted, so an unset date stays
            ' recognisable to IsDateNothing after the call.
            If IsDateNothing(ObjVal_Date) = False Then

                ' A negative count moves backwards: 2007/07/23 with 10 gives 2007/08/02, and with
                ' -23 it gives 2007/06/30.
                AddDateDay = ObjVal_Date.AddDays(IntVal_AddDayCount)

            End If

        Catch ex As Exception

        Finally

            'カレントカルチャの復帰
            System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

        End Try
    End Function
    ''' <summary>指定されたオブジェクトが 0001/01/01 かを調査する</summary>
    ''' <param name="DateVal_Day">日付</param>
    ''' <returns>True:0001/01/01だった False:違う日付だった</returns>
    ''' <remarks></remarks>
    Public Function IsNothingDate(ByVal DateVal_Day As System.DateTime) As Boolean

        ' Stays False if the comparison throws.
        IsNothingDate = False
        Try
            ' Nothing in a DateTime position converts to 0001/01/01 00:00:00, and the
            ' DateTime-typed Equals overload is the closer match for these arguments, so this
            ' tests the same exact instant as IsDateNothing.
            IsNothingDate = System.DateTime.Equals(Nothing, DateVal_Day)

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' 日付設定用フォーマットを取得します
    ''' </summary>
    ''' <param name="ClsRef_List">日付フォーマットリスト</param>
    ''' <returns>成功可否</returns>
    ''' <remarks></remarks>
    Public Function GetDayformatInfo(ByRef ClsRef_List As System.Collections.ArrayList) As Boolean

        ' No path below sets this to True, so the return value does not report whether the list
        ' was filled.
        GetDayformatInfo = False
        Try

            If ClsRef_List Is Nothing Then
                ' ClsRef_List is ByRef, so a list created here replaces the caller's Nothing.
                ClsRef_List = New System.Collections.ArrayList
            End If

            With ClsRef_List

                ' Clearing first keeps repeated calls from duplicating entries.
                If .Count <> 0 Then .Clear()

                ' The 48 entries fall into four groups of 12: four-digit years, two-digit years,
                ' 和暦A and 和暦B. Within each group the entries vary the separator between / and -,
                ' padded or unpadded month and day, and no time, 24-hour HH:mm or 12-hour tthh:mm.
                .Add("yyyy/MM/dd")
                .Add("yyyy/M/d")
                .Add("yyyy-MM-dd")
                .Add("yyyy-M-d")
                .Add("yyyy/MM/dd HH:mm")
                .Add("yyyy-MM-dd HH:mm")
                .Add("yyyy/M/d HH:mm")
                .Add("yyyy-M-d HH:mm")
                .Add("yyyy/MM/dd tthh:mm")
                .Add("yyyy-MM-dd tthh:mm")
                .Add("yyyy/M/d tthh:mm")
                .Add("yyyy-M-d tthh:mm")
                .Add("yy/MM/dd")
                .Add("yy/M/d")
                .Add("yy-MM-dd")
                .Add("yy-M-d")
                .Add("yy/MM/dd HH:mm")
                .Add("yy-MM-dd HH:mm")
                .Add("yy/M/d HH:mm")
                .Add("yy-M-d HH:mm")
                .Add("yy/MM/dd tthh:mm")
                .Add("yy-MM-dd tthh:mm")
                .Add("yy/M/d tthh:mm")
                .Add("yy-M-d tthh:mm")
                ' The 和暦A and 和暦B prefixes are markers, not format tokens; GetDay_DateFormat
                ' detects them and removes the first 4 characters, so "和暦A ggyy/MM/dd" is
                ' formatted as "ggyy/MM/dd" with a Japanese-calendar culture.
                .Add("和暦A ggyy/MM/dd")
                .Add("和暦A ggyy/M/d")
                .Add("和暦A ggyy-MM-dd")
                .Add("和暦A ggyy-M-d")
                .Add("和暦A ggyy/MM/dd HH:mm")
                .Add("和暦A ggyy-MM-dd HH:mm")
                .Add("和暦A ggyy/M/d HH:mm")
                .Add("和暦A ggyy-M-d HH:mm")
                .Add("和暦A ggyy/MM/dd tthh:mm")
                .Add("和暦A ggyy-MM-dd tthh:mm")
                .Add("和暦A ggyy/M/d tthh:mm")
                .Add("和暦A ggyy-M-d tthh:mm")
                ' 和暦B entries format like 和暦A and then have their era names shortened to one Latin
                ' letter.
                .Add("和暦B ggyy/MM/dd")
                .Add("和暦B ggyy/M/d")
                .Add("和暦B ggyy-MM-dd")
                .Add("和暦B ggyy-M-d")
                .Add("和暦B ggyy/MM/dd HH:mm")
                .Add("和暦B ggyy-MM-dd HH:mm")
                .Add("和暦B ggyy/M/d HH:mm")
                .Add("和暦B ggyy-M-d HH:mm")
                .Add("和暦B ggyy/MM/dd tthh:mm")
                .Add("和暦B ggyy-MM-dd tthh:mm")
                .Add("和暦B ggyy/M/d tthh:mm")
                .Add("和暦B ggyy-M-d tthh:mm")


            End With

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 日付をフォーマット形式指定メソッド
    ''' </summary>
    ''' <param name="StrVal_FormatString">フォーマット文字列</param>
    ''' <param name="DateVal_Day">日付</param>
    ''' <param name="BlnVal_CheckNothing">Nothing値の場合、重視するかどうか。</param>
    ''' <returns>フォーマット後日付文字列</returns>
    ''' <remarks></remarks>
    Public Function GetDay_DateFormat(ByVal StrVal_FormatString As String, ByVal DateVal_Day As DateTime, ByVal BlnVal_CheckNothing As Boolean) As String
        ' Nothing comes back when the date is skipped or formatting fails.
        GetDay_DateFormat = Nothing

        Try
            'True の場合かつ指定された日付が nothingである（0001/01/01）場合は処理を行わない
            If BlnVal_CheckNothing = True Then
                ' With the check on, the default date 0001/01/01 00:00:00 gives Nothing instead of
                ' text such as "0001/01/01"; Exit Try leaves the result unset.
                If DateVal_Day = Nothing Then Exit Try
            End If

            ' Otherwise this defers to the two-argument overload, so both overloads share the same
            ' handling of 和暦 formats.
            GetDay_DateFormat = Me.GetDay_DateFormat(StrVal_FormatString, DateVal_Day)
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' 日付をフォーマット形式指定メソッド
    ''' </summary>
    ''' <param name="StrVal_FormatString">フォーマット文字列</param>
    ''' <param name="DateVal_Day">日付</param>
    ''' <returns>フォーマット後日付文字列</returns>
    ''' <remarks></remarks>
    Public Function GetDay_DateFormat(ByVal StrVal_FormatString As String, ByVal DateVal_Day As DateTime) As String
        ' A Nothing format string makes StartsWith throw, which the empty Catch turns into a
        ' Nothing result.
        GetDay_DateFormat = Nothing

        Try
            If StrVal_FormatString.StartsWith("和暦") Then
                Dim StrLc_Day As String = Nothing
                '////////////////////////////////////////////////////////////
                '日付書式を調べ取得できた場合年号変換を開始
                '////////////////////////////////////////////////////////////
                '和暦XX = 設定値から最初の 4 文字を取り除いた文字列
                StrLc_Day = StrVal_FormatString.Substring(Math.Min(4, StrVal_FormatString.Length))

                '年号カルチャ設定
                ' オブジェクトの作成・初期化
                Dim ci As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("ja-JP", True)
                ' Replacing the calendar makes gg produce the era name and yy the year within that
                ' era: with "ggyy/MM/dd", 2007/07/23 becomes "平成19/07/23". Dates earlier than this
                ' calendar supports make DateFormat return Nothing.
                ci.DateTimeFormat.Calendar = New System.Globalization.JapaneseCalendar()
                '日付の表示
                GetDay_DateFormat = DateFormat(DateVal_Day, StrLc_Day, ci)

                ' Checked after formatting, so both markers share the Japanese-calendar step
                ' above; a Nothing result here throws on Replace and is caught, leaving Nothing.
                If StrVal_FormatString.StartsWith("和暦B") Then
                    ' Only the five listed era names are shortened: "平成19/07/23" becomes
                    ' "H19/07/23", and any other era name is left as written.
                    GetDay_DateFormat = GetDay_DateFormat.Replace("令和", "R")
                    GetDay_DateFormat = GetDay_DateFormat.Replace("平成", "H")
                    GetDay_DateFormat = GetDay_DateFormat.Replace("昭和", "S")
                    GetDay_DateFormat = GetDay_DateFormat.Replace("大正", "T")
                    GetDay_DateFormat = GetDay_DateFormat.Replace("明治", "M")
                End If

            Else
                '////////////////////////////////////////////////////////////
                '日付書式を調べ取得できなかった場合普通の書式で返す
                '////////////////////////////////////////////////////////////
                GetDay_DateFormat = Me.DateFormat(DateVal_Day, StrVal_FormatString)
            End If
        Catch ex As Exception

        End Try
    End Function
#End Region

#Region "DateDiffクラス"

    ''' <summary>Microsoft.VisualBasic.DateDiffメソッド互換クラス</summary>

    Public Class NSDDateDiff

        ''' <summary>期間の種類および回数を元に、2つの日付間の期間を返す</summary>
        ''' <param name="Val_Interval">期間の種類</param>
        ''' <param name="Val_Date1">期間の開始日</param>
        ''' <param name="Val_Date2">期間の終了日</param>
        ''' <param name="Val_DayOfWeek">異なる曜日であるものとして扱う週の曜日</param>
        ''' <param name="Val_WeekOfYear">異なる週であるものとして扱う週の初日が設定された年の週</param>
        ''' <returns>系 Val_Date1 と系 Val_Date2 の間の経過期間</returns>
        ''' <remarks>Microsoft.VisualBasic.DateDiffメソッド互換</remarks>
        Public Overloads Function DateDiff(ByVal Val_Interval As DateInterval, ByVal Val_Date1 As DateTime, ByVal Val_Date2 As DateTime, Optional ByVal Val_DayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Sunday, Optional ByVal Val_WeekOfYear As FirstWeekOfYear = FirstWeekOfYear.Jan1) As Long

            ' Assigning Nothing to a Long gives 0, which is what a caller gets when DateDiff
            ' throws.
            DateDiff = Nothing
            'カレントカルチャの保管と一時変更
            Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


            Try
                'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
                System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
                ' The sign follows the argument order: DateInterval.Day from 2007/07/23 to
                ' 2007/08/02 gives 10, and swapping the dates gives -10.
                DateDiff = Microsoft.VisualBasic.DateAndTime.DateDiff(Val_Interval, Val_Date1, Val_Date2, Val_DayOfWeek, Val_WeekOfYear)

            Catch ex As Exception

            Finally
                'カレントカルチャの復帰
                System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

            End Try

        End Function

        ''' <summary>
        ''' Takes the interval as a string code such as "d", "m" or "yyyy", and the dates as objects
        ''' that DateDiff converts itself. Because the culture is invariant during the call, date
        ''' strings are parsed by invariant rules. An unrecognised interval code or an unconvertible
        ''' object throws and returns 0.
        ''' </summary>
        Public Overloads Function DateDiff(ByVal Val_Interval As String, ByVal Val_Date1 As Object, ByVal Val_Date2 As Object, Optional ByVal Val_DayOfWeek As FirstDayOfWeek = FirstDayOfWeek.Sunday, Optional ByVal Val_WeekOfYear As FirstWeekOfYear = FirstWeekOfYear.Jan1) As Long
            DateDiff = Nothing
            'カレントカルチャの保管と一時変更
            Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture


            Try
                'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
                System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture
                DateDiff = Microsoft.VisualBasic.DateAndTime.DateDiff(Val_Interval, Val_Date1, Val_Date2, Val_DayOfWeek, Val_WeekOfYear)

            Catch ex As Exception

            Finally
                'カレントカルチャの復帰
                System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

            End Try
        End Function
    End Class

#End Region

#Region "DateCopyクラス"

    ''' <summary>オブジェクトに渡された日付オブジェクトをコピーする</summary>
    Public Class NSDDateCopy

        ''' <summary>オブジェクトに渡された日付オブジェクトをコピーする</summary>
        ''' <param name="DateVal_Source">日付もしくは日付文字列</param>
        ''' <param name="DateRef_Destination">格納先</param>
        ''' <returns>成功可否</returns>
        ''' <remarks></remarks>
        Public Function DateCopy(ByVal DateVal_Source As Object, ByRef DateRef_Destination As Object) As Boolean
            ' Returns True unless the assignment throws.
            DateCopy = False
            'カレントカルチャの保管と一時変更
            Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

            Try
                'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
                System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

                ' The object is assigned as is, with no conversion to DateTime, so a date string
                ' stays a string in DateRef_Destination and a boxed DateTime is handed over as
                ' that same object.
                DateRef_Destination = DateVal_Source

                DateCopy = True
            Catch ex As Exception

            Finally
                'カレントカルチャの復帰
                System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

            End Try

        End Function

    End Class

#End Region

#Region "DateCheckクラス"

    ''' <summary>日付情報をチェックする</summary>
    Public Class NSDDateCheck


        ''' <summary>渡された2つの日付が一致するかどうか調査する</summary>
        ''' <param name="DateVal_Source1">比較元日付</param>
        ''' <param name="DateVal_Source2">比較先日付</param>
        ''' <returns>True:一致する False:一致しない</returns>
        ''' <remarks></remarks>
        Public Function DateEqual(ByVal DateVal_Source1 As Object, ByVal DateVal_Source2 As Object) As Boolean

            ' Stays False when either argument cannot be converted by CDate.
            DateEqual = False

            'カレントカルチャの保管と一時変更
            Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

            Try
                'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
                System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

                ' CDate accepts a DateTime or a date string; strings are parsed under the
                ' invariant culture set just above.
                Dim DateVal_Date1 As DateTime = CDate(DateVal_Source1)
                Dim DateVal_Date2 As DateTime = CDate(DateVal_Source2)

                ' Seven fractional digits reach a single 100-nanosecond tick, so this compares the
                ' full values while ignoring DateTimeKind; "2007/07/23" and #7/23/2007# are equal.
                If Format(DateVal_Date1, "yyyy/MM/dd HH:mm:ss:fffffff") = Format(DateVal_Date2, "yyyy/MM/dd HH:mm:ss:fffffff") Then

                    DateEqual = True

                End If

            Catch ex As Exception

            Finally
                'カレントカルチャの復帰
                System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

            End Try

        End Function

        ''' <summary>
        ''' Same conversion as DateEqual, but compares only year, month and day, so 2007/07/23 08:00
        ''' and 2007/07/23 23:59 are equal; it returns False when either argument cannot be
        ''' converted.
        ''' </summary>
        Public Function DateEqual_YMD(ByVal DateVal_Source1 As Object, ByVal DateVal_Source2 As Object) As Boolean

            DateEqual_YMD = False

            'カレントカルチャの保管と一時変更
            Dim OldCI As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture

            Try
                'システムにより提供されるコンピュータの日付書式を使用するかわりに InvariantCulture を設定すると、実行時に常に同じ結果が保証されます。
                System.Threading.Thread.CurrentThread.CurrentCulture = System.Globalization.CultureInfo.InvariantCulture

                Dim DateVal_Date1 As DateTime = CDate(DateVal_Source1)
                Dim DateVal_Date2 As DateTime = CDate(DateVal_Source2)

                ' Formatting to "yyyy/MM/dd" drops the time before the comparison.
                If Format(DateVal_Date1, "yyyy/MM/dd") = Format(DateVal_Date2, "yyyy/MM/dd") Then

                    DateEqual_YMD = True

                End If

            Catch ex As Exception

            Finally
                'カレントカルチャの復帰
                System.Threading.Thread.CurrentThread.CurrentCulture = OldCI

            End Try

        End Function


    End Class

#End Region

    ''' <summary>
    ''' Selects how GetDateTime(year, month, day, style) treats a day past the end of the month:
    ''' Style_LastDay clamps it to the month's last day, and Style_NextMonth, implicitly 1, carries
    ''' the surplus into the following month.
    ''' </summary>
    Public Enum NSD_DayStyle
        Style_LastDay = 0
        Style_NextMonth
    End Enum


End Class
#End Region
