' Picks data files whose names pass configured filters and defines the settings records that
' support that choice. The settings class's GetAutoFileName takes candidate files from
' Mdl_FileFolder.GetFileList and runs each through up to three optional checks: an extension list,
' fixed text at a position in the name, and a date embedded in the name. The date check indexes
' NSD_DenpyouSetting_ReadFileNameInfo, a table of 16 date formats whose list position is the
' format number that GetAutoFileName's Select Case ranges assume. ItemInfo, ItemInfo_ADDSTYLE,
' NSD_DDI_DataChangeInfo and the picture file list are XML-serialized records under short element
' names, and each Clone is shallow.
Partial Public Class NSD_DenpyoDataInfo

#Region "電票設定クラス"
    Partial Public Class NSD_DenpyouSettingFileInfo
        Implements ICloneable

#Region "ファイル名取得"
        ''' <summary>
        ''' ファイル名取得
        ''' </summary>
        ''' <param name="StrRef_FileNameList">ファイル名郡 [Out]</param>
        ''' <returns>処理 True 成功  False 失敗</returns>
        ''' <remarks></remarks>
        Public Function GetAutoFileName( _
                                            ByRef StrRef_FileNameList() As String _
                                        ) As Boolean

            '変数
            Dim BlnReturnValue As Boolean = False

            'フォーマット
            Dim Cls_FormatInfo As NSD_DenpyouSetting_ReadFileNameInfo = New NSD_DenpyouSetting_ReadFileNameInfo

            ' Any exception lands in the empty Catch, for example a date format number outside 0
            ' to 15 indexing the format list. The method then returns False, but the output may
            ' already hold the files accepted before the failure.
            Try
                ' The output is reset first, so a caller never sees a list from an earlier call,
                ' and a run where no file passes leaves it Nothing.
                StrRef_FileNameList = Nothing

                ' This stays Nothing when Str_DataFileName is empty, and the method then returns
                ' False without checking any file.
                Dim StrAryFileList() As String = Nothing    '選択ファイル名

                'データファイル取得
                '-----------------------------------------------------------------------
                If Not String.IsNullOrEmpty(Str_DataFileName) = True Then
                    ' The arguments after the name are passed as fixed values, so every call of
                    ' this method asks for candidates the same way; only Str_DataFileName varies.
                    StrAryFileList = Mdl_FileFolder.GetFileList(Str_DataFileName, FileAttribute.Normal, True, "", False, False)
                End If
                '-----------------------------------------------------------------------

                '確認 (取得)
                If Not StrAryFileList Is Nothing Then

                    ' One NSDFile instance splits every candidate's path, and the Using block
                    ' disposes it once the loop ends.
                    Using Cls_File As New NSDFile

                        '変数
                        Dim StrDataFolder As String = Nothing   'フォルダ
                        ' These three receive the path parts from DecompositionFileName. They are
                        ' reused across iterations and overwritten for each file.
                        Dim StrDataName As String = Nothing     '名前
                        Dim StrDataEXE As String = Nothing      '実行
                        ' Shared by the fixed-text check and the date check, and recalculated by
                        ' each before use, so a value from one check never leaks into the other.
                        Dim IntStartNo As Integer = 0           '開始NO
                        ' Holds the number of accepted names. It is resynced from the output array
                        ' length before each append.
                        Dim IntCount As Integer = 0             'IntCount

                        '実行ファイル名
                        Dim StrAryEXE() As String = Nothing
                        ' With no extension list configured, StrAryEXE stays Nothing and the
                        ' extension check is skipped entirely, so files of any extension pass it.
                        If Not String.IsNullOrEmpty(Str_ReadFileInfo_Date_ExeName) = True Then
                            ' Comma-separated list, e.g. "csv,txt" gives {"csv","txt"}. An empty
                            ' entry from ",," or a trailing comma becomes an empty string that the
                            ' match loop skips.
                            StrAryEXE = Str_ReadFileInfo_Date_ExeName.Split(","c)
                        End If

                        ' Each candidate goes through the extension, fixed-text and date checks in
                        ' that order. Any failed check uses Continue For to drop the file, and
                        ' survivors are appended in the order GetFileList returned them.
                        For i As Integer = 0 To StrAryFileList.Length - 1

                            ' The checks below read StrDataName and StrDataEXE as left by this
                            ' call. The configured extensions are compared exactly, apart from
                            ' case, against the extension text this method produces.
                            Cls_File.DecompositionFileName(StrAryFileList(i), StrDataFolder, StrDataName, StrDataEXE)

                            '実行ファイル判断
                            '-----------------------------------------------------------------------
                            If Not StrAryEXE Is Nothing = True Then
                                '実行ファイル拡張子判定
                                If String.IsNullOrEmpty(StrDataEXE) = False Then

                                    '判定
                                    Dim BlnEQ As Boolean = False

                                    '一致検索
                                    For j As Integer = 0 To StrAryEXE.Length - 1
                                        ' Skipping empty entries keeps an extension list with
                                        ' stray commas from matching a file that has no extension.
                                        If String.IsNullOrEmpty(StrAryEXE(j)) = False Then
                                            ' The comparison ignores case: "CSV" in the setting
                                            ' matches "csv" on a file.
                                            If StrDataEXE.ToUpper = StrAryEXE(j).ToUpper = True Then
                                                BlnEQ = True
                                            End If
                                        End If
                                    Next

                                    ' Every entry is checked even after a hit. The file is
                                    ' rejected only when no entry matched.
                                    If BlnEQ = False Then
                                        '一致しない
                                        Continue For
                                    End If

                                Else
                                    ' When an extension list exists, a file whose extension comes
                                    ' back empty can never match and is dropped.
                                    Continue For
                                End If
                            End If
                            '-----------------------------------------------------------------------

                            '一定文字列判断
                            '-----------------------------------------------------------------------
                            If Not String.IsNullOrEmpty(Str_ReadFileInfo_Fix_Value) = True Then


                                ' The fixed-text position is stored 1-based. Position 3 becomes
                                ' index 2, and 0 or a negative value both mean the first
                                ' character.
                                IntStartNo = Int_ReadFileInfo_Fix_StartNo

                                ' Example: value "ABC" at position 3 in name "XYABCD" gives index
                                ' 2, and Substring(2, 3) = "ABC", so the file passes.
                                If IntStartNo > 0 Then
                                    IntStartNo -= 1
                                End If

                                ' Negative settings clamp to index 0 instead of reaching
                                ' Substring, which would throw on a negative start.
                                If IntStartNo < 0 Then
                                    IntStartNo = 0
                                End If

                                ' This guard keeps Substring in range. Name "XYAB" (length 4) with
                                ' index 2 and a 3-character value fails 4 < 5 and is skipped
                                ' rather than raising an exception.
                                If StrDataName.Length < IntStartNo + Str_ReadFileInfo_Fix_Value.Length Then
                                    '足りない
                                    Continue For
                                End If

                                ' The fixed text matches regardless of case, so "abc" in the name
                                ' satisfies a configured "ABC".
                                If StrDataName.Substring(IntStartNo, Str_ReadFileInfo_Fix_Value.Length).ToUpper = _
                                    Str_ReadFileInfo_Fix_Value.ToUpper = False Then
                                    '異なる
                                    Continue For
                                End If

                            End If
                            '-----------------------------------------------------------------------

                            '日付入力確認
                            '-----------------------------------------------------------------------
                            If Bln_ReadFileInfo_Date_Contained = True Then

                                '変数
                                Dim StrDateFormat As String = Cls_FormatInfo.ItemList(Int_ReadFileInfo_Date_Format).Format '日付

                                ' A format's text has the same length as the date it describes,
                                ' e.g. 8 for YYYYMMDD and 17 for "YYYY-MM-DD HHNNSS", so a shorter
                                ' name cannot contain the date. The format number must be 0 to 15
                                ' to index the table.
                                If StrDateFormat.Length > StrDataName.Length Then
                                    '足りない
                                    Continue For
                                End If

                                'スタートNo
                                IntStartNo = Int_ReadFileInfo_Date_Check_StartNo


                                ' Style 0 counts the start 1-based from the front of the name.
                                ' Style 1 counts back from the end. Any other style has no branch
                                ' here, so the configured number is used directly as a 0-based
                                ' index.
                                Select Case Int_ReadFileInfo_Date_CheckStyle
                                    Case 0
                                        '先頭
                                        '21-07-02-2014_15-18-13
                                        If IntStartNo > 0 Then
                                            ' The same 1-based to 0-based shift as the fixed-text
                                            ' check: start 4 in "LOG2014..." becomes index 3,
                                            ' which is where "2014" begins.
                                            IntStartNo -= 1
                                        End If

                                        ' A start of 0 or less means the date sits at the very
                                        ' beginning of the name.
                                        If IntStartNo < 0 Then
                                            IntStartNo = 0
                                        End If

                                    ' Index = length minus the setting. Example: "ABC20140702" has
                                    ' length 11; with setting 8 the index is 3, so an 8-character
                                    ' YYYYMMDD date occupies the last 8 characters.
                                    Case 1
                                        '末尾
                                        '(StartNo + 1)
                                        '13-18-13_15-07-02-2014_21
                                        IntStartNo = StrDataName.Length - Int_ReadFileInfo_Date_Check_StartNo
                                        ' A negative start cannot be used with Substring, so such
                                        ' a file is treated as too short.
                                        If IntStartNo < 0 Then
                                            '足りない
                                            Continue For
                                        End If
                                End Select

                                ' Covers both styles: the date must fit between the start index
                                ' and the end of the name. In the style 1 example, 11 < 8 + 3 is
                                ' false, so "20140702" is extracted.
                                If StrDataName.Length < StrDateFormat.Length + IntStartNo Then
                                    '足りない
                                    Continue For
                                End If

                                '日付部分抽出
                                Dim StrDataDate As String = StrDataName.Substring(IntStartNo, StrDateFormat.Length)
                                ' The extracted date is rebuilt as "year/month/day
                                ' hour:minute:second" text, piece by piece, so IsDate can validate
                                ' it. Each step consumes characters from the front of StrDataDate.
                                Dim StrCheckDate As String = Nothing

                                '年部分取得
                                Select Case Int_ReadFileInfo_Date_Format
                                    ' Formats 0 to 7 in the table use four-digit years and 8 to 15
                                    ' use two-digit years. The ranges here depend on that table
                                    ' order.
                                    Case 0 To 7
                                        ' With "2014-07-02 151813" (format 1), StrCheckDate
                                        ' becomes "2014" and "-07-02 151813" remains.
                                        StrCheckDate = StrDataDate.Substring(0, 4)
                                        StrDataDate = StrDataDate.Substring(4)
                                    ' Two-digit years go to IsDate as-is, e.g. "14/07/02", so the
                                    ' century is left to IsDate's interpretation.
                                    Case 8 To 15
                                        StrCheckDate = StrDataDate.Substring(0, 2)
                                        StrDataDate = StrDataDate.Substring(2)
                                End Select

                                Select Case Int_ReadFileInfo_Date_Format
                                    ' These are exactly the table entries written with "-" between
                                    ' year, month and day. A name lacking the separator where the
                                    ' format expects it is rejected here, before any digits are
                                    ' read.
                                    Case 1, 2, 4, 5, 7, 9, 10, 12, 13, 15
                                        If StrDataDate.StartsWith("-") = False Then
                                            Continue For
                                        Else
                                            ' Drops the separator: "-07-02 151813" becomes "07-02
                                            ' 151813".
                                            StrDataDate = StrDataDate.Substring(1)
                                        End If
                                End Select


                                '月部分取得
                                StrCheckDate &= "/" & StrDataDate.Substring(0, 2)
                                ' After the month, "-02 151813" remains in the format 1 example,
                                ' and StrCheckDate is "2014/07".
                                StrDataDate = StrDataDate.Substring(2)

                                ' The same hyphen rule applies between month and day, for the same
                                ' set of formats as the year separator.
                                Select Case Int_ReadFileInfo_Date_Format
                                    Case 1, 2, 4, 5, 7, 9, 10, 12, 13, 15
                                        If StrDataDate.StartsWith("-") = False Then
                                            Continue For
                                        Else
                                            ' "-02 151813" becomes "02 151813".
                                            StrDataDate = StrDataDate.Substring(1)
                                        End If
                                End Select

                                '日部分取得
                                StrCheckDate &= "/" & StrDataDate.Substring(0, 2)
                                ' After the day, StrCheckDate is "2014/07/02" and " 151813"
                                ' remains.
                                StrDataDate = StrDataDate.Substring(2)

                                Select Case Int_ReadFileInfo_Date_Format
                                    ' Only formats 1, 4, 9 and 12 have a space between the date
                                    ' and the time. Those formats require it.
                                    Case 1, 4, 9, 12
                                        If StrDataDate.StartsWith(" ") = False Then
                                            Continue For
                                        Else
                                            ' " 151813" becomes "151813", leaving only the time
                                            ' digits.
                                            StrDataDate = StrDataDate.Substring(1)
                                        End If
                                End Select

                                Select Case Int_ReadFileInfo_Date_Format
                                    ' These are the formats that include hours and minutes. The
                                    ' date-only formats 6, 7, 14 and 15 end at the day.
                                    Case 0 To 5, 8 To 13
                                        '時部分取得
                                        StrCheckDate &= " " & StrDataDate.Substring(0, 2)
                                        ' In the example, StrCheckDate becomes "2014/07/02 15" and
                                        ' "1813" remains.
                                        StrDataDate = StrDataDate.Substring(2)

                                        '分部分取得
                                        StrCheckDate &= ":" & StrDataDate.Substring(0, 2)
                                        ' Now "2014/07/02 15:18" with "13" left.
                                        StrDataDate = StrDataDate.Substring(2)
                                End Select

                                Select Case Int_ReadFileInfo_Date_Format
                                    ' Only formats 0 to 2 and 8 to 10 carry seconds. For them the
                                    ' example finishes as "2014/07/02 15:18:13".
                                    Case 0 To 2, 8 To 10
                                        '秒部分取得
                                        StrCheckDate &= ":" & StrDataDate.Substring(0, 2)
                                End Select

                                ' The digits were never checked individually, so IsDate catches
                                ' non-digits and impossible values alike. A month of "13" or "AB"
                                ' makes the text invalid and drops the file.
                                If IsDate(StrCheckDate) = False Then
                                    Continue For
                                End If

                            End If
                            '-----------------------------------------------------------------------

                            '文字列数 再確定
                            If Not StrRef_FileNameList Is Nothing Then
                                ' The output array length, not the running counter, decides the
                                ' next slot, so each append lands just past the last accepted
                                ' name.
                                IntCount = StrRef_FileNameList.Length
                            End If

                            '再確定
                            ReDim Preserve StrRef_FileNameList(IntCount)

                            ' First hit: the array is Nothing, the count is 0, ReDim makes one
                            ' slot and fills index 0. Second hit: length 1, so ReDim makes index
                            ' 1, and so on.
                            StrRef_FileNameList(IntCount) = StrAryFileList(i)

                            ' This increment is overwritten by the resync above on the next
                            ' accepted file.
                            IntCount += 1
                        Next

                    End Using

                    ' True means only that candidates were obtained and examined. When no file
                    ' passes, the method still returns True with StrRef_FileNameList left Nothing,
                    ' so callers must check both.
                    BlnReturnValue = True

                End If

            Catch ex As Exception
            Finally
                ' The format table is disposed on every path, including after an exception.
                Cls_FormatInfo.Dispose()
                Cls_FormatInfo = Nothing
            End Try

            ' False here covers an empty Str_DataFileName, no candidate list, and any exception
            ' raised during filtering.
            Return BlnReturnValue
        End Function
#End Region

        ''' <summary>
        ''' コピーします
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' MemberwiseClone copies field values, so any array or object held by a field is
            ' shared between the original and the copy.
            Return MemberwiseClone()
        End Function


#Region "タイプ"

        ''' <summary>
        ''' ファイル読取タイプ
        ''' </summary>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlType("E_NSD_D_R_D_FILE_STYLE")> _
        Public Enum NSD_DENPYOU_READ_DATA_FILE_STYLE As Integer
            ''' <summary>
            ''' Each member serializes as its digit text. Saved settings depend on the "0", "1" and
            ''' "2" strings, not on the member names.
            ''' </summary>
            <Xml.Serialization.XmlEnum("0")> _
            Style_Read_OneFile = 0                  '一つに固定して読み込む
            ''' <summary>
            ''' A value of 1 in saved XML maps to this member.
            ''' </summary>
            <Xml.Serialization.XmlEnum("1")> _
            Style_Read_Select_AnyFile = 1           '特定ファイル名(部分一致) を選択する
            ''' <summary>
            ''' A value of 2 in saved XML maps to this member.
            ''' </summary>
            <Xml.Serialization.XmlEnum("2")> _
            Style_Read_Auto_AnyFile = 2             '特定ファイル名(部分一致)を自動で選択する
        End Enum

#End Region

    End Class
#End Region

#Region "入力フォーマット"
    ''' <summary>
    ''' 電票読込ファイル名情報 日付入力フォーマット
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NSD_DenpyouSetting_ReadFileNameInfo
        Implements System.IDisposable
        '読込ファイルフォーマットリスト
        Private Cls_ItemList As ArrayList = Nothing '日付フォーマットリスト

        '読込ファイル 最大文字長
        Private IntCls_MaxFormatLength As Integer = 0   'Format
        ''' <summary>
        ''' Both maxima are filled by the constructor while the table is built and exposed through
        ''' MaxFormatLength and MaxNameLength.
        ''' </summary>
        Private IntCls_MaxDispNameLength As Integer = 0 'DispName

        ''' <summary>
        ''' 日時全てのリストはコンストラクタ内で生成
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Any failure while building the table is swallowed, leaving a partial list whose
            ' length callers would see through ItemList.
            Try
                '初期化
                '--------------------------------------------------------------
                If Cls_ItemList Is Nothing Then
                    ' The field initializer leaves the list Nothing, so every new instance builds
                    ' its own list here.
                    Cls_ItemList = New ArrayList
                End If

                '初期化 変数
                '--------------------------------------------------------------
                Dim i As Integer = 0
                ' Format text using Y, M, D, H, N (minute) and S. Its length equals the length of
                ' the date it matches in a file name.
                Dim StrTermF As String = Nothing
                ' Display text paired with the format, used in the Display property.
                Dim StrTermD As String = Nothing

                ' The maxima restart at zero so that only the entries added below determine them.
                IntCls_MaxFormatLength = 0
                IntCls_MaxDispNameLength = 0

                '初期化
                '--------------------------------------------------------------
                Do
                    ' i runs 0 to 15 and Case Else ends the loop, so entry i in the list is format
                    ' number i. GetAutoFileName's ranges (0–7 four-digit year, separators, time
                    ' parts) rely on this exact order, so reordering or inserting entries changes
                    ' how saved format numbers parse.
                    Select Case i
                        Case 0
                            StrTermF = "YYYYMMDDHHNNSS"
                            StrTermD = "年月日時分秒"
                        Case 1
                            StrTermF = "YYYY-MM-DD HHNNSS"
                            StrTermD = "年-月-日 時分秒"
                        Case 2
                            StrTermF = "YYYY-MM-DDHHNNSS"
                            StrTermD = "年-月-日時分秒"

                        Case 3
                            StrTermF = "YYYYMMDDHHNN"
                            StrTermD = "年月日時分"
                        Case 4
                            StrTermF = "YYYY-MM-DD HHNN"
                            StrTermD = "年-月-日 時分"
                        Case 5
                            StrTermF = "YYYY-MM-DDHHNN"
                            StrTermD = "年-月-日時分"

                        Case 6
                            StrTermF = "YYYYMMDD"
                            StrTermD = "年月日"
                        Case 7
                            StrTermF = "YYYY-MM-DD"
                            StrTermD = "年-月-日"

                        Case 8
                            StrTermF = "YYMMDDHHNNSS"
                            StrTermD = "年月日時分秒"
                        Case 9
                            StrTermF = "YY-MM-DD HHNNSS"
                            StrTermD = "年-月-日 時分秒"
                        Case 10
                            StrTermF = "YY-MM-DDHHNNSS"
                            StrTermD = "年-月-日時分秒"

                        Case 11
                            StrTermF = "YYMMDDHHNN"
                            StrTermD = "年月日時分"
                        Case 12
                            StrTermF = "YY-MM-DD HHNN"
                            StrTermD = "年-月-日 時分"
                        Case 13
                            StrTermF = "YY-MM-DDHHNN"
                            StrTermD = "年-月-日時分"

                        Case 14
                            StrTermF = "YYMMDD"
                            StrTermD = "年月日"
                        Case 15
                            StrTermF = "YY-MM-DD"
                            StrTermD = "年-月-日"

                        Case Else
                            Exit Do
                    End Select

                    ' Entries are appended, so the list index always equals the Case number that
                    ' produced the entry.
                    Cls_ItemList.Add(New NSD_DenpyouSetting_ReadFileNameInfo_Item(StrTermF, StrTermD))

                    '最大文字長判定
                    '----------------------------------------------------------
                    '長い場合の設定
                    If IntCls_MaxFormatLength < StrTermF.Length = True Then
                        ' After the loop this holds 17, the length of "YYYY-MM-DD HHNNSS".
                        IntCls_MaxFormatLength = StrTermF.Length
                    End If

                    ' The longest display texts, such as "年-月-日 時分秒", are 9 characters, so this
                    ' ends at 9.
                    If IntCls_MaxDispNameLength < StrTermD.Length = True Then
                        IntCls_MaxDispNameLength = StrTermD.Length
                    End If


                    '数加算
                    i += 1
                Loop

            Catch ex As Exception
            End Try
        End Sub

#Region "破棄"
        ''' <summary>
        ''' 破棄
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose
            ' Exceptions during clean-up are swallowed, so Dispose does not throw.
            Try
                ' The Nothing check makes a second Dispose call do nothing.
                If Cls_ItemList Is Nothing = False Then
                    ' Clearing empties the list object itself, so a caller still holding it
                    ' through ItemList also sees it emptied.
                    Cls_ItemList.Clear()
                    Cls_ItemList = Nothing
                End If
            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' 名前 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ItemList() As ArrayList
            Get
                ' This returns the live list, not a copy. Changes through it alter the table that
                ' GetAutoFileName reads.
                Return Cls_ItemList
            End Get
            Set(ByVal value As ArrayList)
                ' Replacing the list does not recompute MaxFormatLength or MaxNameLength.
                Cls_ItemList = value
            End Set
        End Property
        ''' <summary>
        ''' アイテムFormatの書式最大文字長 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxFormatLength() As Integer
            Get
                Return IntCls_MaxFormatLength
            End Get
            Set(ByVal value As Integer)
                ' The setter overwrites the computed maximum with no check against the list.
                IntCls_MaxFormatLength = value
            End Set
        End Property
        ''' <summary>
        ''' アイテムName名の書式最大文字長 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxNameLength() As Integer
            Get
                Return IntCls_MaxDispNameLength
            End Get
            Set(ByVal value As Integer)
                ' Like MaxFormatLength, this accepts any value regardless of the list contents.
                IntCls_MaxDispNameLength = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' アイテム
        ''' </summary>
        ''' <remarks></remarks>
        Public Class NSD_DenpyouSetting_ReadFileNameInfo_Item

            ''' <summary>
            ''' Holds the format text, e.g. "YYYYMMDD", whose length GetAutoFileName uses as the
            ''' date length.
            ''' </summary>
            Private StrCls_Format As String = Nothing           '文字列
            ''' <summary>
            ''' Holds the display text shown next to the format in Display.
            ''' </summary>
            Private StrCls_DispName As String = Nothing         '名前

            ''' <summary>
            ''' アイテムをセットする
            ''' </summary>
            ''' <param name="StrVal_Format">読込ファイルフォーマット</param>
            ''' <param name="StrVal_Name">読込ファイル名</param>
            ''' <remarks></remarks>
            Public Sub New( _
                            ByVal StrVal_Format As String, _
                            ByVal StrVal_Name As String _
                            )
                ' The constructor only stores the two strings. No validation is done, and the
                ' empty Catch cannot be reached by plain assignments.
                Try
                    StrCls_Format = StrVal_Format
                    StrCls_DispName = StrVal_Name
                Catch ex As Exception

                End Try
            End Sub

            ''' <summary>
            ''' 読込ファイルフォーマット 取得/設定
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Format() As String
                Get
                    Return StrCls_Format
                End Get
                Set(ByVal value As String)
                    StrCls_Format = value
                End Set
            End Property

            ''' <summary>
            ''' 読込ファイル名 取得/設定
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Property Name() As String
                Get
                    Return StrCls_DispName
                End Get
                Set(ByVal value As String)
                    StrCls_DispName = value
                End Set
            End Property

            ''' <summary>
            ''' コンボボックス等の表示部分 取得
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Display() As String
                Get
                    ' Example: format "YYYYMMDD" with name "年月日" yields "YYYYMMDD (年月日)".
                    Return String.Format("{0} ({1})", Format, Name)
                End Get
            End Property

        End Class
    End Class
#End Region

    ''' <summary>
    ''' 写真ファイルリスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlRootAttribute("NSD_PIC_FILE")> _
    Public Class CYRIBEX_PicFileListInfo
        ''' <summary>
        ''' XmlSerializer requires a public parameterless constructor to create the object when
        ''' reading XML.
        ''' </summary>
        Public Sub New()

        End Sub

#Region "情報"
        ''' <summary>
        ''' ファイル名郡
        ''' </summary>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("FNAME")> _
            Public Str_FileName() As String      'ファイル名郡

#End Region

    End Class

#Region "項目情報クラス"

    ''' <summary>
    ''' 項目情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlRootAttribute("NSDDDInfo_II")> _
    Public Class ItemInfo
        Implements ICloneable

        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_ID As Integer = -1                                   'ID
        ''' <summary>
        ''' The index starts at -1 until a caller assigns one through CtrlIndex (I03).
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_Index As Integer = -1                                'index
        ''' <summary>
        ''' Private fields carry XmlIgnore, and the values reach XML through the public properties
        ''' tagged I00 to I16.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_CtrlStyle As NSD_D_DDI_ITEM_CTRL_STYLE = NSD_D_DDI_ITEM_CTRL_STYLE.Style_Nothing           'コントロールタイプ
        ''' <summary>
        ''' The default item data style is Style_Data.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_ItemDataStyle As NSD_D_DDI_ITEM_DATA_STYLE = NSD_D_DDI_ITEM_DATA_STYLE.Style_Data          '項目データタイプ
        ''' <summary>
        ''' The default is no header style, paired with HeaderStyleCtrlIndex starting at -1.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_HeaderStyle As NSD_D_DDI_ITEM_HEADER_STYLE = NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing     'データヘッダー
        ''' <summary>
        ''' The default display style is Style_Disp.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_DispStyle As CYRIBEX_D_DDI_ITEM_DISP_STYLE = CYRIBEX_D_DDI_ITEM_DISP_STYLE.Style_Disp              '表示情報
        '-----------------------------------------------------------------------
        '内部情報
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
            Private BlnCls_DataCheck As Boolean = False                         'データチェック
        ''' <summary>
        ''' Exposed and serialized through Name (I01).
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private StrCls_Name As String = Nothing                             '名前
        <System.Xml.Serialization.XmlIgnore()> _
            Private StrCls_Data As String = Nothing                             'データ
        ''' <summary>
        ''' Held only in memory: the Data property is XmlIgnore, so this object is never written to
        ''' XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private ObjCls_Data As Object = Nothing                             'データ
        ''' <summary>
        ''' Backs both SampleData (I02) and DataCheckData, so the two properties always hold the
        ''' same text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private StrCls_SampleData As String = Nothing                       'データ
        ''' <summary>
        ''' Starts at -1, like the item index, until a header control index is assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_HeaderStyleCtrlIndex As Integer = -1                 'データヘッダー上のコントロールID
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_ZeroStyle As NSD_D_DDI_ITEM_ZERO_STYLE = NSD_D_DDI_ITEM_ZERO_STYLE.Style_NoChange          '0のデータ処理方法
        ''' <summary>
        ''' Defaults here match those of the same fields in ItemInfo_ADDSTYLE: all-get style, GetNo
        ''' 0, no data change.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_GetNoStyle As NSD_D_DDI_ITEM_GET_NO_STYLE = NSD_D_DDI_ITEM_GET_NO_STYLE.Style_AllGet       'データゲットタイプ NO
        ''' <summary>
        ''' Serialized as I10 through GetNo.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_GetNo As Integer = 0                                 'データゲット NO
        ''' <summary>
        ''' Serialized as I11 through GetDataStyle.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_GetDataStyle As NSD_D_DDI_ITEM_GET_DATA_STYLE = NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_NoChange   'データゲットタイプ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_DataStateNo As Integer = 0                           'ステータス
        ''' <summary>
        ''' Status, digit count and decimal count default to 0 here and in ItemInfo_ADDSTYLE.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_DataKetaSuu As Integer = 0                           '桁数
        ''' <summary>
        ''' Serialized as I14 through DecimalSuu.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
            Private IntCls_DecimalSuu As Integer = 0                            '小数点以下桁数

#Region "追加情報"
        ''' <summary>
        ''' XmlElement on an array writes each entry as its own IADS element without a wrapper.
        ''' Nothing in the XML leaves the field Nothing, so callers must allow for a null array.
        ''' </summary>
        <Xml.Serialization.XmlElement("IADS")> _
        Public Cls_AddStyle() As NSD_DenpyoDataInfo.ItemInfo_ADDSTYLE = Nothing  '追加使用用情報

#End Region


#Region "プロパティ"

        ''' <summary>
        ''' コントロール_ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I00")> _
        Public Property ID() As Integer
            Get
                ' Serialized as element I00. The element names, not the property names, must stay
                ' stable for saved XML to load.
                Return IntCls_ID
            End Get
            Set(ByVal value As Integer)
                IntCls_ID = value
            End Set
        End Property
        ''' <summary>
        ''' 名前
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I01")> _
        Public Property Name() As String
            Get
                Return StrCls_Name
            End Get
            Set(ByVal value As String)
                StrCls_Name = value
            End Set
        End Property
        ''' <summary>
        ''' サンプルデータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I02")> _
        Public Property SampleData() As String
            Get
                Return StrCls_SampleData
            End Get
            Set(ByVal value As String)
                StrCls_SampleData = value
            End Set
        End Property
        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I03")> _
        Public Property CtrlIndex() As Integer
            Get
                ' CtrlIndex reads and writes the field initialized to -1.
                Return IntCls_Index
            End Get
            Set(ByVal value As Integer)
                IntCls_Index = value
            End Set
        End Property
        ''' <summary>
        ''' ヘッダーコントロールインデックス
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I04")> _
        Public Property HeaderStyleCtrlIndex() As Integer
            Get
                ' Serialized as I04 and starts at -1.
                Return IntCls_HeaderStyleCtrlIndex
            End Get
            Set(ByVal value As Integer)
                IntCls_HeaderStyleCtrlIndex = value
            End Set
        End Property

        ''' <summary>
        ''' コントロールタイプ 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I05")> _
        Public Property CtrlStyle() As NSD_D_DDI_ITEM_CTRL_STYLE
            Get
                Return IntCls_CtrlStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_CTRL_STYLE)
                IntCls_CtrlStyle = value
            End Set
        End Property

        ''' <summary>
        ''' データ入力形式 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I06")> _
        Public Property HeaderStyle() As NSD_D_DDI_ITEM_HEADER_STYLE
            Get
                Return IntCls_HeaderStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_HEADER_STYLE)
                IntCls_HeaderStyle = value
            End Set
        End Property

        ''' <summary>
        ''' データ表示形式 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I07")> _
        Public Property DispStyle() As CYRIBEX_D_DDI_ITEM_DISP_STYLE
            Get
                Return IntCls_DispStyle
            End Get
            Set(ByVal value As CYRIBEX_D_DDI_ITEM_DISP_STYLE)
                IntCls_DispStyle = value
            End Set
        End Property

        ''' <summary>
        ''' 0の時の処理方法 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I08")> _
        Public Property ZeroStyle() As NSD_D_DDI_ITEM_ZERO_STYLE
            Get
                Return IntCls_ZeroStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_ZERO_STYLE)
                IntCls_ZeroStyle = value
            End Set
        End Property
        ''' <summary>
        ''' データ取得方法 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I09")> _
        Public Property GetNoStyle() As NSD_D_DDI_ITEM_GET_NO_STYLE
            Get
                Return IntCls_GetNoStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_GET_NO_STYLE)
                IntCls_GetNoStyle = value
            End Set
        End Property

        ''' <summary>
        ''' データ取得場所 きりだしNO 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I10")> _
        Public Property GetNo() As Integer
            Get
                Return IntCls_GetNo
            End Get
            Set(ByVal value As Integer)
                IntCls_GetNo = value
            End Set
        End Property
        ''' <summary>
        ''' データタイプ 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I11")> _
        Public Property GetDataStyle() As NSD_D_DDI_ITEM_GET_DATA_STYLE
            Get
                Return IntCls_GetDataStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_GET_DATA_STYLE)
                IntCls_GetDataStyle = value
            End Set
        End Property
        ''' <summary>
        ''' データステータス 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I12")> _
        Public Property DataStateNo() As Integer
            Get
                Return IntCls_DataStateNo
            End Get
            Set(ByVal value As Integer)
                IntCls_DataStateNo = value
            End Set
        End Property
        ''' <summary>
        ''' データステータス 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I13")> _
        Public Property DataKetaSuu() As Integer
            Get
                Return IntCls_DataKetaSuu
            End Get
            Set(ByVal value As Integer)
                IntCls_DataKetaSuu = value
            End Set
        End Property
        ''' <summary>
        ''' 小数点以下桁数 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I14")> _
        Public Property DecimalSuu() As Integer
            Get
                Return IntCls_DecimalSuu
            End Get
            Set(ByVal value As Integer)
                IntCls_DecimalSuu = value
            End Set
        End Property
        ''' <summary>
        ''' データタイプ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I15")> _
        Public Property ItemDataStyle() As NSD_D_DDI_ITEM_DATA_STYLE
            Get
                Return IntCls_ItemDataStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_DATA_STYLE)
                IntCls_ItemDataStyle = value
            End Set
        End Property
        ''' <summary>
        ''' データ存在確認
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlElement("I16")> _
        Public Property DataCheck() As Boolean
            Get
                ' DataCheck is persisted as I16.
                Return BlnCls_DataCheck
            End Get
            Set(ByVal value As Boolean)
                BlnCls_DataCheck = value
            End Set
        End Property

        ''' <summary>
        ''' データチェック用データ 取得/設定 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property DataCheckData() As String
            Get
                ' Reads the same field as SampleData, so a value written here is saved under I02
                ' even though this property itself is XmlIgnore.
                Return StrCls_SampleData
            End Get
            Set(ByVal value As String)
                ' Writing here replaces the SampleData value.
                StrCls_SampleData = value
            End Set
        End Property

        ''' <summary>
        ''' データオブジェクトを直接インスタンス 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property Data() As Object
            Get
                ' The object is returned as stored. Nothing here restricts its type.
                Return ObjCls_Data
            End Get
            Set(ByVal value As Object)
                ObjCls_Data = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コピーします
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' The copy shares the Cls_AddStyle array and the Data object with the original.
            ' Changing an element of either through the copy also changes the original.
            Return MemberwiseClone()
        End Function

    End Class

    ''' <summary>
    ''' 項目情報_追加
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlRootAttribute("NSD_DDI_DCI_AS")> _
    Public Class ItemInfo_ADDSTYLE
        Implements ICloneable

        '項目データ 追加情報部分 (非使用ステップ内容)
        <Xml.Serialization.XmlElement("A01")> _
        Public IntCls_AddDataStyle As NSD_D_DDI_ITEM_ADD_DATA_BEFORESTYLE = NSD_D_DDI_ITEM_ADD_DATA_BEFORESTYLE.Style_BeforeAdd_No   '追加データ
        ''' <summary>
        ''' Public fields here carry the XmlElement names A01 to A10 and are what gets serialized.
        ''' The wrapping properties are XmlIgnore so no value is written twice.
        ''' </summary>
        <Xml.Serialization.XmlElement("A02")> _
        Public IntCls_AddDataStyleCount As Integer = 0                          '追加データステップ数

        ''' <summary>
        ''' Serialized as A03 and reached through DataStateNo.
        ''' </summary>
        <Xml.Serialization.XmlElement("A03")> _
        Public IntCls_DataStateNo As Integer = 0                                'ステータス
        ''' <summary>
        ''' Serialized as A04 and reached through DataKetaSuu.
        ''' </summary>
        <Xml.Serialization.XmlElement("A04")> _
        Public IntCls_DataKetaSuu As Integer = 0                                '桁数
        ''' <summary>
        ''' Serialized as A05 and reached through DecimalSuu.
        ''' </summary>
        <Xml.Serialization.XmlElement("A05")> _
        Public IntCls_DecimalSuu As Integer = 0                                 '小数点以下桁数


        ''' <summary>
        ''' Serialized as A06 with the same default as ItemInfo's zero handling.
        ''' </summary>
        <Xml.Serialization.XmlElement("A06")> _
        Public IntCls_ZeroStyle As NSD_D_DDI_ITEM_ZERO_STYLE = NSD_D_DDI_ITEM_ZERO_STYLE.Style_NoChange                 '0のデータ処理方法
        ''' <summary>
        ''' Serialized as A07.
        ''' </summary>
        <Xml.Serialization.XmlElement("A07")> _
        Public IntCls_GetNoStyle As NSD_D_DDI_ITEM_GET_NO_STYLE = NSD_D_DDI_ITEM_GET_NO_STYLE.Style_AllGet              'データゲットタイプ NO
        ''' <summary>
        ''' Serialized as A08.
        ''' </summary>
        <Xml.Serialization.XmlElement("A08")> _
        Public IntCls_GetNo As Integer = 0                                      'データゲット NO
        ''' <summary>
        ''' Serialized as A09.
        ''' </summary>
        <Xml.Serialization.XmlElement("A09")> _
        Public IntCls_GetDataStyle As NSD_D_DDI_ITEM_GET_DATA_STYLE = NSD_D_DDI_ITEM_GET_DATA_STYLE.Style_NoChange      'データゲットタイプ

        ''' <summary>
        ''' Serialized as A10. It stays Nothing unless a value is assigned or loaded.
        ''' </summary>
        <Xml.Serialization.XmlElement("A10")> _
        Public StrCls_AddDataString As String = Nothing

        ''' <summary>
        ''' XmlSerializer requires a public parameterless constructor.
        ''' </summary>
        Public Sub New()

        End Sub

#Region "プロパティ"

        ''' <summary>
        ''' 追加情報 追加位置状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property AddDataStyle() As NSD_D_DDI_ITEM_ADD_DATA_BEFORESTYLE
            Get
                ' Properties and public fields refer to the same storage, so code may use either
                ' form.
                Return IntCls_AddDataStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_ADD_DATA_BEFORESTYLE)
                IntCls_AddDataStyle = value
            End Set
        End Property
        ''' <summary>
        ''' 追加情報 追加位置数
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property AddDataStyleCount() As Integer
            Get
                ' AddDataStyleCount reads and writes the public A02 field.
                Return IntCls_AddDataStyleCount
            End Get
            Set(ByVal value As Integer)
                IntCls_AddDataStyleCount = value
            End Set
        End Property

        ''' <summary>
        ''' 追加情報 追加位置文字列
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property AddDataString() As String
            Get
                ' Returns the A10 field, which may be Nothing.
                Return StrCls_AddDataString
            End Get
            Set(ByVal value As String)
                StrCls_AddDataString = value
            End Set
        End Property


        ''' <summary>
        ''' データステータス 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property DataStateNo() As Integer
            Get
                ' AddStyle entries repeat ItemInfo's status, digit, decimal and get settings,
                ' stored in their own fields.
                Return IntCls_DataStateNo
            End Get
            Set(ByVal value As Integer)
                IntCls_DataStateNo = value
            End Set
        End Property
        ''' <summary>
        ''' データステータス 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property DataKetaSuu() As Integer
            Get
                Return IntCls_DataKetaSuu
            End Get
            Set(ByVal value As Integer)
                IntCls_DataKetaSuu = value
            End Set
        End Property
        ''' <summary>
        ''' 小数点以下桁数 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property DecimalSuu() As Integer
            Get
                Return IntCls_DecimalSuu
            End Get
            Set(ByVal value As Integer)
                IntCls_DecimalSuu = value
            End Set
        End Property

        ''' <summary>
        ''' 0の時の処理方法 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property ZeroStyle() As NSD_D_DDI_ITEM_ZERO_STYLE
            Get
                Return IntCls_ZeroStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_ZERO_STYLE)
                IntCls_ZeroStyle = value
            End Set
        End Property
        ''' <summary>
        ''' データ取得方法 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property GetNoStyle() As NSD_D_DDI_ITEM_GET_NO_STYLE
            Get
                Return IntCls_GetNoStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_GET_NO_STYLE)
                IntCls_GetNoStyle = value
            End Set
        End Property

        ''' <summary>
        ''' データ取得場所 きりだしNO 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property GetNo() As Integer
            Get
                Return IntCls_GetNo
            End Get
            Set(ByVal value As Integer)
                IntCls_GetNo = value
            End Set
        End Property
        ''' <summary>
        ''' データタイプ 取得/設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property GetDataStyle() As NSD_D_DDI_ITEM_GET_DATA_STYLE
            Get
                Return IntCls_GetDataStyle
            End Get
            Set(ByVal value As NSD_D_DDI_ITEM_GET_DATA_STYLE)
                IntCls_GetDataStyle = value
            End Set
        End Property

#End Region


        ''' <summary>
        ''' コピーします
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' All fields are value types or a string, so this shallow copy can be changed without
            ' affecting the original.
            Return MemberwiseClone()
        End Function

    End Class

    ''' <summary>
    ''' 項目データ変更情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlRootAttribute("NSD_DDI_DCI")> _
    Public Class NSD_DDI_DataChangeInfo
        Implements ICloneable

        '-----------------------------------------------------------------------
        'データ項目の0の時の処理方法
        '-----------------------------------------------------------------------
        <Xml.Serialization.XmlElement("I01")> _
        Public Cls_ItemList() As NSD_DDI_DCI_Item = Nothing

        ''' <summary>
        ''' XmlSerializer requires a public parameterless constructor. Cls_ItemList stays Nothing
        ''' until assigned or loaded from I01 elements.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピーします
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' The copy shares the Cls_ItemList array, so replacing an element in one is seen
            ' through the other.
            Return MemberwiseClone()
        End Function

    End Class

#End Region

End Class
