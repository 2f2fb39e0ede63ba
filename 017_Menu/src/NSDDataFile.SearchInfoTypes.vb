' Holds the data types for key searches and the in-memory list of configured searches.
' NSD_SEARCH_KEY_DATA_INFO and its entry class serialize to short XML element names. The option
' and argument classes carry defaults: ordinal string comparison and ascending ID order.
' NSD_MEMORY_SEARCH_INFO grows two parallel arrays, one of search name entries and one of display
' entries. The AddSearchKeyInfo overloads fill a new search entry and derive any missing companion
' file names from SearchFileName. AddSearchKeyAndDispInfo calls the settings overload first and
' then appends the matching display entry. NSD_SEARCH_DATA_INFO turns each sort direction into a
' pair of -1/1 signs, both for the ID and for each item.
Imports NDSCtrl
Imports System.IO
Imports System.Xml.Serialization

Partial Public Class NSDDataFile
    Implements IDisposable

    ''' <summary>
    ''' キー検索引数 設定情報クラス
    ''' </summary>
    Partial Public Class NSD_SEARCH_ARGUMENT_INFO
    End Class

    ''' <summary>
    ''' キーデータ情報クラス
    ''' </summary>
    <XmlRoot(ElementName:="SK")> _
    Public Class NSD_SEARCH_KEY_DATA_INFO
        ''' <summary>データ削除情報</summary>
        <XmlElement(ElementName:="DL", Order:=0)> Public Byte_Delete As Byte = 0
        ''' <summary>データ区分</summary>
        <XmlElement(ElementName:="DK", Order:=1)> Public Byte_DateKind As Byte = 0
        ''' <summary>キーレコードNO</summary>
        <XmlElement(ElementName:="RN", Order:=2)> Public Int64_RecodeNo As Long = 0
        ''' <summary>表示用検索データ</summary>
        <XmlElement(ElementName:="DP", Order:=3)> Public Cls_DispData As NSD_SEARCH_KEY_DATA_ENTRY_INFO = Nothing
        ''' <summary>再検索時使用データ</summary>
        <XmlElement(ElementName:="SH", Order:=4)> Public Cls_Data As NSD_SEARCH_KEY_DATA_ENTRY_INFO = Nothing
    End Class

    ''' <summary>
    ''' キーデータ要素情報クラス
    ''' </summary>
    <XmlRoot(ElementName:="SKE")> _
    Public Class NSD_SEARCH_KEY_DATA_ENTRY_INFO
        ''' <summary>キー項目検索データエントリ</summary>
        <XmlElement(ElementName:="DA")> Public Str_Data() As String = Nothing
    End Class

    ''' <summary>
    ''' キー検索毎デースレコード管理クラス
    ''' </summary>
    Public Class NSD_SEARCH_DATA_RECODE_MANAGEMENT_INFO
        ''' <summary>開始レコードNo</summary>
        Public Int64_StartRecodeNo As Long
        ''' <summary>終了レコードNo</summary>
        Public Int64_EndRecodeNo As Long
        ''' <summary>開始キーデータ</summary>
        Public Obj_StartKey As Object
        ''' <summary>終了キーデータ</summary>
        Public Obj_EndKey As Object
    End Class

    ''' <summary>
    ''' キー検索引数オプション
    ''' </summary>
    Public Class NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION
        ''' <summary>文字列比較形式</summary>
        Public Int_ComparisonType As StringComparison = StringComparison.Ordinal
        ''' <summary>項目毎の検索順番指定</summary>
        Public Int_ItemSortType() As NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE = Nothing
        ''' <summary>
        ''' Direction used for the record ID. It defaults to ascending, and every AddSearchKeyInfo
        ''' overload copies it into the new entry's IDSortType.
        ''' </summary>
        Public Int_IDSortType As NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE = NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.ASC
    End Class

    ''' <summary>
    ''' 検索関数呼びだし用引数クラス
    ''' </summary>
    Public Class NSD_SEARCH_DATA_ARGUMENT
        ''' <summary>検索データインデックス番号</summary>
        Public Int32_SearchDataListIndex As Integer = -1
        ''' <summary>項目最大回数</summary>
        Public Int32_ItemLoopMax As Integer = -1
        ''' <summary>文字列比較方法指定</summary>
        Public Int32_StringComparison As StringComparison = StringComparison.Ordinal
        ''' <summary>検索タイプ</summary>
        Public Int32_GetStyle As NSD_SEARCH_GET_STYLE = NSD_SEARCH_GET_STYLE.GET_EQUAL
        ''' <summary>項目毎の検索順指定</summary>
        Public Int32_SortType() As NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE = Nothing
        ''' <summary>
        ''' Direction for the ID when searching. It defaults to ascending, like the matching option
        ''' field.
        ''' </summary>
        Public Int32_IDSortType As NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE = NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.ASC
        ''' <summary>最後まで検索するかのチェック</summary>
        Public Bln_LastItemChcek As Boolean = True
        ''' <summary>検索数</summary>
        Public Int32_GetCount As Integer = -1
        ''' <summary>検索す対象のID</summary>
        Public Int64_SearchID As Long = -1
    End Class

    ''' <summary>
    ''' 検索データ名称情報クラス
    ''' </summary>
    Public Class NSD_SEARCH_DATA_NAME_INFO
        ''' <summary>保障情報名</summary>
        Public Name As String = Nothing
        ''' <summary>キー名称</summary>
        Public SearchKeyNames As String = Nothing
        ''' <summary>キー検索の値設定範囲 カンマ区切り</summary>
        Public SearchKeyValueSettingLength As String = Nothing
        ''' <summary>キースタイル</summary>
        Public SearchKeyDataStyle As String = Nothing
        ''' <summary>検索ファイル名称</summary>
        Public SearchFileName As String = Nothing
        ''' <summary>キー検索機構ファイル</summary>
        Public SearchManagementFileName As String = Nothing
        ''' <summary>リンク先ファイル名</summary>
        Public SearchLinkFileName As String = Nothing
        ''' <summary>検索データ加筆用ファイル名</summary>
        Public SearchSubFileName As String = Nothing
        ''' <summary>検索データ用サブファイル削除用ファイル</summary>
        Public SearchSubDeleteFileName As String = Nothing
        ''' <summary>検索ファイル名称 マスター側</summary>
        Public SearchFileNameM As String = Nothing
        ''' <summary>検索ファイル名称 スレーブ側</summary>
        Public SearchFileNameS As String = Nothing
        ''' <summary>項目名称</summary>
        Public FieldNames() As String = Nothing
        ''' <summary>設定範囲カンマ区切り</summary>
        Public FieldValueSettingLength() As String = Nothing
        ''' <summary>項目サイズ (バイト数)</summary>
        Public FieldSize() As Integer = Nothing
        ''' <summary>項目データサイズ NSDDataコードデータ表記上のコード長</summary>
        Public FieldDataSize() As Integer = Nothing
        ''' <summary>データスタイル</summary>
        Public DataStyle() As NSDData.NSD_DATA_STYLE = Nothing
        ''' <summary>検索データタイプ</summary>
        Public SearchDataStyle() As NSD_SEARCH_DATA_STYLE = Nothing
        ''' <summary>検索データのクラススタイル</summary>
        Public SearchClassStyle As NSD_DATACLASS_STYLE_TYPE = NSD_DATACLASS_STYLE_TYPE.Cls_UnKnown
        ''' <summary>1データブロックのサイズ</summary>
        Public SearchKeyOneDataBlockSize As Integer = 256
        ''' <summary>実データ</summary>
        Public DataInfo As NSD_SEARCH_DATA_INFO = Nothing
        ''' <summary>文字列比較形式</summary>
        Public ComparisonType As StringComparison = StringComparison.Ordinal
        ''' <summary>項目毎の検索順番指定</summary>
        Public SortType() As NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE = Nothing
        ''' <summary>
        ''' Filled from the option's Int_IDSortType when an entry is added. It stays ascending when
        ''' no option is passed, because a default option object is created.
        ''' </summary>
        Public IDSortType As NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE = NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE.ASC
        ''' <summary>インデックス番号</summary>
        Public Index As Integer = -1
        ''' <summary>検索ヘルパー表示用情報</summary>
        Public SearchHelpDispInfo As NSD_SEARCH_DATA_DISPLAY_NAME_INFO = Nothing
        ''' <summary>
        ''' Returns Name, so an entry added through AddSearchKeyInfo shows its non-empty search
        ''' name. A default-constructed entry returns Nothing.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

    End Class

    ''' <summary>
    ''' 検索表示名称情報クラス
    ''' </summary>
    Public Class NSD_SEARCH_DATA_DISPLAY_NAME_INFO
        ''' <summary>項目表示名</summary>
        Public DispNames() As String = Nothing
        ''' <summary>リスト表示幅</summary>
        Public Width() As Integer = Nothing
        ''' <summary>項目名</summary>
        Public FieldNames() As String = Nothing
        ''' <summary>親項目であれば 項目名称</summary>
        Public MainDispNames() As String = Nothing
        ''' <summary>親項目であれば 検索項目数</summary>
        Public SubDispNames() As String = Nothing
        ''' <summary>リスト表示スタイル ヘルプスタイル時のリストの表示形式</summary>
        Public DispListStyle() As Integer = Nothing
        ''' <summary>ヘルプスタイル時に返されるデータ値 項目番号</summary>
        Public HelpReturnValueField() As String = Nothing
        ''' <summary>ヘルプ検索時の表示元テーブル番号</summary>
        Public HelpListTableNo() As Integer = Nothing
        ''' <summary>ヘルプ検索時の表示元値 項目番号</summary>
        Public HelpValueField() As String = Nothing
        ''' <summary>ヘルプデータの内部処理検索スタイル ""であれば通常スタイル</summary>
        Public InsideSearchStyle() As String = Nothing
        ''' <summary>引数セットスタイル テーブルによって処理が異なる</summary>
        Public DispDataStyle() As Integer = Nothing
        ''' <summary>項目設定範囲</summary>
        Public SettingLength() As String = Nothing
    End Class

    ''' <summary>
    ''' メモリ検索バッファークラス
    ''' </summary>
    Public Class NSD_MEMORY_SEARCH_INFO
        ''' <summary>検索表示名称情報</summary>
        Private ClsPrv_SearchDispNameInfo() As NSD_SEARCH_DATA_DISPLAY_NAME_INFO = Nothing
        ''' <summary>検索種類データ</summary>
        Private ClsPrv_SearchNameInfo() As NSD_SEARCH_DATA_NAME_INFO = Nothing
        ''' <summary>
        ''' Hands out and replaces the internal array itself, with no copy. Assigning a new array
        ''' here can leave it a different length from SearchNameInfo, which the Add methods
        ''' otherwise keep in step.
        ''' </summary>
        Public Property SearchDispNameInfo() As NSD_SEARCH_DATA_DISPLAY_NAME_INFO()
            Get
                Return ClsPrv_SearchDispNameInfo
            End Get
            Set(ByVal value As NSD_SEARCH_DATA_DISPLAY_NAME_INFO())
                ClsPrv_SearchDispNameInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Same as SearchDispNameInfo: the internal array is exposed directly. Each
        ''' AddSearchKeyInfo call grows it by one.
        ''' </summary>
        Public Property SearchNameInfo() As NSD_SEARCH_DATA_NAME_INFO()
            Get
                Return ClsPrv_SearchNameInfo
            End Get
            Set(ByVal value As NSD_SEARCH_DATA_NAME_INFO())
                ClsPrv_SearchNameInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Returns True only when both a search entry and a display entry were appended. A Nothing
        ''' display info, or settings without a name or key names, returns False and appends
        ''' nothing.
        ''' </summary>
        Public Function AddSearchKeyAndDispInfo(ByVal ClsVal_SettingIngo As NSD_SEARCH_KEY_SETTING_INFO, ByVal ClsVal_DispNameInfo As NSD_SEARCH_DATA_DISPLAY_NAME_INFO) As Boolean
            Dim Bln_Ret As Boolean = False

            ' Any exception is swallowed and reported as False. A Nothing settings object fails
            ' inside AddSearchKeyInfo's own Try, so it also ends as False here.
            Try
                ' The search entry is appended before the display entry. A Nothing display info
                ' is refused before either is appended, so the two arrays keep lining up by index.
                If (Not ClsVal_DispNameInfo Is Nothing AndAlso AddSearchKeyInfo(ClsVal_SettingIngo) = True) Then
                    If (Not ClsVal_DispNameInfo Is Nothing) Then
                        Dim Int_SearchInfoCount As Integer = 0
                        ' A list that has not been started counts as zero, so the first call
                        ' creates a one-element array at index 0.
                        If (Not ClsPrv_SearchDispNameInfo Is Nothing) Then Int_SearchInfoCount = ClsPrv_SearchDispNameInfo.Length

                        ' ReDim Preserve takes an upper bound, so passing the old length adds
                        ' exactly one slot. For example, length 2 becomes indices 0..2 and the new
                        ' entry goes at 2, the same index the search entry just took.
                        ReDim Preserve ClsPrv_SearchDispNameInfo(Int_SearchInfoCount)
                        ClsPrv_SearchDispNameInfo(Int_SearchInfoCount) = New NSD_SEARCH_DATA_DISPLAY_NAME_INFO()

                        With ClsPrv_SearchDispNameInfo(Int_SearchInfoCount)
                            ' An array member left Nothing stays Nothing in the copy. Width is
                            ' kept as the caller's own array, while the others are copied.
                            .DispNames = CloneOrNothing(ClsVal_DispNameInfo.DispNames)
                            .FieldNames = CloneOrNothing(ClsVal_DispNameInfo.FieldNames)
                            .Width = ClsVal_DispNameInfo.Width
                            .MainDispNames = CloneOrNothing(ClsVal_DispNameInfo.MainDispNames)
                            .SubDispNames = CloneOrNothing(ClsVal_DispNameInfo.SubDispNames)
                            .DispListStyle = CloneOrNothing(ClsVal_DispNameInfo.DispListStyle)
                            .HelpReturnValueField = CloneOrNothing(ClsVal_DispNameInfo.HelpReturnValueField)
                            .HelpListTableNo = CloneOrNothing(ClsVal_DispNameInfo.HelpListTableNo)
                            .HelpValueField = CloneOrNothing(ClsVal_DispNameInfo.HelpValueField)
                            .InsideSearchStyle = CloneOrNothing(ClsVal_DispNameInfo.InsideSearchStyle)
                            .DispDataStyle = CloneOrNothing(ClsVal_DispNameInfo.DispDataStyle)
                            .SettingLength = CloneOrNothing(ClsVal_DispNameInfo.SettingLength)
                        End With
                        ' Reached only after the display entry is fully populated, so a True
                        ' result means both arrays grew.
                        Bln_Ret = True
                    End If
                End If
            Catch ex As Exception

            End Try

            Return Bln_Ret
        End Function
        ''' <summary>
        ''' Makes a shallow copy through Array.Clone, so later edits to the caller's array do not
        ''' show through. For the string and integer arrays used here, a shallow copy copies the
        ''' values themselves.
        ''' </summary>
        Private Shared Function CloneOrNothing(Of T)(ByVal ArrVal() As T) As T()
            If (ArrVal Is Nothing) Then Return Nothing
            Return DirectCast(ArrVal.Clone(), T())
        End Function
        ''' <summary>
        ''' Minimal overload: it records only name, key names and management file name.
        ''' SearchFileName and the derived names stay Nothing, and SearchClassStyle keeps
        ''' Cls_UnKnown. An empty or Nothing name or key-names string returns False without growing
        ''' the array.
        ''' </summary>
        Public Function AddSearchKeyInfo(ByVal StrVal_Name As String,
                                 ByVal StrVal_SearchKeyNames As String,
                                 ByVal StrVal_SearchManagementFileNames As String,
                                 Optional ByVal ClsVal_Option As NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION = Nothing) As Boolean


            Dim Bln_Ret As Boolean = False
            Try
                If (String.IsNullOrEmpty(StrVal_Name) = False AndAlso _
                    String.IsNullOrEmpty(StrVal_SearchKeyNames) = False) Then
                    Dim Int_SearchCount As Integer = 0
                    ' Zero when no search has been added yet, so the new entry lands at index 0.
                    If (Not ClsPrv_SearchNameInfo Is Nothing) Then Int_SearchCount = ClsPrv_SearchNameInfo.Length

                    ' Grows the array by one while keeping the existing entries. The new slot's
                    ' index equals the previous length.
                    ReDim Preserve ClsPrv_SearchNameInfo(Int_SearchCount)
                    ClsPrv_SearchNameInfo(Int_SearchCount) = New NSD_SEARCH_DATA_NAME_INFO()

                    With ClsPrv_SearchNameInfo(Int_SearchCount)
                        .Name = StrVal_Name
                        .SearchManagementFileName = StrVal_SearchManagementFileNames
                        .SearchKeyNames = StrVal_SearchKeyNames

                        ' A missing option is replaced by a fresh default one: Ordinal comparison,
                        ' no per-item sort array, ascending ID order.
                        Dim Cls_Option As NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION = ClsVal_Option
                        If (Cls_Option Is Nothing) Then Cls_Option = New NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION()
                        .ComparisonType = Cls_Option.Int_ComparisonType
                        ' The option's sort array is shared by reference, not copied, so later
                        ' changes to it also change this entry.
                        .SortType = Cls_Option.Int_ItemSortType
                        .IDSortType = Cls_Option.Int_IDSortType

                    End With


                    Bln_Ret = True

                End If
            Catch ex As Exception

            End Try
            Return Bln_Ret
        End Function

        ''' <summary>
        ''' 検索キー情報追加関数
        ''' </summary>
        Public Function AddSearchKeyInfo(ByVal StrVal_Name As String,
                                         ByVal StrVal_SearchKeyNames As String,
                                         ByVal StrVal_SearchManagementFileNames As String,
                                         ByVal StrVal_SearchFileName As String,
                                         ByVal IntVal_SearchStructureStyle As NSD_DATACLASS_STYLE_TYPE,
                                         Optional ByVal ClsVal_Option As NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION = Nothing) As Boolean

            ' Passes Nothing for the M and S file names. When SearchFileName is non-empty, both
            ' are derived from it as NAME_M.EXT and NAME_S.EXT.
            Return AddSearchKeyInfo(StrVal_Name, StrVal_SearchKeyNames, StrVal_SearchManagementFileNames,
                             StrVal_SearchFileName, Nothing, Nothing, IntVal_SearchStructureStyle, ClsVal_Option)

        End Function
        ''' <summary>
        ''' Adds an entry with explicit M and S file names. Either one left empty is derived from
        ''' SearchFileName. Returns False without appending when name or key names is empty.
        ''' </summary>
        Public Function AddSearchKeyInfo(ByVal StrVal_Name As String,
                                 ByVal StrVal_SearchKeyNames As String,
                                 ByVal StrVal_SearchManagementFileNames As String,
                                 ByVal StrVal_SearchFileName As String,
                                 ByVal StrVal_SearchFileNameM As String,
                                 ByVal StrVal_SearchFileNameS As String,
                                 ByVal IntVal_SearchClassStyle As NSD_DATACLASS_STYLE_TYPE,
                                 Optional ByVal ClsVal_Option As NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION = Nothing) As Boolean

            Dim Bln_Ret As Boolean = False
            Try
                If (String.IsNullOrEmpty(StrVal_Name) = False AndAlso _
                    String.IsNullOrEmpty(StrVal_SearchKeyNames) = False) Then
                    Dim Int_SearchCount As Integer = 0
                    If (Not ClsPrv_SearchNameInfo Is Nothing) Then Int_SearchCount = ClsPrv_SearchNameInfo.Length

                    ReDim Preserve ClsPrv_SearchNameInfo(Int_SearchCount)
                    ClsPrv_SearchNameInfo(Int_SearchCount) = New NSD_SEARCH_DATA_NAME_INFO()

                    With ClsPrv_SearchNameInfo(Int_SearchCount)
                        .Name = StrVal_Name
                        .SearchManagementFileName = StrVal_SearchManagementFileNames
                        .SearchKeyNames = StrVal_SearchKeyNames
                        .SearchFileName = StrVal_SearchFileName
                        .SearchFileNameM = StrVal_SearchFileNameM
                        .SearchFileNameS = StrVal_SearchFileNameS
                        ' Derivation happens only when a base file name exists. Otherwise M and S
                        ' keep exactly what the caller passed, Nothing included.
                        If (String.IsNullOrEmpty(.SearchFileName) = False) Then
                            Dim Int_Cnt As Integer
                            Dim Int_Pos As Integer
                            Dim Str_Temp As String = Nothing
                            Dim Str_ExtTemp As String = Nothing

                            Dim Str_Work As String = Nothing
                            ' Pass 0 handles the M name and pass 1 the S name. A name the caller
                            ' supplied is left untouched.
                            For Int_Cnt = 0 To 1
                                Select Case Int_Cnt
                                    Case 0
                                        Str_Work = .SearchFileNameM
                                    Case 1
                                        Str_Work = .SearchFileNameS
                                End Select
                                If (String.IsNullOrEmpty(Str_Work) = True) Then
                                    Str_Work = .SearchFileName
                                    ' Splits at the last dot. For "Key.dat" the position is 3,
                                    ' giving "Key" and "dat", and then "Key_M.dat" and
                                    ' "Key_S.dat".
                                    Int_Pos = Str_Work.LastIndexOf(".")
                                    ' A dot at position 0, or no dot, keeps the whole name as the
                                    ' stem. ".dat" becomes ".dat_M." and "Key" becomes "Key_M.",
                                    ' because VB concatenation treats the Nothing extension as
                                    ' empty.
                                    If (Int_Pos > 0) Then
                                        Str_Temp = Str_Work.Substring(0, Int_Pos)
                                        If (Str_Work.Length > Int_Pos) Then
                                            ' With a trailing dot, as in "Key.", Substring past
                                            ' the last character gives "", so the result is
                                            ' "Key_M.".
                                            Str_ExtTemp = Str_Work.Substring(Int_Pos + 1)
                                        End If
                                    Else
                                        Str_Temp = Str_Work
                                    End If
                                    Select Case Int_Cnt
                                        Case 0
                                            .SearchFileNameM = Str_Temp + "_" + "M" + "." + Str_ExtTemp
                                        Case 1
                                            .SearchFileNameS = Str_Temp + "_" + "S" + "." + Str_ExtTemp
                                    End Select
                                End If
                            Next
                        End If

                        ' Stored for every entry added through this overload, whether or not file
                        ' names were derived.
                        .SearchClassStyle = IntVal_SearchClassStyle


                        ' A Nothing option falls back to the defaults of
                        ' NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION.
                        Dim Cls_Option As NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION = ClsVal_Option
                        If (Cls_Option Is Nothing) Then Cls_Option = New NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION()
                        .ComparisonType = Cls_Option.Int_ComparisonType
                        ' Like the other overloads, this keeps the option's array reference
                        ' instead of a copy.
                        .SortType = Cls_Option.Int_ItemSortType
                        .IDSortType = Cls_Option.Int_IDSortType

                    End With


                    Bln_Ret = True

                End If
            Catch ex As Exception

            End Try
            Return Bln_Ret
        End Function

        ''' <summary>
        ''' 検索キー追加関数
        ''' </summary>
        Public Function AddSearchKeyInfo(ByVal ClsVal_SettingIngo As NSD_SEARCH_KEY_SETTING_INFO) As Boolean
            ' A Nothing settings object raises on the first property access. The exception is
            ' caught and the method returns False without touching the array.
            Dim Bln_Ret As Boolean = False
            Try
                ' Requires a non-empty search name and key names. The remaining settings may be
                ' empty.
                If (String.IsNullOrEmpty(ClsVal_SettingIngo.SearchName) = False AndAlso _
                    String.IsNullOrEmpty(ClsVal_SettingIngo.SearchKeyNames) = False) Then
                    Dim Int_SearchCount As Integer = 0
                    If (Not ClsPrv_SearchNameInfo Is Nothing) Then Int_SearchCount = ClsPrv_SearchNameInfo.Length

                    ReDim Preserve ClsPrv_SearchNameInfo(Int_SearchCount)
                    ClsPrv_SearchNameInfo(Int_SearchCount) = New NSD_SEARCH_DATA_NAME_INFO()

                    With ClsPrv_SearchNameInfo(Int_SearchCount)
                        .Name = ClsVal_SettingIngo.SearchName
                        ' Maps the setting's names onto the entry: the mirror file becomes
                        ' SearchFileNameM and the management record file becomes SearchFileNameS.
                        .SearchManagementFileName = ClsVal_SettingIngo.SearchKeyManagementFileName
                        .SearchKeyNames = ClsVal_SettingIngo.SearchKeyNames
                        ' The value ranges and the key data style are copied as the raw strings
                        ' the settings object holds.
                        .SearchKeyValueSettingLength = ClsVal_SettingIngo.SearchKeySettingLength
                        .SearchKeyDataStyle = ClsVal_SettingIngo.SearchKeyDataStyle

                        .SearchFileName = ClsVal_SettingIngo.SearchKeyFileName
                        .SearchFileNameM = ClsVal_SettingIngo.SearchKeyMirrorFileName
                        .SearchFileNameS = ClsVal_SettingIngo.SearchKeyManagementRecodeFileName
                        ' Companion names are derived only from a non-empty key file name.
                        ' Otherwise M and S keep the settings' values and Sub, SubDelete and Link
                        ' stay Nothing.
                        If (String.IsNullOrEmpty(.SearchFileName) = False) Then
                            Dim Int_Cnt As Integer
                            Dim Int_Pos As Integer
                            Dim Str_Temp As String = Nothing
                            Dim Str_ExtTemp As String = Nothing

                            Dim Str_Work As String = Nothing
                            ' Passes 0 to 4 cover M, S, Sub, SubDelete and Link. Sub, SubDelete
                            ' and Link are never assigned before this loop on a new entry, so they
                            ' are always derived here. For "Key.dat" they become "Key_Sub.dat",
                            ' "Key_SubDelete.dat" and "Key_Link.dat".
                            For Int_Cnt = 0 To 4
                                Select Case Int_Cnt
                                    Case 0
                                        Str_Work = .SearchFileNameM
                                    Case 1
                                        Str_Work = .SearchFileNameS
                                    Case 2
                                        Str_Work = .SearchSubFileName
                                    Case 3
                                        Str_Work = .SearchSubDeleteFileName
                                    Case 4
                                        Str_Work = .SearchLinkFileName
                                End Select
                                If (String.IsNullOrEmpty(Str_Work) = True) Then
                                    Str_Work = .SearchFileName
                                    Int_Pos = Str_Work.LastIndexOf(".")
                                    ' Same split rule as the other overload: a dot at index 0, or
                                    ' no dot, keeps the whole name as the stem with an empty
                                    ' extension after the added dot.
                                    If (Int_Pos > 0) Then
                                        Str_Temp = Str_Work.Substring(0, Int_Pos)
                                        If (Str_Work.Length > Int_Pos) Then
                                            Str_ExtTemp = Str_Work.Substring(Int_Pos + 1)
                                        End If
                                    Else
                                        Str_Temp = Str_Work
                                    End If
                                    Select Case Int_Cnt
                                        Case 0
                                            .SearchFileNameM = Str_Temp + "_" + "M" + "." + Str_ExtTemp
                                        Case 1
                                            .SearchFileNameS = Str_Temp + "_" + "S" + "." + Str_ExtTemp
                                        Case 2
                                            .SearchSubFileName = Str_Temp + "_" + "Sub" + "." + Str_ExtTemp
                                        Case 3
                                            .SearchSubDeleteFileName = Str_Temp + "_" + "SubDelete" + "." + Str_ExtTemp
                                        Case 4
                                            .SearchLinkFileName = Str_Temp + "_" + "Link" + "." + Str_ExtTemp
                                    End Select
                                End If
                            Next
                        End If
                        ' Replaces the entry's default of 256 with the setting's block size, even
                        ' when that value is zero.
                        .SearchKeyOneDataBlockSize = ClsVal_SettingIngo.SearchKeyOneDataBlockSize
                        ' The option now comes from the settings object. If it is Nothing, a
                        ' default option gives Ordinal comparison and ascending ID order.
                        Dim Cls_Option As NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION = ClsVal_SettingIngo.SearchOption
                        If (Cls_Option Is Nothing) Then Cls_Option = New NSD_ADD_SEARCH_KEY_ARGUMENT_OPTION()
                        .ComparisonType = Cls_Option.Int_ComparisonType
                        .SortType = Cls_Option.Int_ItemSortType
                        .IDSortType = Cls_Option.Int_IDSortType

                    End With


                    Bln_Ret = True

                End If
            Catch ex As Exception

            End Try
            Return Bln_Ret
        End Function

    End Class
    ''' <summary>
    ''' 検索データ情報クラス
    ''' </summary>
    Partial Public Class NSD_SEARCH_DATA_INFO
        Implements System.Collections.IComparer

        ''' <summary>
        ''' Sign pair for the ID, starting at the ascending values (X=-1, Y=1) to match
        ''' Int_IDSortType's default. The IDSortType setter swaps them for descending.
        ''' </summary>
        Private Int_X_ID_Small As Integer = -1
        Private Int_Y_ID_Small As Integer = 1
        ''' <summary>
        ''' Per-item sign pairs, one element per sort entry. They stay Nothing until SetSortType is
        ''' called.
        ''' </summary>
        Private Int_X_Small() As Integer
        Private Int_Y_Small() As Integer

        ''' <summary>
        ''' String comparison mode, ordinal by default.
        ''' </summary>
        Private Int_ComparisonType As StringComparison = StringComparison.Ordinal
        Public Property ComparisonType As StringComparison
            Get
                Return Int_ComparisonType
            End Get
            Set(ByVal value As StringComparison)
                Int_ComparisonType = value
            End Set
        End Property

        ''' <summary>
        ''' This class's own copy of the per-item directions. SetSortType fills it element by
        ''' element.
        ''' </summary>
        Private IntPrv_SortType() As NSD_SEARCH_SORT_TYPE

        ''' <summary>項目毎の検索種類指定用変数</summary>
        Private Int_IDSortType As NSD_SEARCH_SORT_TYPE = NSD_SEARCH_SORT_TYPE.ASC
        ''' <summary>
        ''' Setting the direction also rewrites the ID sign pair: ASC gives X=-1, Y=1 and DESC gives
        ''' X=1, Y=-1. Any other value leaves the previous pair in place.
        ''' </summary>
        Public Property IDSortType As NSD_SEARCH_SORT_TYPE
            Get
                Return Int_IDSortType
            End Get
            Set(ByVal value As NSD_SEARCH_SORT_TYPE)
                Int_IDSortType = value
                Select Case Int_IDSortType
                    Case NSD_SEARCH_SORT_TYPE.ASC
                        Int_X_ID_Small = -1
                        Int_Y_ID_Small = 1
                    Case NSD_SEARCH_SORT_TYPE.DESC
                        Int_X_ID_Small = 1
                        Int_Y_ID_Small = -1
                End Select
            End Set
        End Property
        ''' <summary>
        ''' 検索順番セット関数
        ''' </summary>
        Public Function SetSortType(ByVal IntVal_SortType() As NSD_SEARCH_SORT_TYPE) As Boolean
            ' Fills IntPrv_SortType, Int_X_Small and Int_Y_Small together, so all three arrays
            ' have the same length. A Nothing argument returns False and keeps the previous
            ' arrays.
            Dim Bln_Ret As Boolean = False

            Try
                If (IntVal_SortType IsNot Nothing) Then
                    ' ReDim without Preserve drops any earlier setting. An empty input array gives
                    ' zero-length arrays and still returns True.
                    ReDim IntPrv_SortType(IntVal_SortType.Length - 1)
                    ReDim Int_X_Small(IntVal_SortType.Length - 1)
                    ReDim Int_Y_Small(IntVal_SortType.Length - 1)
                    Dim Int_Loop As Integer
                    For Int_Loop = 0 To IntPrv_SortType.Length - 1
                        IntPrv_SortType(Int_Loop) = IntVal_SortType(Int_Loop)
                        ' ReDim zero-fills Integer arrays, so an element that is neither ASC nor
                        ' DESC leaves 0 in both sign arrays. For example, {ASC, DESC} gives
                        ' X={-1,1} and Y={1,-1}.
                        Select Case IntPrv_SortType(Int_Loop)
                            Case NSD_SEARCH_SORT_TYPE.ASC
                                Int_X_Small(Int_Loop) = -1
                                Int_Y_Small(Int_Loop) = 1
                            Case NSD_SEARCH_SORT_TYPE.DESC
                                Int_X_Small(Int_Loop) = 1
                                Int_Y_Small(Int_Loop) = -1
                        End Select
                    Next

                    Bln_Ret = True
                End If
            Catch ex As Exception

            End Try

            Return Bln_Ret
        End Function
        ''' <summary>
        ''' 検索順番向得関数
        ''' </summary>
        Public Function GetSortType(ByRef IntRef_SortType() As NSD_SEARCH_SORT_TYPE) As Boolean
            ' Returns True even when SetSortType was never called. In that case the ByRef argument
            ' receives Nothing.
            Dim Bln_Ret As Boolean = False

            Try
                ' Hands back the internal array itself. Editing it changes the stored directions
                ' but not the sign arrays computed by SetSortType.
                IntRef_SortType = IntPrv_SortType
                Bln_Ret = True
            Catch ex As Exception

            End Try

            Return Bln_Ret
        End Function

        ''' <summary>
        ''' Public per-item arrays, typed Object. Nothing in this class sizes them or keeps them the
        ''' same length as the sort arrays.
        ''' </summary>
        Public Item() As Object
        Public ItemValueInfo() As Object
        Public ItemType() As Type
        ''' <summary>
        ''' Per-item Type arrays and search styles are left for the caller to fill. They start as
        ''' Nothing.
        ''' </summary>
        Public SearchType() As Type
        Public SearchDataStyle() As NSD_SEARCH_DATA_STYLE

        ''' <summary>ID</summary>
        Public ID As Long

    End Class

End Class
