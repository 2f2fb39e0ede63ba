' Builds and reads search keys for the data files managed by NSDDataFile. It fills a copy of a
' file's record class with key field values, assembles start and end search-key arguments from a
' search definition, resolves search definitions by name, and loads the master records of each
' file into its search data, either in memory lists or through the file-based add routine. Key
' values move from a record object through GetFieldObjectValue and the key formatting helpers into
' NSD_DATA_SearchKeyInfo pairs. Every method here resets the shared error number to ERR_SUCCESS on
' entry and, when an exception is caught, records its own code instead of throwing, so callers
' must check the error number as well as the return value. The search-file readers open all search
' files first and close them in Finally.
Option Explicit On

Partial Public Class NSDDataFile
    Implements IDisposable
    '2005.08.18 CLS 01-03
    '##########################################################################################
    '　機能　：　検索キー設定処理
    '　引数　： 
    '戻り値　： 
    '##########################################################################################
    Public Function SetDataClassSearchKeyData(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal ClsVal_SearchKeyFieldInfo As NSD_SEARCH_KEY_FIELD_INFO) As Object
        ' Returns a clone of the file's record class with each named search key field set from the
        ' search data. When FileClass is an array, its first element is used. Nothing is returned
        ' if cloning fails.
        Dim ClsLoc_DataClassInfo As Object = Nothing
        Dim IntLoc_FieldNo As Integer
        Dim I As Integer


        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            '------変数初期化------
            I = 0

            Try
                If IsArray(ClsVal_FileInfo.FileClass) Then
                    ClsLoc_DataClassInfo = ClsVal_FileInfo.FileClass(I).Clone
                Else
                    ClsLoc_DataClassInfo = ClsVal_FileInfo.FileClass.Clone
                End If
            Catch ExRef As Exception
                'エラーの時何もしない

            End Try

            If ClsLoc_DataClassInfo IsNot Nothing Then
                Dim BlnLoc_IsArray As Boolean = IsArray(ClsVal_FileInfo.FileClass)
                Dim StrLoc_FieldData() As String
                Dim StrLoc_FieldInfo() As String
                Dim FieldInfo As Reflection.FieldInfo

                ' FieldName is a comma-separated list, and SearchData is indexed in the same
                ' order, so the Nth comma entry takes SearchData(N). Example: "Code,Name+Kana"
                ' sets Code from SearchData(0) and Name from SearchData(1). Fewer SearchData
                ' entries than names raises an exception, recorded as ERR_SET_SEARCH_KEY_DATA, and
                ' fields set before it stay set on the clone.
                StrLoc_FieldInfo = ClsVal_SearchKeyFieldInfo.FieldName.Split(","c)

                For IntLoc_FieldNo = 0 To StrLoc_FieldInfo.Length - 1
                    ' Only the text before the first "+" names the field; the rest of the entry is
                    ' not used here.
                    StrLoc_FieldData = StrLoc_FieldInfo(IntLoc_FieldNo).Split("+"c)
                    FieldInfo = Nothing
                    If BlnLoc_IsArray Then
                        ' The field is looked up by name on the original object's type with
                        ' default binding. Names that match no field give Nothing and are skipped
                        ' without an error.
                        FieldInfo = ClsVal_FileInfo.FileClass(I).GetType.GetField(StrLoc_FieldData(0))
                    Else
                        FieldInfo = ClsVal_FileInfo.FileClass.GetType.GetField(StrLoc_FieldData(0))
                    End If
                    If FieldInfo IsNot Nothing Then

                        'CLS110304a
                        Dim ObjVal_DataList As Object = GetValue_SettingFieldValue(FieldInfo, ClsVal_SearchKeyFieldInfo.SearchData(IntLoc_FieldNo))
                        ' GetValue_SettingFieldValue converts the raw search datum for this field.
                        ' The result is written to the clone, not to the original FileClass
                        ' object.
                        FieldInfo.SetValue(ClsLoc_DataClassInfo, ObjVal_DataList)
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any exception in the loop, for example a value whose type does not fit the field in
            ' SetValue, ends the loop early.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SET_SEARCH_KEY_DATA)
        End Try
        ' The partly filled clone is returned even after ERR_SET_SEARCH_KEY_DATA, so the error
        ' number is the only sign of a partial result.
        Return ClsLoc_DataClassInfo
    End Function
#Region "プロパティ"

    'CLS091120a

#End Region

    '==============CLS120204a=============
    '##########################################################################################
    '　機能　： データ検索用構造体にデータを設定する
    '　引数　：
    '戻り値　： 検索引数情報
    '　備考　：
    '           ［　作成　］ 2011/12/04
    '##########################################################################################
    Public Function GetArgumentInfo(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                    ByVal IntVal_SearchInfoNo As Integer, _
                                    Optional ByVal Int64Val_RecodeNo As Int64 = 0, _
                                    Optional ByVal ClsVal_Start As Object = Nothing, _
                                    Optional ByVal ClsVal_SearchDataNameInfo As NSD_SEARCH_DATA_NAME_INFO = Nothing, _
                                    Optional ByVal ClsVal_End As Object = Nothing, _
                                    Optional ByVal IntVal_UseData As Integer = -1 _
                                   ) As NSD_SEARCH_ARGUMENT_INFO
        ' Builds the argument for a search in three steps. It copies the field names, item types
        ' and data styles of search definition IntVal_SearchInfoNo. It then turns ClsVal_Start
        ' and, if given, ClsVal_End into a start key and an end key, each with concatenated string
        ' data, display strings and per-field object values. Finally it stamps the record number
        ' on the search info and both keys, and, when a search name is supplied and found,
        ' replaces SearchInfoNo with that definition's index.
        Dim ClsLoc_ArgumentInfo As New NSD_SEARCH_ARGUMENT_INFO
        Dim ClsLoc_DataFileInfo As NSD_DataFileInfo
        Dim I As Integer
        Dim J As Integer

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            '-----検索用ファイル-----
            ClsLoc_ArgumentInfo.FileInfo = ClsVal_FileInfo
            ' The local name refers to the same file info object as FileInfo, so both see the same
            ' search definitions.
            ClsLoc_DataFileInfo = ClsLoc_ArgumentInfo.FileInfo

            Try
                ClsLoc_ArgumentInfo.SearchInfo = New NSD_SEARCH_DATA_INFO       '検索情報
                ClsLoc_ArgumentInfo.SearchInfoNo = IntVal_SearchInfoNo          '検索Noの設定

                ' Index 0 holds the start key and index 1 the end key. Both are built even without
                ' an end object, but only the start key is published then.
                Dim ClsLoc_SearchKeyInfo(1) As NSD_DATA_SearchKeyInfo
                Dim StrLoc_BeforeData(1) As String                      '検索データ
                Dim StrLoc_BeforeDispData(1) As String                  '検索表示データ

                '### データ初期化
                For J = 0 To ClsLoc_SearchKeyInfo.Length - 1
                    ClsLoc_SearchKeyInfo(J) = New NSD_DATA_SearchKeyInfo
                    ' Each key gets one Obj_Data slot and one Obj_DispData slot per field of the
                    ' chosen definition. An out-of-range IntVal_SearchInfoNo throws here and is
                    ' recorded as ERR_GET_ARGUMENT_INFO; the returned argument then has only
                    ' FileInfo, SearchInfo and SearchInfoNo set.
                    ClsLoc_SearchKeyInfo(J).Obj_Data = New Object(ClsLoc_DataFileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames.Length - 1) {}
                    ClsLoc_SearchKeyInfo(J).Obj_DispData = New Object(ClsLoc_DataFileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames.Length - 1) {}

                Next

                ' Item first holds the field names. The field loop below reads each name and then
                ' overwrites it with the start object's value, so the order of read and write
                ' matters.
                ReDim ClsLoc_ArgumentInfo.SearchInfo.Item(ClsLoc_DataFileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames.Length - 1)
                For I = 0 To ClsLoc_ArgumentInfo.SearchInfo.Item.Length - 1
                    ClsLoc_ArgumentInfo.SearchInfo.Item(I) = ClsLoc_DataFileInfo.SearchInfo(IntVal_SearchInfoNo).FieldNames(I)
                Next
                ' ItemType and SearchDataStyle are copied element by element into new arrays, so
                ' the argument does not share the definition's arrays.
                ReDim ClsLoc_ArgumentInfo.SearchInfo.ItemType(ClsLoc_DataFileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo.ItemType.Length - 1)
                For I = 0 To ClsLoc_ArgumentInfo.SearchInfo.ItemType.Length - 1
                    ClsLoc_ArgumentInfo.SearchInfo.ItemType(I) = ClsLoc_DataFileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo.ItemType(I)
                Next
                ReDim ClsLoc_ArgumentInfo.SearchInfo.SearchDataStyle(ClsLoc_DataFileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo.SearchDataStyle.Length - 1)
                For I = 0 To ClsLoc_ArgumentInfo.SearchInfo.SearchDataStyle.Length - 1
                    ClsLoc_ArgumentInfo.SearchInfo.SearchDataStyle(I) = ClsLoc_DataFileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo.SearchDataStyle(I)
                Next

                With ClsLoc_ArgumentInfo.SearchInfo
                    Dim TypeSort() As NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE
                    Dim SearchStartEndData() As Object

                    For I = 0 To .Item.Length - 1
                        ' Comparison type, ID sort type and sort order come from the definition
                        ' and are the same for every field, so setting them again on each pass
                        ' gives the same result as setting them once. GetSortType is given a
                        ' cleared array, and what it yields goes to SetSortType.
                        .ComparisonType = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo.ComparisonType
                        .IDSortType = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo.IDSortType
                        TypeSort = Nothing
                        ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).DataInfo.GetSortType(TypeSort)
                        .SetSortType(TypeSort)
                        ' This is the per-field pair: slot 0 comes from the start object, slot 1
                        ' from the end object or Nothing.
                        ReDim SearchStartEndData(ClsLoc_SearchKeyInfo.Length - 1)

                        ' GetFieldObjectValue reads the field named by Item(I), which must still
                        ' hold the field name at this point.
                        SearchStartEndData(0) = GetFieldObjectValue(ClsVal_Start, .Item(I))
                        If ClsVal_End IsNot Nothing Then
                            SearchStartEndData(1) = GetFieldObjectValue(ClsVal_End, .Item(I))
                            ' An end date key with no date (only the use-kind prefix) stands after every date.
                            If .ItemType(I) Is GetType(Date) AndAlso String.IsNullOrEmpty(CStr(SearchStartEndData(1))) Then SearchStartEndData(1) = Date.MaxValue
                        Else
                            ' Without an end object, slot 1 stays Nothing, and the Continue For
                            ' below skips it, so no end-key data is built.
                            SearchStartEndData(1) = Nothing
                        End If

                        ' After this assignment, Item(I) holds the start value instead of the
                        ' field name.
                        .Item(I) = SearchStartEndData(0)

                        For J = 0 To ClsLoc_SearchKeyInfo.Length - 1
                            ' A Nothing value adds nothing to that key's strings and leaves the
                            ' field's object slots as Nothing.
                            If SearchStartEndData(J) Is Nothing Then Continue For

                            ' The string keys are built by appending each field's formatted
                            ' fragment in field order, so for fields A then B the key is
                            ' fragment(A) followed by fragment(B). The stored form uses
                            ' IntVal_UseData, while the display form always passes True and -1.
                            StrLoc_BeforeData(J) += GetSearchKeyDataAndDispData(I, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), .SearchDataStyle(I), SearchStartEndData(J), False, IntVal_UseData)
                            StrLoc_BeforeDispData(J) += GetSearchKeyDataAndDispData(I, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), .SearchDataStyle(I), SearchStartEndData(J), True, -1)

                            ' The object forms keep each field in its own slot and pass -1 as the
                            ' use-data value for both forms.
                            ClsLoc_SearchKeyInfo(J).Obj_Data(I) = GetSearchKeyObjectData(I, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), .SearchDataStyle(I), SearchStartEndData(J), False, -1)
                            ClsLoc_SearchKeyInfo(J).Obj_DispData(I) = GetSearchKeyObjectData(I, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), .SearchDataStyle(I), SearchStartEndData(J), True, -1)
                        Next

                    Next
                    ' ID is set once after all fields, to the requested record number, which
                    ' defaults to 0.
                    .ID = Int64Val_RecodeNo

                End With

                '- - - - - - - - - - - - - - - - - - - - - - - - - - - -
                'レコード番号を設定
                '- - - - - - - - - - - - - - - - - - - - - - - - - - - -
                For J = 0 To ClsLoc_SearchKeyInfo.Length - 1
                    With ClsLoc_SearchKeyInfo(J)
                        ' Both keys are marked as live data and carry the same record number and
                        ' the strings built above.
                        .Byte_Delete = NSD_DATA_DELETE.OK_DATA
                        .Int64_RecodeNo = Int64Val_RecodeNo
                        .Str_Data = StrLoc_BeforeData(J)
                        .Str_DispData = StrLoc_BeforeDispData(J)

                    End With
                Next
                ClsLoc_ArgumentInfo.SearchStartKey = ClsLoc_SearchKeyInfo(0)
                ' SearchEndKey is assigned only when an end object was supplied; otherwise it
                ' keeps the value it had after New NSD_SEARCH_ARGUMENT_INFO.
                If ClsVal_End IsNot Nothing Then ClsLoc_ArgumentInfo.SearchEndKey = ClsLoc_SearchKeyInfo(1)

                If ClsVal_SearchDataNameInfo IsNot Nothing Then

                    '◆[ClsVal_SearchDataNameInfo]がNothing以外で設定されている場合
                    '◆[ClsVal_SearchDataNameInfo]に該当する検索情報Noが取得出来た場合
                    '    [SearchInfoNo]で[ClsVal_SearchDataNameInfo]に該当する検索情報Noを上書きする
                    Dim IntLoc_KeyNo As Integer

                    ' GetSearchNameIndexNo resets the shared error number itself, so afterwards
                    ' the error number reflects this lookup. A result of -1 leaves the numeric
                    ' index given by the caller in place.
                    IntLoc_KeyNo = GetSearchNameIndexNo(ClsVal_SearchDataNameInfo, ClsVal_FileInfo)

                    If IntLoc_KeyNo <> -1 Then

                        ClsLoc_ArgumentInfo.SearchInfoNo = IntLoc_KeyNo
                    End If

                End If
            Catch exRef As Exception
                ' The inner and outer catches record the same code, and in both cases the partly
                ' filled argument is still returned.
                SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_ARGUMENT_INFO)

            End Try


        Catch exRef As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_ARGUMENT_INFO)

        End Try
        Return ClsLoc_ArgumentInfo

    End Function


    '==============CLS110414a=============
    '##########################################################################################
    '　機能　： 検索名称から検索情報No取得
    '　引数　：[ClsVal_SearchInfo]       検索情報名称
    '          [Cls_FileInfo]           ファイル情報クラス
    '戻り値　： 検索情報No        該当がない場合は-1を返す
    '　備考　：
    '           ［　作成　］ 2011/04/14
    '##########################################################################################
    Public Function GetSearchNameIndexNo(ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, _
                                         ByVal ClsVal_FileInfo As NSD_DataFileInfo _
                                         ) As Integer
        ' Returns -1 when the name info is Nothing; otherwise it delegates to the string overload
        ' with its Name.
        Dim IntRet_KeyNo As Integer = -1

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            If ClsVal_SearchInfo IsNot Nothing Then
                IntRet_KeyNo = GetSearchNameIndexNo(ClsVal_SearchInfo.Name, ClsVal_FileInfo)
            End If
        Catch exRef As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_INDEX_NO)
        End Try

        Return IntRet_KeyNo
    End Function


    '==============CLS110414a=============
    '##########################################################################################
    '　機能　： 検索名称から検索情報No取得
    '　引数　：[StrVal_SearchKeyName]     検索キー名称
    '          [Cls_FileInfo]           ファイル情報クラス
    '戻り値　： 検索情報No        該当がない場合は-1を返す
    '　備考　：
    '           ［　作成　］ 2011/04/14
    '##########################################################################################
    Public Function GetSearchNameIndexNo(ByVal StrVal_SearchKeyName As String, ByVal ClsVal_FileInfo As NSD_DataFileInfo) As Integer
        ' Scans the file's search definitions in order and returns the index of the first whose
        ' Name equals the given name, so with duplicate names the earliest wins. It returns -1
        ' when nothing matches. When SearchInfo is Nothing, the exception is recorded as
        ' ERR_GET_INDEX_NO and -1 is returned.
        Dim IntLoc_KeyNo As Integer
        Dim IntRet_KeyNo As Integer = -1

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            For IntLoc_KeyNo = 0 To ClsVal_FileInfo.SearchInfo.Length - 1

                ' Example: with definitions named "Code", "Name", "Code", a search for "Code"
                ' returns 0, and a search for "Kana" returns -1.
                If ClsVal_FileInfo.SearchInfo(IntLoc_KeyNo).Name = StrVal_SearchKeyName Then
                    IntRet_KeyNo = IntLoc_KeyNo
                    Exit For
                End If

            Next IntLoc_KeyNo
        Catch exRef As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_INDEX_NO)
        End Try

        Return IntRet_KeyNo
    End Function


    '==============CLS110414a=============
    '##########################################################################################
    '　機能　： 検索データ型の設定のString表記取得
    '　引数　：[IntVal_SearchDataStyle]    検索データ
    '戻り値　：[String]             検索データ型の設定のString表記
    '　備考　：
    '           ［　作成　］ 2011/04/14
    '##########################################################################################
    Public Function GetSettingSearchDataStyle(ByVal IntVal_SearchDataStyle As NSD_SEARCH_DATA_STYLE) As String
        Dim StrLoc_Data As String = Nothing

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            ' Returns the enum's underlying integer as decimal text, so a style whose value is 2
            ' gives "2". Nothing is returned only when the conversion throws.
            StrLoc_Data = CInt(IntVal_SearchDataStyle).ToString
        Catch exRef As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_DATA_STYLE)
        End Try

        Return StrLoc_Data
    End Function

    ''------------------Cls090216f

    '==============CLS091120Change=============
    '##########################################################################################
    '　機能　：　全検索ファイルの読込みをしてメモリに展開する
    '　引数　：
    '戻り値　： TRUE/FALSE
    '　備考　：
    '           ［　作成　］ 2009/03/27
    '##########################################################################################
    Public Function ReadAllSearchInfo() As Boolean
        ' Rebuilds the search data for every registered file except file numbers 0 and 1 and files
        ' without search definitions. For each such file it reads the management record, opens the
        ' data file and walks record numbers 1 to the native data count, converting each record it
        ' can read into the file's class and adding it to the search data. A failed class
        ' conversion or add stops the whole run with False, and files already processed keep what
        ' was added.
        Dim BlnRet_RetCode As Boolean = False
        Dim I As Integer

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            For I = 0 To ClsPrv_FileInfo.Length - 1
                If ClsPrv_FileInfo(I) IsNot Nothing Then

                    With ClsPrv_FileInfo(I)
                        Select Case .FileNo
                            ' File numbers 0 and 1 fall into an empty case and are skipped.
                            Case 0, 1
                            Case Else
                                If ClsPrv_FileInfo(I).SearchInfo IsNot Nothing Then
                                    Dim ClsLoc_MngInfo As New NSD_DATA_ManagementInfo
                                    Dim ClsLoc_MngMngInfo As New NSD_DATA_ManagementInfo
                                    Dim Int64_Counter As Long
                                    Dim Int64_RecodeNo As Long
                                    Dim ClsLoc_DataList() As NSD_DATA_DataInfo
                                    Dim TyInt_ReadData As Integer
                                    Dim ByteLoc_InputData() As Byte
                                    ' The management record supplies Int64_NativeDataCount, which
                                    ' bounds the record loop below.
                                    ReadWrite_Management(NSD_FILE_READ_WRITE.FILE_READ, .FileNo, NSD_FILE_STATE.STATE_SERVER, ClsLoc_MngInfo, ClsLoc_MngMngInfo)
                                    OpenFile_DataFile(.FileNo)

                                    ByteLoc_InputData = Nothing
                                    '----------------------
                                    'ファイルを読込む
                                    For Int64_Counter = 0 To ClsLoc_MngInfo.Int64_NativeDataCount - 1

                                        ' Record numbers start at 1 while the counter starts at 0,
                                        ' so a native count of 3 reads records 1, 2 and 3.
                                        Int64_RecodeNo = Int64_Counter + 1
                                        '----------------------
                                        'マスターデータレコードを読込む
                                        ClsLoc_DataList = Nothing
                                        ' Only records that Read_OneDataFile returns under the
                                        ' OK-only and OK-data styles are used. A False result
                                        ' skips that record and the loop continues.
                                        If Read_OneDataFile(ClsLoc_DataList, TyInt_ReadData, ClsPrv_FileInfo(I), Int64_RecodeNo, NSD_MASTER_READ_STYLE.OK_ONLY, NSD_MASTERDATA_DELETE_STYLE.OK_DATA) = True Then


                                            '-----インプットデータ作成-----
                                            ConvertClsDataInfoToByte(ClsLoc_DataList, ByteLoc_InputData)

                                            '-----クラス取得-----
                                            Dim ObjLoc_ReadData As Object = Nothing

                                            If GetRead_ClassData(ByteLoc_InputData, ClsPrv_FileInfo(I), ObjLoc_ReadData, 0) = True Then
                                                '-----検索リストにデータを追加する-----
                                                If AddOneSearchInfoData(ClsPrv_FileInfo(I), ObjLoc_ReadData, Int64_RecodeNo) = True Then
                                                Else
                                                    ' Leaving here returns False, and the error number
                                                    ' is the one left by the failing add.
                                                    Exit Function
                                                End If
                                            Else
                                                ' A class conversion that fails also ends the whole
                                                ' run with False.
                                                Exit Function
                                            End If
                                        End If
                                    Next Int64_Counter
                                End If
                        End Select
                    End With

                End If
            Next I

            ' This is reached only after every file and every record has been processed.
            BlnRet_RetCode = True


        Catch exRef As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_ALL_SEARCH_INFO)
        End Try
        Return BlnRet_RetCode
    End Function

    '==============CLS100420a=============
    '##########################################################################################
    '　機能　：　検索リスト情報に追加する
    '　引数　：<<IN>>[Cls_FileInfo]       ファイル情報クラス
    '         　[ClsVal_Obj]          追加するクラス情報
    '　　　　　[Int64Val_RecodeNo]    追加するレコード番号
    '戻り値　： TRUE/FALSE
    '　備考　：
    '           ［　作成　］ 2010/04/20
    '##########################################################################################
    Private Function AddOneSearchInfoData(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                          ByVal ClsVal_Obj As Object, _
                                          ByVal Int64Val_RecodeNo As Int64 _
                                          ) As Boolean
        ' Adds or replaces one record in the search data. Files not marked for memory search go
        ' through AddFileOneSearchInfoData with -1. Memory-search files get one entry per search
        ' definition, with the record number as the stored value.
        Dim BlnRet_RetCode As Boolean = False
        Dim I As Integer
        Dim K As Integer

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try


            If ClsVal_FileInfo.IsMemorySearch = False Then
                ' The file-based add decides the result: on False, this function returns False
                ' with the error number that call left.
                If AddFileOneSearchInfoData(ClsVal_FileInfo, ClsVal_Obj, Int64Val_RecodeNo, -1) = True Then

                Else
                    Exit Function
                End If
            Else

                With ClsVal_FileInfo

                    For I = 0 To .SearchInfo.Length - 1

                        ' A new NSD_SEARCH_DATA_INFO is made for each definition and holds this
                        ' record's key values in Item, in field-name order.
                        Dim ClsLoc_ImageCSVSearchInfo As New NSD_SEARCH_DATA_INFO

                        ReDim ClsLoc_ImageCSVSearchInfo.Item(.SearchInfo(I).FieldNames.Length - 1)

                        For K = 0 To ClsLoc_ImageCSVSearchInfo.Item.Length - 1
                            ClsLoc_ImageCSVSearchInfo.Item(K) = .SearchInfo(I).FieldNames(K)
                        Next

                        '●パラメータの設定
                        '--設定変数定義--
                        With ClsLoc_ImageCSVSearchInfo

                            Dim ObjLoc_Data As Object
                            Dim TypeSort() As NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE

                            For K = 0 To .Item.Length - 1
                                ' Item(K) still holds the field name when GetFieldObjectValue
                                ' reads it, and it is replaced with the record's value for that
                                ' field below.
                                ObjLoc_Data = GetFieldObjectValue(ClsVal_Obj, .Item(K))

                                '--排他区分--
                                .ComparisonType = ClsVal_FileInfo.SearchInfo(I).DataInfo.ComparisonType
                                '--ID--
                                .IDSortType = ClsVal_FileInfo.SearchInfo(I).DataInfo.IDSortType
                                '--データの値、検索表示データを設定する--

                                TypeSort = Nothing
                                ClsVal_FileInfo.SearchInfo(I).DataInfo.GetSortType(TypeSort)
                                .SetSortType(TypeSort)


                                ' After the loop, Item holds the record's values in the same order
                                ' as the definition's FieldNames.
                                .Item(K) = ObjLoc_Data
                            Next

                            .ID = Int64Val_RecodeNo
                        End With

                        ' SearchDataList is selected by the definition's Index, not by its
                        ' position in SearchInfo, so each definition writes to its own list.
                        With ClsVal_FileInfo.SearchDataList(.SearchInfo(I).Index)
                            'ソートした結果、キーが重複するときの処理（例外を発生させないためのコード）
                            Dim IntLoc_AddDataNo As Integer

                            'キーが重複するときは、古いデータを削除する。

                            IntLoc_AddDataNo = .IndexOfValue(Int64Val_RecodeNo)


                            ' An entry whose value is this record number is removed before the
                            ' add, so adding a record that is already listed replaces its old keys
                            ' instead of leaving a second entry for the same record.
                            If IntLoc_AddDataNo <> -1 Then
                                .RemoveAt(IntLoc_AddDataNo)
                            End If
                            ' The search info is added as the key and the record number as the
                            ' value; IndexOfValue above relies on this pairing.
                            .Add(ClsLoc_ImageCSVSearchInfo, Int64Val_RecodeNo)
                        End With
                    Next
                End With

            End If
            ' Both paths reach here once the add completes without an exception.
            BlnRet_RetCode = True

        Catch exRef As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_ADD_ONE_SEARCH_INFO_DATA)
        End Try

        Return BlnRet_RetCode
    End Function

    '##########################################################################################
    '　機能　： データ情報のクラス配列からバイト型も生成する
    '　引数　：　データ情報のクラス配列情報
    '戻り値　： TRUE/FALSE
    '　備考　：
    '           ［　作成　］ 2010/01/07
    '##########################################################################################
    Private Function ConvertClsDataInfoToByte(ByVal ClsVal_ReadData() As NSD_DATA_DataInfo, ByRef ByteRef_Data() As Byte) As Boolean
        ' Concatenates the Byte_Data of each piece, in array order, into one buffer sized by the
        ' first piece's Int32_AllDataSize, copying Int32_MyDataSize bytes from each piece.
        ' Example: pieces of 100 and 40 bytes with a total of 140 fill offsets 0 to 99 and 100 to
        ' 139. If the piece sizes add up to more than the total, BlockCopy throws, and the result
        ' is False with ERR_CONVERT_CLS_DATA_INFO_TO_BYTE.
        Dim BlnLoc_RetCode As Boolean = False
        Dim IntLoc_LastDataSize As Integer
        Dim I As Integer

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            '--------------------------------
            ReDim ByteRef_Data(ClsVal_ReadData(0).Cls_DataRecodeInfo.Int32_AllDataSize - 1)

            '-----データのバイト情報を作成-----
            IntLoc_LastDataSize = 0
            For I = 0 To ClsVal_ReadData.Length - 1
                With ClsVal_ReadData(I)
                    ' Each piece's Byte_Data must hold at least Int32_MyDataSize bytes, because
                    ' that count is copied from offset 0.
                    Buffer.BlockCopy(.Byte_Data, 0, ByteRef_Data, IntLoc_LastDataSize, .Cls_DataRecodeInfo.Int32_MyDataSize)
                    IntLoc_LastDataSize += .Cls_DataRecodeInfo.Int32_MyDataSize
                End With
            Next I

            BlnLoc_RetCode = True
        Catch exRef As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_CLS_DATA_INFO_TO_BYTE)
        End Try
        Return BlnLoc_RetCode
    End Function

    '##########################################################################################
    '　機能　： データ情報のクラス配列からバイト型も生成する（検索データ用）
    '　引数　：　データ情報のクラス配列情報
    '戻り値　： TRUE/FALSE
    '　備考　：
    '           ［　作成　］ 2009/03/27
    '##########################################################################################
    Private Function ConvertClsSearchDataInfoToByte(ByVal ClsVal_ReadData() As NSD_DATA_SearchDataInfo, ByRef ByteRef_Data() As Byte) As Boolean
        ' Performs the same concatenation as ConvertClsDataInfoToByte, for search-data pieces, and
        ' records ERR_CONVERT_CLS_SEARCH_DATA_INFO_TO_BYTE on failure.
        Dim BlnLoc_RetCode As Boolean = False
        Dim IntLoc_LastDataSize As Integer
        Dim I As Integer

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            '--------------------------------
            ReDim ByteRef_Data(ClsVal_ReadData(0).Cls_DataRecodeInfo.Int32_AllDataSize - 1)

            '-----データのバイト情報を作成-----
            IntLoc_LastDataSize = 0
            For I = 0 To ClsVal_ReadData.Length - 1
                With ClsVal_ReadData(I)
                    Buffer.BlockCopy(.Byte_Data, 0, ByteRef_Data, IntLoc_LastDataSize, .Cls_DataRecodeInfo.Int32_MyDataSize)
                    IntLoc_LastDataSize += .Cls_DataRecodeInfo.Int32_MyDataSize
                End With
            Next I

            BlnLoc_RetCode = True
        Catch exRef As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_CLS_SEARCH_DATA_INFO_TO_BYTE)
        End Try
        Return BlnLoc_RetCode
    End Function

    ''------------------Cls090216f


    '==============CLS120126a=============
    '##########################################################################################
    '　機能　： 検索データの総数を取得する
    '　引数　：　[Cls_FileInfo]   ファイル情報クラス
    '　　　　　　[ClsVal_SearchInfo]   検索データ構造体
    '　　　　　　[IntVal_SearchInfoNo]   検索情報番号
    '戻り値　：インデックス数
    '　備考　：
    '           ［　作成　］ 2012/01/26
    '##########################################################################################
    Public Function GetSeachRecodeMaxCount(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, ByVal IntVal_SearchInfoNo As Integer) As Integer
        ' Opens the search files for the definition, then reads the search management record at
        ' position IntVal_SearchInfoNo + 1, so definition 0 uses record 1. It returns the recorded
        ' count as an Integer, or 0 when an exception occurs. The files are closed in Finally
        ' whether or not the read succeeds.
        Dim IntRet_ReadCount As Integer = 0

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim ClsLoc_SearchManagementInfo As New NSD_DATA_SearchManagementInfo

            'ファイルを開く
            OpenSearchFileAll(ClsVal_FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo)

            'マスター管理情報読込
            ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_READ, ClsVal_FileInfo.SearchManagementFileNo, _
            IntVal_SearchInfoNo + 1, ClsLoc_SearchManagementInfo)
            ' The count is stored in the Integer result here.
            IntRet_ReadCount = ClsLoc_SearchManagementInfo.Int64_SearchManagementRecodeCount

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEACH_RECODE_MAX_COUNT)
        Finally
            ' The close runs even when the open or the read failed.
            CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)
        End Try

        Return IntRet_ReadCount
    End Function

    '==============CLS100830a=============
    '##########################################################################################
    '　機能　： 指定された検索レコード番号の情報を取得する
    '　引数　：<<IN>>[Cls_FileInfo]       ファイル情報クラス
    '         <<IN>>[ClsVal_SearchInfo]   検索データ構造体
    '         <<IN>>[IntVal_RecodeNo]   マスターレコード番号
    '         <<OUT>>[ClsRef_SearchRecodeInfo]   検索レコード情報
    '         <<IN>>[IntVal_SearchInfoNo]   指定検索情報No
    '戻り値　： TRUE/FALSE
    '　備考　：
    '           ［　作成　］ 2010/08/30
    '##########################################################################################
    Public Function GetSearchRecode(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                    ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, _
                                    ByVal IntVal_RecodeNo As Long, _
                                    ByRef ClsRef_SearchRecodeInfo As NSD_DATA_SearchRecodeInfo, _
                                    ByVal IntVal_SearchInfoNo As Integer _
                                    ) As Boolean
        ' Opens the definition's search files, reads the search record table entry for master
        ' record IntVal_RecodeNo into ClsRef_SearchRecodeInfo, and closes the files in Finally.
        ' True means that the open and the read raised no exception.
        Dim BlnRet_ReadCount As Boolean = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            'ファイルを開く
            OpenSearchFileAll(ClsVal_FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo)

            ' The files must be open before this table read, which is why the open comes first.
            ReadSearchRecodeTable(ClsVal_FileInfo, IntVal_RecodeNo, ClsRef_SearchRecodeInfo)

            BlnRet_ReadCount = True

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_RECODE)
        Finally
            CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)
        End Try

        Return BlnRet_ReadCount
    End Function

    '==============CLS110205a=============
    '##########################################################################################
    '　機能　： 検索情報からマスタ情報を探す
    '　引数　：[IntVal_RecodeNo]   マスターレコード番号
    '　　　　　[ClsRef_SearchKey]   キーデータ
    '戻り値　： TRUE/FALSE
    '　備考　：
    '           ［　作成　］ 2010/08/30
    '##########################################################################################
    Public Function GetSearchKeyToDataRecodeNo(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                   ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, _
                                   ByVal IntVal_SearchInfoNo As Integer, _
                                   ByVal IntVal_RecodeNo As Long, _
                                   ByRef ClsRef_SearchKey As NSD_DATA_SearchKeyInfo _
                                   ) As Boolean
        ' Maps a master record number to its search record through the mirror table, then reads
        ' that search key into ClsRef_SearchKey. It returns True only when the key read reports
        ' success, and the files are closed in Finally.
        Dim BlnRet_ReadCount As Boolean = False
        Dim Int64Loc_SearchRecode As Int64


        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            'ファイルを開く
            OpenSearchFileAll(ClsVal_FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo)
            ' The mirror table turns the master record number into the search record number that
            ' ReadSearchKeyTable is given below.
            Int64Loc_SearchRecode = ReadSearchMirrorTable(ClsVal_FileInfo, IntVal_RecodeNo)

            ' ClsVal_SearchInfo is dereferenced for DataInfo, so a Nothing name info raises an
            ' exception, recorded as ERR_GET_SEARCH_KEY_TO_DATA_RECODE_NO.
            If ReadSearchKeyTable(ClsVal_FileInfo, ClsVal_SearchInfo.DataInfo, IntVal_SearchInfoNo, Int64Loc_SearchRecode, ClsRef_SearchKey, True) = True Then
                BlnRet_ReadCount = True
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_KEY_TO_DATA_RECODE_NO)
        Finally
            CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)
        End Try

        Return BlnRet_ReadCount
    End Function

    '==============CLS091124c=============
    '##########################################################################################
    '　機能　：　検索キー読込専用処理
    '　引数　：　[Cls_FileInfo]       ファイル情報クラス
    '　　　　　　[ClsVal_SearchInfo]   検索データ構造体
    '　　　　　　[IntVal_SearchInfoNo]   検索項目情報
    '　　　　　　[IntVal_RecodeNo]   マスターレコード番号
    '　　　　　　[ClsRef_SearchKey]   検索キークラス
    '戻り値　： TRUE/FALSE
    '　備考　：
    '           ［　作成　］ 2009/11/24
    '##########################################################################################
    Public Function GetSearchKeyData(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                    ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, _
                                    ByVal IntVal_SearchInfoNo As Integer, _
                                    ByVal IntVal_RecodeNo As Long, _
                                    ByRef ClsRef_SearchKey As NSD_DATA_SearchKeyInfo _
                                    ) As Boolean
        ' Reads the search key for IntVal_RecodeNo without the mirror-table step that
        ' GetSearchKeyToDataRecodeNo uses, so the number given here goes straight to
        ' ReadSearchKeyTable. It returns True only when that read succeeds, and closes the files
        ' in Finally.
        Dim BlnRet_ReadCount As Boolean = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try

            'ファイルを開く
            OpenSearchFileAll(ClsVal_FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo)

            If ReadSearchKeyTable(ClsVal_FileInfo, ClsVal_SearchInfo.DataInfo, IntVal_SearchInfoNo, IntVal_RecodeNo, ClsRef_SearchKey, True) = True Then
                BlnRet_ReadCount = True

            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_KEY_DATA)
        Finally
            ' The close is reached on success, on failure and after an exception alike.
            CloseSearchFileAll(ClsVal_FileInfo, IntVal_SearchInfoNo)
        End Try

        Return BlnRet_ReadCount
    End Function
End Class
