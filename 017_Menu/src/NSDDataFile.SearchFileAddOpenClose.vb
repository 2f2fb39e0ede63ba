' Builds and refreshes the per-key search index entries for one record of an NSD data file, and
' opens and closes the seven index files each search key uses. AddFileOneSearchInfoData drives the
' work. For each configured key it opens that key's files through OpenSearchFileAll and reads the
' key fields from the record into data and display strings. It then compares them with any entry
' reached through the mirror table, deletes and re-adds the entry when they differ, and closes the
' files again in a Finally block. The open and close helpers build each path from Folder,
' StrPrv_DirectorySeparatorChar and a name from NSD_SEARCH_DATA_NAME_INFO, and pass a file number
' to the lower-level OpenSearchFile and CloseSearchFile overloads. Each method resets the shared
' error number to success on entry, directly or through the overload it delegates to, so a caller
' must read it before calling another member.
Option Strict Off
Option Explicit On
Imports SyneLin
Imports SyneLin.NSDFunction
Imports System.Reflection
Imports System.Globalization
Imports System.Threading
Imports System.IO

Partial Public Class NSDDataFile
    Implements IDisposable

    ''' <summary>
    ''' Both arrays are indexed by file number, so they must cover the largest file number used. A
    ''' name slot belongs to the stream slot with the same index.
    ''' </summary>
    ''' <summary>
    ''' Inserted between Folder and each index file name whenever a path is built.
    ''' </summary>

#Region "すべての検索キー項目を名前で比較してデータの取得"
    '----------------------------------------------------------------------------
    'すべての検索キー項目を名前で比較してデータの取得
    '（タブ区切りの文字列で取得、時間分秒のコロンはグループ内のみ記述）
    '機能      :戻り値 True=正常 False=異常
    '引数      :ObjVal_Obj = 項目を検索するオブジェクト変数
    '        :StrVal_FieldNames = 検索するフィールド名一覧
    '          :       項目名の先頭に'(シングルクォーテーション)を付けた場合文字列として連結する
    '          :       項目名を+にて連結した場合一つのデータとして連結する
    '        :ObjRef_Value = 取得データ
    '注意      :
    '履歴      :2010/10/05 データ種別の追加。
    '----------------------------------------------------------------------------
    Public Function GetSearchKeyDataValue(ByVal ObjVal_Obj As Object, ByVal StrVal_FieldNames() As String, ByRef ObjRef_Value() As Object) As Boolean
        ' Fills ObjRef_Value with one entry per name in StrVal_FieldNames. A name may join several
        ' parts with '+'. A part that contains a single quote is literal text with its quotes
        ' removed; any other part is read from ObjVal_Obj through GetOneFieldValue in automatic
        ' style. The parts are joined in order, so "'No.+Code" with Code read as 12 gives "No.12".
        Dim BlnFunctionValue As Boolean = False ':戻り値

        ' Cleared first so a stale error number from an earlier call is not reported after a
        ' successful one.
        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            ' If either argument is Nothing, the output array is left as the caller passed it and
            ' the function still returns True.
            If (ObjVal_Obj IsNot Nothing) AndAlso _
               (StrVal_FieldNames IsNot Nothing) Then

                'データ取得
                ReDim ObjRef_Value(StrVal_FieldNames.Length - 1)
                ' An empty name list resizes the output to an empty array, and the loop does not
                ' run.
                For i As Integer = 0 To ObjRef_Value.Length - 1 Step 1
                    ' Reset so concatenation starts from nothing; with Option Strict Off, Nothing
                    ' joined with text gives just the text.
                    ObjRef_Value(i) = Nothing
                    ' Split keeps empty parts, so "A++B" yields an empty middle part, which has no
                    ' quote and goes to GetOneFieldValue as a field name.
                    Dim strFieldValue() As String = StrVal_FieldNames(i).Split("+"c)
                    For j As Integer = 0 To strFieldValue.Length - 1 Step 1
                        ' The quote test matches a quote at any position, not only the first
                        ' character, and Replace removes every quote in the part.
                        If strFieldValue(j).IndexOf("'"c) <> -1 Then
                            '検索キー項目にSTR設定が含まれる場合
                            '値の取得
                            '「'」を除いた文字設定をする
                            ObjRef_Value(i) &= (strFieldValue(j).Replace("'", ""))
                        Else
                            '検索キー項目にSTR設定が含まれない場合
                            '値の取得
                            'データ種別の取得方法は編集XML「FEDI」を参照する
                            ObjRef_Value(i) &= GetOneFieldValue(ObjVal_Obj, strFieldValue(j), _
                                                                NSD_DATAFILE_DATEFIELD_GET_VALUE_STYLE.STYLE_AUTO)
                        End If

                    Next
                Next

            End If

            ' Reached only when no exception occurred. An exception from a field read ends the
            ' call with False and leaves the slots filled before it in place.
            BlnFunctionValue = True

        Catch exp As Exception
            'エラー終了
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_KEY_DATA_VALUE)
        End Try

        Return BlnFunctionValue

    End Function
#End Region
#Region "ファイルに検索情報の付加"
    '----------------------------------------------------------------------------
    '機能      :ファイルに検索情報の付加（新規追加、更新）
    '          :戻り値 True=正常 False=異常
    '引数      :ClsVal_FileInfo   = ファイル情報クラス
    '          :ClsVal_Obj        = データ
    '          :Int64Val_RecodeNo = 検索データに対応する実データのレコード
    '          :IntVal_KeyNo      = 検索キーの順番(省略可)(省略時は規定順序群すべて)
    '注意      :
    '履歴      :2007/09/20
    '----------------------------------------------------------------------------
    Private Function AddFileOneSearchInfoData(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal ClsVal_Obj As Object, _
                                              ByVal Int64Val_RecodeNo As Int64, _
                                              Optional ByVal IntVal_KeyNo As Integer = -1) As Boolean

        ' Writes or refreshes the search-key entry for one record, for every configured key or
        ' only the key at IntVal_KeyNo. For each key it opens the files, derives the key text from
        ' the record's fields, and adds an entry unless the entry found through the mirror table
        ' has identical data and display strings; a differing entry is deleted first. Returns
        ' False on a failed delete or add, or on an exception outside the per-key block.
        Dim BlnFunctionValue As Boolean = False ':戻り値

        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' Saved so the Finally block can restore the caller's culture on every exit, including the
        ' early Exit Function returns. Culture-sensitive conversions and comparisons made while
        ' the key strings are built then use the invariant culture, whatever the machine's
        ' settings.
        Dim CiSave As CultureInfo = CultureInfo.CurrentCulture

        '戻すものは利用しない
        Try
            'カルチャをインバリアントにする
            Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture

            'ローカル変数
            Dim StrComData As String ':比較文字データ
            Dim StrComDispData As String ':比較文字データ(計算無し)

            Dim IntSearchInfoNo As Integer ':検索キー情報No
            Dim ClsSearchInfo As NSD_SEARCH_ARGUMENT_INFO = New NSD_SEARCH_ARGUMENT_INFO
            Dim UseNo As Integer = 0
            Dim BlnKeyError As Boolean = False

            With ClsVal_FileInfo
                ClsSearchInfo.FileInfo = ClsVal_FileInfo
                ' Numeric selector read from the record. It goes into the data form of the key
                ' text and objects, while the display form is built with -1 in its place.
                UseNo = GetUseDataFieldValue(ClsVal_FileInfo, ClsVal_Obj)

                '一時利用
                Dim ObjFieldValue As Object = Nothing   ':検索キーのデータ
                Dim ClsSearchKeyInfo_Read As NSD_DATA_SearchKeyInfo = New NSD_DATA_SearchKeyInfo
                Dim ClsSearchKeyInfo_New As NSD_DATA_SearchKeyInfo = New NSD_DATA_SearchKeyInfo

                'ローカル変数初期処理
                StrComData = Nothing

                '運用中の検索キーの範囲を特定
                Dim IntStartNo As Integer = 0
                ' By default every key index from 0 to the last SearchInfo entry is processed. An
                ' empty SearchInfo array runs the loop zero times, and the call returns True.
                Dim IntEndNo As Integer = .SearchInfo.Length - 1
                ' Any KeyNo other than -1 narrows the range to that key; for example, 2 gives a
                ' single pass with IntSearchInfoNo = 2. An index outside SearchInfo throws when
                ' the files are opened, and the outer handler returns False.
                If (IntVal_KeyNo <> -1) Then
                    '検索キーの個別更新の場合
                    IntStartNo = IntVal_KeyNo
                    IntEndNo = IntVal_KeyNo
                End If

                'キーのフィールドNo用ループ(規定順ではない）
                For IntSearchInfoNo = IntStartNo To IntEndNo Step 1

                    '利用ファイルのオープン
                    Call OpenSearchFileAll(ClsVal_FileInfo, .SearchInfo(IntSearchInfoNo), IntSearchInfoNo)

                    ' The open result is not checked. Whatever happens inside this block, the
                    ' Finally closes all seven files of this key, so each key's files are closed
                    ' before the next key's are opened.
                    Try

                        'データの設定
                        ClsSearchInfo.SearchInfo = New NSD_SEARCH_DATA_INFO
                        ' ClsSearchInfo is reused across keys, but its SearchInfo is replaced on
                        ' each pass so arrays sized for the previous key do not carry over.
                        ClsSearchInfo.SearchInfoNo = IntSearchInfoNo
                        'データの設定-項目-名前
                        ReDim ClsSearchInfo.SearchInfo.Item(.SearchInfo(IntSearchInfoNo).FieldNames.Length - 1)
                        '検索キー情報の設定
                        ReDim ClsSearchInfo.SearchInfo.ItemValueInfo(.SearchInfo(IntSearchInfoNo).FieldNames.Length - 1)

                        '検索キー情報の設定
                        ReDim ClsSearchKeyInfo_Read.Obj_Data(.SearchInfo(IntSearchInfoNo).FieldNames.Length - 1)
                        ' ClsSearchKeyInfo_Read is also reused. Resizing its arrays without
                        ' Preserve to this key's field count discards the previous key's objects.
                        ReDim ClsSearchKeyInfo_Read.Obj_DispData(.SearchInfo(IntSearchInfoNo).FieldNames.Length - 1)
                        'データ-項目名
                        For i As Integer = 0 To ClsSearchInfo.SearchInfo.Item.Length - 1 Step 1
                            ' Item first holds the field names. The field loop below reads each
                            ' name and then overwrites the same slot with that field's value.
                            ClsSearchInfo.SearchInfo.Item(i) = .SearchInfo(IntSearchInfoNo).FieldNames(i)
                        Next
                        'データ-項目-設定長
                        For i As Integer = 0 To ClsSearchInfo.SearchInfo.ItemValueInfo.Length - 1 Step 1
                            ' The per-field setting length is paired with the name at the same
                            ' index and later passed to GetFieldObjectValue with it.
                            ClsSearchInfo.SearchInfo.ItemValueInfo(i) = .SearchInfo(IntSearchInfoNo).FieldValueSettingLength(i)
                        Next
                        'データ-項目-データ種別
                        ReDim ClsSearchInfo.SearchInfo.ItemType(.SearchInfo(IntSearchInfoNo).DataInfo.ItemType.Length - 1)
                        For i As Integer = 0 To ClsSearchInfo.SearchInfo.ItemType.Length - 1 Step 1
                            ' Types and styles are copied element by element into new arrays, so
                            ' replacing an element in this working copy leaves the key
                            ' definition's arrays unchanged.
                            ClsSearchInfo.SearchInfo.ItemType(i) = .SearchInfo(IntSearchInfoNo).DataInfo.ItemType(i)
                        Next
                        'データ-検索キーデータ種別
                        ReDim ClsSearchInfo.SearchInfo.SearchDataStyle(.SearchInfo(IntSearchInfoNo).DataInfo.SearchDataStyle.Length - 1)
                        For i As Integer = 0 To ClsSearchInfo.SearchInfo.SearchDataStyle.Length - 1 Step 1
                            ClsSearchInfo.SearchInfo.SearchDataStyle(i) = .SearchInfo(IntSearchInfoNo).DataInfo.SearchDataStyle(i)
                        Next

                        'データの比較文字の初期設定
                        StrComData = Nothing
                        ' Reset for each key so a key's strings hold only its own fields.
                        StrComDispData = Nothing

                        'データの比較文字のローカル設定（各レコードによる設定）
                        With ClsSearchInfo.SearchInfo
                            For iFieldNo As Integer = 0 To .Item.Length - 1 Step 1
                                ' Must run before .Item(iFieldNo) is overwritten, because that
                                ' slot still holds the field name. Non-empty string values then
                                ' lose every CR-LF pair and their surrounding white space, so "
                                ' AB", a CR-LF pair and "C " becomes "ABC". A lone CR or LF inside
                                ' the text is kept.
                                ObjFieldValue = GetFieldObjectValue(ClsVal_Obj, .Item(iFieldNo), .ItemValueInfo(iFieldNo))

                                '項目に文字が設定されている場合改行等を削除する
                                If ((TypeOf (ObjFieldValue) Is String) AndAlso (Not String.IsNullOrEmpty(CStr(ObjFieldValue)))) Then
                                    '改行
                                    ObjFieldValue = ObjFieldValue.ToString.Replace(vbCrLf, "")
                                End If

                                '項目に文字が設定されている場合改行等を削除する
                                If ((TypeOf (ObjFieldValue) Is String) AndAlso (Not String.IsNullOrEmpty(CStr(ObjFieldValue)))) Then
                                    '文字前後のスペースを削除 
                                    ObjFieldValue = ObjFieldValue.ToString.Trim
                                End If

                                '判定種類の設定
                                .ComparisonType = ClsVal_FileInfo.SearchInfo(IntSearchInfoNo).DataInfo.ComparisonType
                                ' These settings come from the key definition, not from the field,
                                ' so setting them on every field pass gives the same result each
                                ' time.
                                .IDSortType = ClsVal_FileInfo.SearchInfo(IntSearchInfoNo).DataInfo.IDSortType
                                Dim ArrSortType() As NSD_SEARCH_DATA_INFO.NSD_SEARCH_SORT_TYPE = Nothing
                                Call ClsVal_FileInfo.SearchInfo(IntSearchInfoNo).DataInfo.GetSortType(ArrSortType)
                                .SetSortType(ArrSortType)

                                ' From here on, the slot holds the cleaned value instead of the
                                ' name.
                                .Item(iFieldNo) = ObjFieldValue

                                ' The data string uses UseNo and the display string uses -1. Both
                                ' append the per-field pieces in field order, and no separator is
                                ' added here.
                                StrComData &= GetSearchKeyDataAndDispData(iFieldNo, _
                                                                          ClsVal_FileInfo.SearchInfo(IntSearchInfoNo), _
                                                                          .SearchDataStyle(iFieldNo), _
                                                                          ObjFieldValue, True, UseNo)

                                StrComDispData &= GetSearchKeyDataAndDispData(iFieldNo, _
                                                                              ClsVal_FileInfo.SearchInfo(IntSearchInfoNo), _
                                                                              .SearchDataStyle(iFieldNo), _
                                                                              ObjFieldValue, True, -1)

                                ' The same inputs also give per-field objects in data and display
                                ' form, stored next to the joined strings in the entry.
                                ClsSearchKeyInfo_Read.Obj_Data(iFieldNo) = GetSearchKeyObjectData(iFieldNo, _
                                                                                                  ClsVal_FileInfo.SearchInfo(IntSearchInfoNo), _
                                                                                                  .SearchDataStyle(iFieldNo), _
                                                                                                  ObjFieldValue, True, UseNo)

                                ClsSearchKeyInfo_Read.Obj_DispData(iFieldNo) = GetSearchKeyObjectData(iFieldNo, _
                                                                                                      ClsVal_FileInfo.SearchInfo(IntSearchInfoNo), _
                                                                                                      .SearchDataStyle(iFieldNo), _
                                                                                                      ObjFieldValue, True, -1)

                            Next

                            '検索キーレコードNo
                            .ID = Int64Val_RecodeNo
                        End With

                        'キーのデータ取得
                        ClsSearchKeyInfo_Read.Byte_Delete = NSD_DATA_DELETE.OK_DATA
                        ' Marks the entry as not deleted and links it to the record number passed
                        ' in.
                        ClsSearchKeyInfo_Read.Int64_RecodeNo = Int64Val_RecodeNo
                        ClsSearchKeyInfo_Read.Str_Data = StrComData
                        ClsSearchKeyInfo_Read.Str_DispData = StrComDispData

                        ' The built entry travels inside ClsSearchInfo, so ReadSearchKeyTable and
                        ' AddOneSearchKey both receive it with the key number and file info.
                        ClsSearchInfo.SearchStartKey = ClsSearchKeyInfo_Read

                        Dim Int64Reffer As Int64 = 0    ':キーNo作業用
                        ' Decides whether a new entry is written. It stays False only when an
                        ' existing entry matches exactly.
                        Dim AddSearchKeyFlag As Boolean = False

                        'キーのデータ取得
                        '再利用できるデータの検索（返り値は検索したレコードNo2010.6.17）
                        Int64Reffer = ReadSearchMirrorTable(ClsVal_FileInfo, Int64Val_RecodeNo)
                        'ミラーが読み込めない場合追加する
                        If (Int64Reffer <> 0) Then
                            'キーデータの取得
                            Call ReadSearchKeyTable(ClsSearchInfo, Int64Reffer, ClsSearchKeyInfo_New, True)

                            'キーの一致
                            If (String.Compare(ClsSearchKeyInfo_New.Str_Data, ClsSearchKeyInfo_Read.Str_Data) = 0) AndAlso _
                               (String.Compare(ClsSearchKeyInfo_New.Str_DispData, ClsSearchKeyInfo_Read.Str_DispData) = 0) Then

                                ' Both strings match under String.Compare, which is case-sensitive
                                ' and here uses the invariant culture set above, so the stored
                                ' entry is kept and nothing is written. The per-field objects are
                                ' not compared.
                                AddSearchKeyFlag = False

                            Else
                                ' The old entry is removed before its replacement is added. If the
                                ' delete fails, the function returns False at once, and the
                                ' Finally blocks still close the files and restore the culture.
                                If Me.Delete_OneSearchKey(ClsVal_FileInfo, IntSearchInfoNo, Int64Val_RecodeNo) = False Then
                                    Exit Function
                                End If
                                AddSearchKeyFlag = True
                            End If

                        Else
                            ' A mirror lookup result of zero is taken to mean no existing entry
                            ' for this record, so the entry is added directly.
                            AddSearchKeyFlag = True
                        End If

                        'ミラーが読み込めない場合追加する
                        If (AddSearchKeyFlag = True) Then
                            'キーの追加

                            If AddOneSearchKey(ClsSearchInfo) = False Then
                                ' Returns False with this key's files closed by the Finally. Keys
                                ' after this one are not processed.
                                Exit Function
                            End If

                        End If

                    Catch exp As Exception
                        'エラー終了
                        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_ADD_FILE_ONE_SEARCH_INFO_DATA1)
                        ' The failure is recorded, and the loop continues with the next key
                        ' instead of ending the call.
                        BlnKeyError = True
                    Finally
                        ' Runs on success, exception and early return alike, and closes all seven
                        ' files whether or not each one opened. CloseSearchFileAll also resets the
                        ' error number to success, which is why the key error is set again after
                        ' the loop.
                        Call CloseSearchFileAll(ClsVal_FileInfo, IntSearchInfoNo)
                    End Try

                Next

            End With
            ' Restores the error number that later close and open calls reset to success. The
            ' return value stays True, so callers must check the error number to see a per-key
            ' failure.
            If (BlnKeyError = True) Then
                Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_ADD_FILE_ONE_SEARCH_INFO_DATA1)
            End If
            'データあり終了
            BlnFunctionValue = True

        Catch exp As Exception
            'エラー終了
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_ADD_FILE_ONE_SEARCH_INFO_DATA)
        Finally
            'カルチャを元に戻す
            Thread.CurrentThread.CurrentCulture = CiSave

        End Try

        Return BlnFunctionValue

    End Function
#End Region
#Region "検索情報フィールドの利用判定"
    '----------------------------------------------------------------------------
    '機能      :検索情報フィールドの利用判定
    '引数      :ClsVal_FileInfo = ファイル情報クラス
    '注意      :
    '履歴      :2007/09/20
    '----------------------------------------------------------------------------
    Private Function GetUseDataFieldValue(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal ClsVal_Obj As Object) As Integer
        ' Reads the field named by DataUseFieldName from the record and returns it as an Integer.
        ' It returns 0 when no name is set, the field is not found, the value is not numeric, or
        ' reflection or conversion throws.
        Dim IntFunctionValue As Integer = 0 ':戻り値

        ':作業変数
        Dim FldWork As FieldInfo = Nothing  '作業フィールド情報
        Dim ObjWork As Object = Nothing     '作業オブジェクト

        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            'データ名が設定されている場合
            If String.IsNullOrEmpty(ClsVal_FileInfo.DataUseFieldName) = False Then
                '数字に変換
                FldWork = ClsVal_FileInfo.FileClass.GetType.GetField(ClsVal_FileInfo.DataUseFieldName)
                ' The field is looked up on the type of FileClass but read from ClsVal_Obj. If the
                ' record is not an instance of that type, GetValue throws, and the result is 0
                ' with the error number set.
                If FldWork IsNot Nothing Then
                    ObjWork = FldWork.GetValue(ClsVal_Obj)
                    If IsNumeric(ObjWork) = True Then
                        ' IsNumeric accepts numeric text as well as numbers, so "7" gives 7. CInt
                        ' rounds halves to even, so 2.5 gives 2 and 3.5 gives 4. A value beyond
                        ' the Integer range throws and yields 0.
                        IntFunctionValue = CInt(ObjWork)
                    End If
                End If
            End If

        Catch exp As Exception
            '例外時
            'エラー終了
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_USE_DATA_FIELD_VALUE)
        End Try

        Return IntFunctionValue

    End Function
#End Region
#Region "検索データの利用開始処理"
    '----------------------------------------------------------------------------
    '機能      :オープン処理()
    '引数      :ClsVal_FileInfo    = ファイル情報クラス
    '        :IntVal_SearchInfoNo = 検索キー規定順クラス上No
    '注意      :
    '履歴      :2007/09/20
    '----------------------------------------------------------------------------
    Public Function OpenSearchFileAll(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_SearchInfoNo As Integer) As Boolean
        ' Takes the key definition from SearchInfo by index. This lookup is outside any Try, so an
        ' index outside the array throws to the caller instead of becoming an error number.
        Return OpenSearchFileAll(ClsVal_FileInfo, ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo), IntVal_SearchInfoNo)
    End Function

    ''' <summary>
    ''' Opens the seven files of one key in a fixed order and stops at the first file that fails to
    ''' open. Files already opened stay open. True is returned only when all seven opened, so
    ''' callers pair this with CloseSearchFileAll, which closes every slot regardless.
    ''' </summary>
    Private Function OpenSearchFileAll(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, _
                                       ByVal IntVal_No As Integer) As Boolean
        Dim BlnFunctionValue As Boolean = False ':戻り値

        'ローカル変数
        Dim StrFileName As String = Nothing ':ファイル名

        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)


        Try

            'ファイル情報クラス
            'インデックス
            With ClsVal_FileInfo
                'SearchManagementFileNo = 5 : 検索属性(※NSDファイルの検索、未登録のワードの属性)　検索キー情報ファイル 
                StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchManagementFileName
                ' Each path is Folder, then StrPrv_DirectorySeparatorChar, then the file name held
                ' in the key definition. IntVal_No is passed along with every file number.
                If OpenSearchFile(.SearchManagementFileNo, StrFileName, IntVal_No) = True Then

                    'SearchFileNo = 6 : 検索ヘッダ(※データへのリンク) 検索キーヘッダ
                    StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchFileName
                    If OpenSearchFile(.SearchFileNo, StrFileName, IntVal_No) = True Then

                        'SearchLinkFileNo = 7 : 検索情報(※データへのリンク) 検索キー情報ファイル
                        StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchLinkFileName
                        If OpenSearchFile(.SearchLinkFileNo, StrFileName, IntVal_No) = True Then

                            'SearchSubFileNo = 8 : 検索情報(※データへのリンク) 検索キーヘッダ子ファイル
                            StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchSubFileName
                            If OpenSearchFile(.SearchSubFileNo, StrFileName, IntVal_No) = True Then

                                'SearchSubDeleteFileNo = 13 : 削除子ファイル
                                StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchSubDeleteFileName
                                If OpenSearchFile(.SearchSubDeleteFileNo, StrFileName, IntVal_No) = True Then

                                    'SearchFileNoM = 11 : データ(※データへのリンク)　検索ヘッダのマウント 
                                    StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchFileNameM
                                    If OpenSearchFile(.SearchFileNoM, StrFileName, IntVal_No) = True Then

                                        'SearchFileNoS = 14 : データ(※データへのリンク)　検索ヘッダの小分け
                                        StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsVal_SearchInfo.SearchFileNameS
                                        ' Last of the seven files; the result becomes True only if
                                        ' this open also succeeds.
                                        If OpenSearchFile(.SearchFileNoS, StrFileName, IntVal_No) = True Then

                                            'データあり終了
                                            BlnFunctionValue = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End With

        Catch exp As Exception
            'エラー終了
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_FILE_NOT_ALLOPEN)
        End Try

        Return BlnFunctionValue

    End Function
#End Region

    ''' <summary>
    ''' Saves or restores the name of the stream in each of the seven search file slots. With
    ''' BlnVal_BackUp True, it stores each open stream's name, or Nothing for an empty slot. With
    ''' False, it reopens under IntVal_No each slot whose saved name is non-empty and whose stream
    ''' is missing or has a different name, so a False call acts on names saved by an earlier True
    ''' call.
    ''' </summary>
    Private Function Backup_OpenSearchFileAll(ByVal BlnVal_BackUp As Boolean, ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_No As Integer) As Boolean
        Dim BlnFunctionValue As Boolean = False ':戻り値

        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try


            Dim i As Integer = 0   ':カウント
            Dim IntFileNo As Integer = 0    ':ファイル番号

            'ファイル情報クラス
            'インデックス
            With ClsVal_FileInfo

                ' The counter walks the same seven file numbers in the same order as
                ' OpenSearchFileAll. The eighth pass reaches Case Else and ends the loop.
                While (True)
                    'ファイル種別
                    'ファイルNo
                    Select Case (i)
                        Case 0
                            'SearchManagementFileNo = 5 : 検索属性(※NSDファイルの検索、未登録のワードの属性)　検索キー情報ファイル 
                            IntFileNo = .SearchManagementFileNo
                        Case 1
                            'SearchFileNo = 6 : 検索ヘッダ(※データへのリンク) 検索キーヘッダ
                            IntFileNo = .SearchFileNo

                        Case 2
                            'SearchLinkFileNo = 7 : 検索情報(※データへのリンク) 検索キー情報ファイル
                            IntFileNo = .SearchLinkFileNo

                        Case 3
                            'SearchSubFileNo = 8 : 検索情報(※データへのリンク) 検索キーヘッダ子ファイル
                            IntFileNo = .SearchSubFileNo

                        Case 4
                            'SearchSubDeleteFileNo = 13 : 削除子ファイル
                            IntFileNo = .SearchSubDeleteFileNo

                        Case 5
                            'SearchFileNoM = 11 : データ(※データへのリンク)　検索ヘッダのマウント
                            IntFileNo = .SearchFileNoM

                        Case 6
                            'SearchFileNoS = 14 : データ(※データへのリンク)　検索ヘッダの小分け
                            IntFileNo = .SearchFileNoS

                        Case Else
                            Exit While

                    End Select

                    Select Case (BlnVal_BackUp)
                        Case True
                            ' Each name from ClsPrv_FileStream is stored in ClsPrv_FileStreamName
                            ' at the same file number, so both arrays must cover every search file
                            ' number.
                            If (ClsPrv_FileStream(IntFileNo) IsNot Nothing) Then
                                ClsPrv_FileStreamName(IntFileNo) = CStr(ClsPrv_FileStream(IntFileNo).Name.Clone)

                            Else
                                ClsPrv_FileStreamName(IntFileNo) = Nothing

                            End If

                        Case False
                            ' Starts as needing a reopen. It is cleared only when the slot's
                            ' current stream still has the saved name.
                            Dim NeedReopen As Boolean = True
                            If ClsPrv_FileStream(IntFileNo) IsNot Nothing Then
                                'File名が前の状態と変わりがない場合開かない
                                If ClsPrv_FileStreamName(IntFileNo) = ClsPrv_FileStream(IntFileNo).Name Then
                                    NeedReopen = False
                                End If
                            End If
                            ' A slot whose saved name is empty is left alone, even if it was empty
                            ' at backup time and holds a stream now.
                            If (Not String.IsNullOrEmpty(ClsPrv_FileStreamName(IntFileNo))) Then
                                If (NeedReopen = True) Then
                                    If (OpenSearchFile(CType(IntFileNo, NSD_FILE_NO), ClsPrv_FileStreamName(IntFileNo), IntVal_No) = False) Then
                                        Exit Function
                                    End If
                                    ' The saved name is cleared only after a successful reopen; a
                                    ' slot found unchanged keeps its saved name. A failed reopen
                                    ' returns False at once and leaves the later slots unrestored.
                                    ClsPrv_FileStreamName(IntFileNo) = Nothing
                                End If

                            End If

                    End Select

                    i = i + 1

                End While

                'データあり終了
                BlnFunctionValue = True
            End With

        Catch exp As Exception
            'エラー終了
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_FILE_NOT_ALLOPEN)
        End Try

        Return BlnFunctionValue

    End Function

#Region "検索データの利用開始処理"
    '----------------------------------------------------------------------------
    '機能      :検索キーファイル個別の利用開始処理()
    '引数      :ClsVal_FileInfo     = ファイル情報クラス
    '          :IntVal_SearchInfoNo = 検索キーファイル規定順クラス上No
    '          :IntVal_FileStyle    = 検索キーファイル種別
    '注意      :
    '履歴      :2008/01/11
    '----------------------------------------------------------------------------
    Public Function OpenSearchFile(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_SearchInfoNo As Integer, ByVal IntVal_FileStyle As NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE) As Boolean
        ' Opens one of the seven files of the key at IntVal_SearchInfoNo, chosen by
        ' IntVal_FileStyle, and passes that key number along. A style not listed opens nothing and
        ' still returns True. An invalid key index is caught here and returns False with the error
        ' number set.
        Dim BlnFunctionValue As Boolean = False ':戻り値

        'ローカル変数
        Dim StrFileName As String = Nothing ':ファイル名

        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)


        Try

            '検索キー情報
            Dim ClsSearchInfo As NSD_SEARCH_DATA_NAME_INFO = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo)

            'ファイル情報クラス
            With ClsVal_FileInfo
                'インデックス
                Select Case (IntVal_FileStyle)
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchManagementFile
                        'SearchManagementFileNo = 5 : 検索属性(※NSDファイルの検索、未登録のワードの属性)　検索キー情報ファイル 
                        StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsSearchInfo.SearchManagementFileName
                        ' Each case builds the path from Folder, the separator and the matching
                        ' name in the key definition, and returns False at once if the open fails.
                        If OpenSearchFile(.SearchManagementFileNo, StrFileName, IntVal_SearchInfoNo) = False Then
                            Exit Function
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchFile
                        'SearchFileNo = 6 : 検索ヘッダ(※データへのリンク) 検索キーヘッダ
                        StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsSearchInfo.SearchFileName
                        If OpenSearchFile(.SearchFileNo, StrFileName, IntVal_SearchInfoNo) = False Then
                            Exit Function
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchLinkFile
                        'SearchLinkFileNo = 7 : 検索情報(※データへのリンク) 検索キー情報ファイル
                        StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsSearchInfo.SearchLinkFileName
                        If OpenSearchFile(.SearchLinkFileNo, StrFileName, IntVal_SearchInfoNo) = False Then
                            Exit Function
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchSubFile
                        'SearchSubFileNo = 8 : 検索情報(※データへのリンク) 検索キーヘッダ子ファイル
                        StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsSearchInfo.SearchSubFileName
                        If OpenSearchFile(.SearchSubFileNo, StrFileName, IntVal_SearchInfoNo) = False Then
                            Exit Function
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchSubDeleteFile
                        'SearchSubDeleteFileNo = 13 : 削除子ファイル
                        StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsSearchInfo.SearchSubDeleteFileName
                        If OpenSearchFile(.SearchSubDeleteFileNo, StrFileName, IntVal_SearchInfoNo) = False Then
                            Exit Function
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchFileM
                        'SearchFileNoM = 11 : データ(※データへのリンク)　検索ヘッダのマウント 
                        StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsSearchInfo.SearchFileNameM
                        If OpenSearchFile(.SearchFileNoM, StrFileName, IntVal_SearchInfoNo) = False Then
                            Exit Function
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchFileS
                        'SearchFileNoS = 14 : データ(※データへのリンク)　検索ヘッダの小分け  
                        StrFileName = .Folder & StrPrv_DirectorySeparatorChar & ClsSearchInfo.SearchFileNameS
                        If OpenSearchFile(.SearchFileNoS, StrFileName, IntVal_SearchInfoNo) = False Then
                            Exit Function
                        End If
                End Select

            End With

            'データあり終了
            BlnFunctionValue = True

        Catch exp As Exception
            'エラー終了
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_FILE_NOT_ALLOPEN)
        End Try

        Return BlnFunctionValue

    End Function
#End Region

#Region "検索キーファイル個別の利用終了処理"
    '----------------------------------------------------------------------------
    '機能      :検索キーファイル個別の利用終了処理()
    '引数      :ClsVal_FileInfo = ファイル情報クラス
    ':        :IntVal_FileStyle    = 検索キーファイル種別
    '注意      :
    '履歴      :2008/01/11
    '----------------------------------------------------------------------------
    Public Function CloseSearchFile(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_FileStyle As NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE) As Boolean
        ' Closes one of the seven search files, chosen by IntVal_FileStyle. A style not listed
        ' closes nothing and returns True.
        Dim BlnFunctionValue As Boolean = False ':戻り値

        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            'ローカル変数初期処理
            Dim ErrClose As Boolean = False '完了のみにする

            'ファイル情報クラス
            With ClsVal_FileInfo
                'インデックス
                Select Case (IntVal_FileStyle)
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchManagementFile
                        'SearchManagementFileNo = 5 : 検索属性(※NSDファイルの検索、未登録のワードの属性)　検索キー情報ファイル 
                        If (CloseSearchFile(.SearchManagementFileNo) = False) Then
                            ErrClose = True
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchFile
                        'SearchFileNo = 6 : 検索ヘッダ(※データへのリンク) 検索キーヘッダ
                        If (CloseSearchFile(.SearchFileNo) = False) Then
                            ErrClose = True
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchLinkFile
                        'SearchLinkFileNo = 7 : 検索情報(※データへのリンク) 検索キー情報ファイル
                        If (CloseSearchFile(.SearchLinkFileNo) = False) Then
                            ErrClose = True
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchSubFile
                        'SearchSubFileNo = 8 : 検索情報(※データへのリンク) 検索キーヘッダ子ファイル
                        If (CloseSearchFile(.SearchSubFileNo) = False) Then
                            ErrClose = True
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchSubDeleteFile
                        'SearchSubDeleteFileNo = 13 : 削除子ファイル
                        If (CloseSearchFile(.SearchSubDeleteFileNo) = False) Then
                            ErrClose = True
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchFileM
                        'SearchFileNoM = 11 : データ(※データへのリンク)　検索ヘッダのマウント 
                        If (CloseSearchFile(.SearchFileNoM) = False) Then
                            ErrClose = True
                        End If
                    Case NSD_DataFileInfo.NSD_DATAFILE_FILE_NAME_FILE_STYLE.FILE_SearchFileS
                        'SearchFileNoS = 14 : データ(※データへのリンク)　検索ヘッダの小分け  
                        If (CloseSearchFile(.SearchFileNoS) = False) Then
                            ErrClose = True
                        End If
                End Select

            End With

            ' A failed close in the selected case makes the result False. An exception during the
            ' close also gives False, with the close error number set.
            If (ErrClose = False) Then
                BlnFunctionValue = True
            End If

        Catch exp As Exception
            'エラー終了
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CLOSE_SEARCH_FILE_ALL)
        End Try

        Return BlnFunctionValue

    End Function
#End Region
#Region "検索データの利用終了処理"
    '----------------------------------------------------------------------------
    '機能      :検索キーファイル(運用中の検索キー規定順のインデックス含む)関連ファイルの利用中なら終了処理()
    '引数      :ClsVal_FileInfo = ファイル情報クラス
    '注意      :
    '履歴      :2007/09/20
    '----------------------------------------------------------------------------
    Public Function CloseSearchFileAll(ByVal ClsVal_FileInfo As NSD_DataFileInfo) As Boolean
        ' Closes all seven search files of ClsVal_FileInfo by delegating with 0 as the number.
        Return CloseSearchFileAll(ClsVal_FileInfo, 0)
    End Function
    ''' <summary>
    ''' Attempts all seven closes even after one fails, so one bad file does not leave the rest
    ''' open. The result is True only when every close succeeded.
    ''' </summary>
    Private Function CloseSearchFileAll(ByVal ClsVal_FileInfo As NSD_DataFileInfo, ByVal IntVal_No As Integer) As Boolean
        Dim BlnFunctionValue As Boolean = False ':戻り値

        Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            'ローカル変数初期処理
            Dim ErrClose As Boolean = False '完了のみにする

            'ファイル情報クラス
            With ClsVal_FileInfo
                'インデックス
                'SearchManagementFileNo = 5 : 検索属性(※NSDファイルの検索、未登録のワードの属性)　検索キー情報ファイル 
                If (CloseSearchFile(.SearchManagementFileNo) = False) Then
                    ErrClose = True
                End If
                'SearchFileNo = 6 : 検索ヘッダ(※データへのリンク) 検索キーヘッダ
                If (CloseSearchFile(.SearchFileNo) = False) Then
                    ErrClose = True
                End If
                'SearchLinkFileNo = 7 : 検索情報(※データへのリンク) 検索キー情報ファイル
                If (CloseSearchFile(.SearchLinkFileNo) = False) Then
                    ErrClose = True
                End If
                'SearchSubFileNo = 8 : 検索情報(※データへのリンク) 検索キーヘッダ子ファイル
                If (CloseSearchFile(.SearchSubFileNo) = False) Then
                    ErrClose = True
                End If
                'SearchSubDeleteFileNo = 13 : 削除子ファイル
                If (CloseSearchFile(.SearchSubDeleteFileNo) = False) Then
                    ErrClose = True
                End If
                'SearchFileNoM = 11 : データ(※データへのリンク)　検索ヘッダのマウント 
                If (CloseSearchFile(.SearchFileNoM) = False) Then
                    ErrClose = True
                End If
                'SearchFileNoS = 14 : データ(※データへのリンク)　検索ヘッダの小分け  
                If (CloseSearchFile(.SearchFileNoS) = False) Then
                    ErrClose = True
                End If

            End With

            If (ErrClose = False) Then
                BlnFunctionValue = True
            End If

        Catch exp As Exception
            'エラー終了
            Call SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CLOSE_SEARCH_FILE_ALL)
        End Try

        Return BlnFunctionValue

    End Function
#End Region

End Class
