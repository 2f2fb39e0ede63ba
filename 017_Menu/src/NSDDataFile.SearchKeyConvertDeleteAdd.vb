' Converts search-key values into the strings and objects used for display and lookup, and removes
' or adds entries in the search key, search record and management files that back a search.
' GetSearchKeyDataAndDispData and GetSearchKeyObjectData turn one raw value into a key based on
' the data style or the search style, optionally prefixed by a two-digit use-data code.
' Delete_SearchKeyFile reads the management record and walks a chain of linked key records through
' Delete_OneDataSearchKeyFile. It then shifts later key or search records down by one slot and
' keeps the mirror table values in step. AddOneSearchKey loads the management record into the
' shared field ClsPrv_Management_SearchFile, lets SearchKeyInsertPointer choose and run an insert
' path that reads and updates that field, and writes the field back only when a non-zero position
' comes back. Every method resets the error number to success on entry and sets its own error code
' only when an exception is caught.
Option Explicit On

Imports System.IO
Imports NS.CtrlCommon

Partial Public Class NSDDataFile
    Implements IDisposable

    ''' <summary>データブロックメモリー削減サイズ</summary>
    ''' <summary>
    ''' Management info of the search being added to. AddOneSearchKey loads it, and the insert
    ''' helpers read and update it.
    ''' </summary>

    ''' <summary>
    ''' サーチキーのデータを表示用の文字列に変換します。
    ''' </summary>
    ''' <param name="IntVal_SetNo">設定№</param>
    ''' <param name="ClsVal_SearchInfo">サーチ名称情報クラス</param>
    ''' <param name="IntVal_SEARCH_DATA_STYLE">サーチデータ形式</param>
    ''' <param name="ObjVal_Value">値</param>
    ''' <param name="BlnVal_CheckDataStyle">サーチデータ形式を確認するか</param>
    ''' <param name="IntVal_UseData">使用データ区分(-1:付加しない)</param>
    ''' <returns>変換後の文字列</returns>
    ''' <remarks></remarks>
    Private Function GetSearchKeyDataAndDispData(ByVal IntVal_SetNo As Integer, _
                                                 ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, _
                                                 ByVal IntVal_SEARCH_DATA_STYLE As NSD_SEARCH_DATA_STYLE, _
                                                 ByVal ObjVal_Value As Object, _
                                                 Optional ByVal BlnVal_CheckDataStyle As Boolean = False, _
                                                 Optional ByVal IntVal_UseData As Integer = -1) As String

        ' A caught exception leaves Nothing here, because each conversion below that can throw
        ' does so before it assigns the result.
        GetSearchKeyDataAndDispData = Nothing

        ' The error number is reset first, so a caller sees success unless the Catch at the end
        ' sets this method's own code.
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            '数値でない文字列の場合は0とする
            Dim StrWrk_ZeroData As String = Nothing

            ' Only String inputs are screened. An empty or non-numeric string becomes "0" in every
            ' numeric style below, so "abc" under STYLE_INTEGER yields "<0>0</0>". Non-string
            ' values go straight to the conversion, where an out-of-range value such as 300 under
            ' STYLE_BYTE throws and ends in the Catch.
            If TypeOf ObjVal_Value Is String Then
                If String.IsNullOrEmpty(CStr(ObjVal_Value)) OrElse Not IsNumeric(ObjVal_Value) Then
                    StrWrk_ZeroData = "0"
                End If
            End If

            ' The branch follows the stored data style of setting IntVal_SetNo, not the
            ' search-style parameter, which matters only for telephone stripping in the string
            ' case.
            Select Case ClsVal_SearchInfo.DataStyle(IntVal_SetNo)
                Case NSDData.NSD_DATA_STYLE.STYLE_ENUM
                    ' Enum values pass through as their string form, with no numeric screening.
                    GetSearchKeyDataAndDispData = CStr(ObjVal_Value)

                Case NSDData.NSD_DATA_STYLE.STYLE_BYTE
                    ' This pattern repeats in each numeric case. A screened string gives "0";
                    ' otherwise the value is converted with the style's conversion keyword and
                    ' formatted with ToString, so "42" under STYLE_BYTE gives "42".
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CByte(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_SBYTE
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CSByte(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_USHORT
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CUShort(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_SHORT
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CShort(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_UINTEGER
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CUInt(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_INTEGER
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CInt(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_ULONG
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CULng(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_LONG
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CLng(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_SINGLE
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        ' Single, Double and Decimal ToString follow the current culture, so the
                        ' decimal separator in the key depends on the machine's settings.
                        GetSearchKeyDataAndDispData = CSng(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_DOUBLE
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CDbl(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_CHAR
                    ' CChar keeps only the first character of a string value, so "AB" becomes "A".
                    GetSearchKeyDataAndDispData = CChar(ObjVal_Value).ToString

                Case NSDData.NSD_DATA_STYLE.STYLE_STRING
                    ' An empty or Nothing string produces Nothing here, which the wrapping at the
                    ' end turns into "<0></0>".
                    If String.IsNullOrEmpty(CStr(ObjVal_Value)) Then
                        GetSearchKeyDataAndDispData = Nothing
                    Else
                        ' Angle brackets are escaped before anything else, so the value cannot
                        ' open or close a tag inside the "<0>...</0>" wrapper; "a<b" becomes
                        ' "a&lt;b".
                        GetSearchKeyDataAndDispData = ObjVal_Value.ToString.Replace("<", "&lt;")
                        GetSearchKeyDataAndDispData = GetSearchKeyDataAndDispData.Replace(">", "&gt;")

                        ' Separators are removed only when the caller asks for the check and the
                        ' search style is telephone. Both half-width and full-width parentheses
                        ' go, so "(012) 345-678" becomes "012345678".
                        If BlnVal_CheckDataStyle AndAlso IntVal_SEARCH_DATA_STYLE = NSD_SEARCH_DATA_STYLE.STYLE_TEL Then
                            '電話番号の区切り文字を取り除く
                            GetSearchKeyDataAndDispData = GetSearchKeyDataAndDispData.Replace(" ", "")
                            GetSearchKeyDataAndDispData = GetSearchKeyDataAndDispData.Replace("-", "")
                            GetSearchKeyDataAndDispData = GetSearchKeyDataAndDispData.Replace("(", "")
                            GetSearchKeyDataAndDispData = GetSearchKeyDataAndDispData.Replace("（", "")
                            GetSearchKeyDataAndDispData = GetSearchKeyDataAndDispData.Replace(")", "")
                            GetSearchKeyDataAndDispData = GetSearchKeyDataAndDispData.Replace("）", "")
                        End If
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_BOOLEAN
                    ' Any value CBool treats as true is stored as "1" and anything else as "0". A
                    ' string CBool cannot parse throws and ends in the Catch.
                    If CBool(ObjVal_Value) Then
                        GetSearchKeyDataAndDispData = "1"
                    Else
                        GetSearchKeyDataAndDispData = "0"
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_DATE
                    ' A zero time-only value is mapped to all-zero date text before formatting is
                    ' tried.
                    If ObjVal_Value = "0:00:00" OrElse ObjVal_Value = "00:00:00" Then
                        GetSearchKeyDataAndDispData = "0000/00/00"
                    Else
                        ' A formatting failure is swallowed here and leaves the result Nothing.
                        ' The method still reports success and returns "<0></0>", plus any
                        ' use-data prefix.
                        Try
                            Dim ClsWrk_Date As New NSDDate
                            GetSearchKeyDataAndDispData = ClsWrk_Date.DateFormat(ObjVal_Value, "yyyy/MM/dd")
                        Catch ex As Exception
                        Finally
                        End Try
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_DATETIME
                    ' Unlike the date case, an empty value also maps to the all-zero text
                    ' "0000/00/00 00:00:00".
                    If ObjVal_Value = "0:00:00" OrElse ObjVal_Value = "00:00:00" OrElse String.IsNullOrEmpty(CStr(ObjVal_Value)) Then
                        GetSearchKeyDataAndDispData = "0000/00/00 00:00:00"
                    Else
                        ' The same swallowing rule as the date case applies here: a value that
                        ' cannot be formatted yields an empty wrapped key with success.
                        Try
                            Dim ClsWrk_Date As New NSDDate
                            GetSearchKeyDataAndDispData = ClsWrk_Date.DateFormat(ObjVal_Value, "yyyy/MM/dd HH:mm:ss")
                        Catch ex As Exception
                        Finally
                        End Try
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_DECIMAL
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CDec(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                ' The INT16 to UINT64 styles use the same conversions as SHORT through ULONG, so
                ' both sets of style names give identical keys for the same value.
                Case NSDData.NSD_DATA_STYLE.STYLE_INT16
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CShort(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_INT32
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CInt(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_INT64
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CLng(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_UINT16
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CUShort(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_UINT32
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CUInt(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_UINT64
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CULng(ObjVal_Value).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                ' IntPtr and UIntPtr go through CType rather than a dedicated conversion keyword.
                ' A screened string still gives "0".
                Case NSDData.NSD_DATA_STYLE.STYLE_INTPTR
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CType(ObjVal_Value, IntPtr).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_UINTPTR
                    If String.IsNullOrEmpty(StrWrk_ZeroData) Then
                        GetSearchKeyDataAndDispData = CType(ObjVal_Value, UIntPtr).ToString
                    Else
                        GetSearchKeyDataAndDispData = StrWrk_ZeroData
                    End If

                Case NSDData.NSD_DATA_STYLE.STYLE_OBJECT
                    ' Object-style data is keyed as a single space, so the wrapped result is "<0>
                    ' </0>".
                    GetSearchKeyDataAndDispData = Space(1)

            End Select

            '使用データ区分を先頭に付加
            If IntVal_UseData <> -1 Then
                ' The use-data code is padded to two digits and placed before the value, so code 3
                ' with value "abc" gives "03abc". PadLeft never truncates, so code 123 stays
                ' "123".
                GetSearchKeyDataAndDispData = IntVal_UseData.ToString.PadLeft(2, "0"c) & GetSearchKeyDataAndDispData
            End If

            ' Each result that gets this far is wrapped in "<0>" and "</0>". A Nothing result
            ' concatenates as empty text here.
            GetSearchKeyDataAndDispData = "<0>" & GetSearchKeyDataAndDispData & "</0>"

        Catch ex As Exception
            ' On an exception the result stays Nothing, and the error number tells the caller
            ' which conversion failed.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_KEY_DATA_AND_DISP_DATA)

        End Try

    End Function
    ''' <summary>
    ''' サーチキーのデータを検索用のオブジェクトに変換します。
    ''' </summary>
    ''' <param name="IntVal_SetNo">設定№</param>
    ''' <param name="ClsVal_SearchInfo">サーチ名称情報クラス</param>
    ''' <param name="IntVal_SEARCH_DATA_STYLE">サーチデータ形式</param>
    ''' <param name="ObjVal_Value">値</param>
    ''' <param name="BlnVal_CheckDataStyle">サーチデータ形式を確認するか</param>
    ''' <param name="IntVal_UseData">使用データ区分(-1:付加しない)</param>
    ''' <returns>変換後のデータ</returns>
    ''' <remarks></remarks>
    Private Function GetSearchKeyObjectData(ByVal IntVal_SetNo As Integer, _
                                            ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_NAME_INFO, _
                                            ByVal IntVal_SEARCH_DATA_STYLE As NSD_SEARCH_DATA_STYLE, _
                                            ByVal ObjVal_Value As Object, _
                                            Optional ByVal BlnVal_CheckDataStyle As Boolean = False, _
                                            Optional ByVal IntVal_UseData As Integer = -1) As Object

        ' Unlike the display conversion, this result is not escaped or wrapped. Search styles
        ' other than normal and telephone leave it Nothing.
        GetSearchKeyObjectData = Nothing

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            ' The search style is checked first; the stored data style is consulted only inside
            ' the telephone case.
            Select Case IntVal_SEARCH_DATA_STYLE
                Case NSD_SEARCH_DATA_STYLE.STYLE_NORMAL
                    ' The normal style returns the value object unchanged, keeping its original
                    ' type.
                    GetSearchKeyObjectData = ObjVal_Value

                Case NSD_SEARCH_DATA_STYLE.STYLE_TEL
                    Select Case ClsVal_SearchInfo.DataStyle(IntVal_SetNo)
                        Case NSDData.NSD_DATA_STYLE.STYLE_STRING
                            ' Separators are stripped only for string data with the check flag
                            ' set, the same rule the display conversion uses. A Nothing value
                            ' makes CStr return Nothing, so the Replace call throws and ends in
                            ' the Catch.
                            If BlnVal_CheckDataStyle Then
                                '電話番号の区切り文字を取り除く
                                GetSearchKeyObjectData = CStr(ObjVal_Value).Replace(" ", "").Replace("-", "").Replace("(", "").Replace("（", "").Replace(")", "").Replace("）", "")
                            Else
                                GetSearchKeyObjectData = ObjVal_Value
                            End If
                        Case Else
                            GetSearchKeyObjectData = ObjVal_Value
                    End Select

            End Select

            '使用データ区分を先頭に付加
            If IntVal_UseData <> -1 Then
                ' Prefixing turns the result into a String: code 5 and value 42 give "0542", and a
                ' Nothing result gives just "05".
                GetSearchKeyObjectData = IntVal_UseData.ToString.PadLeft(2, "0"c) & GetSearchKeyObjectData
            End If

        Catch ex As Exception
            ' This code reports only exceptions. An unmatched search style is not treated as an
            ' error.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_KEY_OBJECT_DATA)

        End Try

    End Function
    ''' <summary>
    ''' サーチキーファイルからレコードを削除します。
    ''' </summary>
    ''' <param name="ClsVal_FileInfo">ファイル固定情報クラス</param>
    ''' <param name="IntVal_SearchInfoNo">サーチ情報№</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Private Function Delete_SearchKeyFile(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                  ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_INFO, _
                                  ByVal IntVal_SearchInfoNo As Integer, _
                                  ByVal Int64Val_SSearchKeyRecode As Long, _
                                  ByVal Int64Val_SearchKeyRecodeNo As Long) As Boolean
        ' Returns True only after each read and write of the chosen branch has succeeded. Each
        ' early Exit Function leaves False, and this method sets its own error code only when an
        ' exception is caught.
        Delete_SearchKeyFile = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            Dim ClsWrk_SearchKeyInfo As New NSD_DATA_SearchKeyInfo 'サーチキー情報クラス
            Dim ClsWrk_SearchRecodeInfo As New NSD_DATA_SearchRecodeInfo   '検索情報クラス
            Dim Int64Wrk_SearchKeyCount As Long = 0
            Dim IntWrk_SearchKeyErrCount As Integer = 0
            ' Management records are numbered one above the search info index, so search info 0
            ' reads management record 1. The count it holds bounds the search-record shift below.
            Dim ClsWrk_SearchManagementInfo As New NSD_DATA_SearchManagementInfo

            '検索管理情報の取得(ファイルより)
            ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_READ, _
                                       ClsVal_FileInfo.SearchManagementFileNo, _
                                       CType(IntVal_SearchInfoNo + 1, NSD_FILE_MANAGEMENT_RECODE_INFO), _
                                       ClsWrk_SearchManagementInfo)

            ' The key table read is used only as a success check. A failure stops the delete
            ' before any write in this method.
            If ReadSearchKeyTable(ClsVal_FileInfo, ClsVal_SearchInfo, _
                                   IntVal_SearchInfoNo, _
                                   Int64Val_SearchKeyRecodeNo, _
                                   ClsWrk_SearchKeyInfo, _
                                   True) = False Then
                '読込み失敗
                Exit Function
            End If

            '1)サーチキー情報管理テーブルの処理
            'サーチキー情報管理テーブルのヘッダーが正しいか確認する
            Dim Int64Wrk_NextSearchKeyRecodeNo As Long() = Nothing

            '指定したサーチレコードから削除するサーチキーのレコード番号を取得していく
            If Delete_OneDataSearchKeyFile(ClsVal_FileInfo, ClsVal_SearchInfo, IntVal_SearchInfoNo, Int64Val_SearchKeyRecodeNo, Int64Wrk_NextSearchKeyRecodeNo) = False Then
                '失敗            
                Exit Function
            End If


            ' Loads search record Int64Val_SSearchKeyRecode. Its start and end key record numbers
            ' decide which branch below runs.
            If ReadSearchRecodeTable(ClsVal_FileInfo, Int64Val_SSearchKeyRecode, ClsWrk_SearchRecodeInfo) = False Then
                '読込み失敗
                Exit Function
            End If

            '1-1)サーチキーレコードから削除するサーチキーのレコード番号を取得

            Dim ByteWrk_DataBlock As Byte() = Nothing  ' データブロック

            ' The buffer holds exactly one key record. It is reused for reads and reallocated,
            ' zero-filled, whenever an empty record must be written.
            ReDim ByteWrk_DataBlock(ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize - 1)

            ' Equal start and end means the search record covers a single key record, so the whole
            ' search record is removed. Otherwise only one key record is taken out of the record's
            ' range.
            If ClsWrk_SearchRecodeInfo.Int64_StartRecodeNo = ClsWrk_SearchRecodeInfo.Int64_EndRecodeNo Then
                '1サーチレコードがMAXのデータ数の時

                '指定したサーチキーレコード番号のデータを獲得
                If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_READ, _
                                           ClsVal_FileInfo.SearchFileNo, _
                                           ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize, _
                                           Int64Val_SearchKeyRecodeNo, _
                                           ByteWrk_DataBlock, False, 0) = False Then
                    Exit Function

                End If

                'サーチキーのポインタ()を獲得
                Dim Int64_WrkPoint As Long = ChangeByteToInt64(ByteWrk_DataBlock, 0)


                ' ReDim gives a fresh zero-filled buffer, which is written over the key record at
                ' the search record's start to clear it.
                ReDim ByteWrk_DataBlock(ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize - 1)

                '指定したサーチキーレコード番号のデータをクリアー
                If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                           ClsVal_FileInfo.SearchFileNo, _
                                           ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize, _
                                           ClsWrk_SearchRecodeInfo.Int64_StartRecodeNo, _
                                           ByteWrk_DataBlock, True, 0) = False Then
                    Exit Function

                End If
                ' Search records after the deleted one are copied one slot earlier, up to the
                ' count in the management record. With count 5 and deleted record 2, records 3, 4
                ' and 5 move to 2, 3 and 4.
                If (Int64Val_SSearchKeyRecode + 1) <= ClsWrk_SearchManagementInfo.Int64_SearchManagementRecodeCount Then
                    Dim ClsWrk_SearchRecodeInfo2 As New NSD_DATA_SearchRecodeInfo
                    '次のデータがある場合
                    For Int64Wrk_SearchKeyCount = Int64Val_SSearchKeyRecode + 1 To ClsWrk_SearchManagementInfo.Int64_SearchManagementRecodeCount
                        'サーチレコードの読込み
                        If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_READ, _
                                                      ClsVal_FileInfo.SearchFileNoS, _
                                                      Int64Wrk_SearchKeyCount, _
                                                      ClsWrk_SearchRecodeInfo2, True) = False Then '1レコード取得

                            Exit Function
                        End If
                        '次のデータがある場合前にコピー
                        If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                                      ClsVal_FileInfo.SearchFileNoS, _
                                                      Int64Wrk_SearchKeyCount - 1, _
                                                      ClsWrk_SearchRecodeInfo2, True) = False Then

                            Exit Function
                        End If
                    Next
                End If

                ' Sets the mirror table value for the pointer read from the removed key record to
                ' 0.
                Call WriteSearchMirrorTable(ClsVal_FileInfo, Int64_WrkPoint, 0)

                '検索管理情報処理
                ClsWrk_SearchManagementInfo.Int64_SearchManagementRecodeCount -= 1

                ' Writes the management record back with its count reduced by one, matching the
                ' one-slot shift above.
                ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                       ClsVal_FileInfo.SearchManagementFileNo, _
                                       CType(IntVal_SearchInfoNo + 1, NSD_FILE_MANAGEMENT_RECODE_INFO), _
                                       ClsWrk_SearchManagementInfo)

            Else
                'サーチキーレコードにデータがある場合

                '検索レコード内にある全てサーチキーレコードの次のポインターを取得する。
                Dim Int64Wrk_NextSearchKeyRecode() As Long = Nothing

                ' Sized for the key records after the deleted one. With deleted record 5 and end 8
                ' the upper bound is 8 - 6 = 2, giving three slots for records 6, 7 and 8.
                ReDim Int64Wrk_NextSearchKeyRecode(CType(ClsWrk_SearchRecodeInfo.Int64_EndRecodeNo - (Int64Val_SearchKeyRecodeNo + 1), Integer))
                Dim IntWrk_SearchKeyRecodeCount As Integer = 0
                Dim ClsWrk_AfterSearchKeyInfo() As NSD_DATA_SearchKeyInfo = Nothing

                ReDim ClsWrk_AfterSearchKeyInfo(CType(ClsWrk_SearchRecodeInfo.Int64_EndRecodeNo - Int64Val_SearchKeyRecodeNo - 1, Integer))

                '指定したサーチキーレコード番号のデータを獲得
                If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_READ, _
                                           ClsVal_FileInfo.SearchFileNo, _
                                           ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize, _
                                           Int64Val_SearchKeyRecodeNo, _
                                           ByteWrk_DataBlock, False, 0) = False Then
                    Exit Function

                End If

                'サーチキーのポインタ()を獲得
                Dim Int64_WrkPoint As Long = ChangeByteToInt64(ByteWrk_DataBlock, 0)

                IntWrk_SearchKeyErrCount = 0

                ' Each later key record is read, its pointer saved, and its block copied one slot
                ' earlier. In the example, records 6, 7 and 8 land in 5, 6 and 7, overwriting the
                ' deleted record.
                For Int64Wrk_SearchKeyCount = Int64Val_SearchKeyRecodeNo + 1 To ClsWrk_SearchRecodeInfo.Int64_EndRecodeNo

                    '指定したサーチキーレコード番号のデータを獲得
                    If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_READ, _
                                               ClsVal_FileInfo.SearchFileNo, _
                                               ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize, _
                                               Int64Wrk_SearchKeyCount, _
                                               ByteWrk_DataBlock, False, 0) = False Then
                        Exit Function

                    End If
                    'ポインタを獲得
                    Int64Wrk_NextSearchKeyRecode(IntWrk_SearchKeyRecodeCount) = ChangeByteToInt64(ByteWrk_DataBlock, 0)
                    IntWrk_SearchKeyRecodeCount = IntWrk_SearchKeyRecodeCount + 1
                    '1つ前にコピー
                    If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                               ClsVal_FileInfo.SearchFileNo, _
                                               ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize, _
                                               Int64Wrk_SearchKeyCount - 1, _
                                               ByteWrk_DataBlock, True, 0) = False Then
                        Exit Function
                    End If
                    IntWrk_SearchKeyErrCount = IntWrk_SearchKeyErrCount + 1
                Next
                '送られてきた次のデータのポインタのデータにポインタを書き込む

                Dim Int64_WorkCount As Long = 0
                ' Each saved non-zero pointer has its mirror value lowered by one, in step with
                ' its key record's move one slot earlier. A zero pointer is skipped.
                For IntWrk_SearchKeyCount As Integer = 0 To Int64Wrk_NextSearchKeyRecode.Length - 1

                    If Int64Wrk_NextSearchKeyRecode(IntWrk_SearchKeyCount) <> 0 Then

                        Int64_WorkCount = ReadSearchMirrorTable(ClsVal_FileInfo, Int64Wrk_NextSearchKeyRecode(IntWrk_SearchKeyCount))

                        Int64_WorkCount = Int64_WorkCount - 1

                        WriteSearchMirrorTable(ClsVal_FileInfo, _
                                                Int64Wrk_NextSearchKeyRecode(IntWrk_SearchKeyCount), _
                                                Int64_WorkCount)

                    End If
                Next
                ' The deleted key's pointer gets mirror value 0, after the other values have been
                ' adjusted.
                Call WriteSearchMirrorTable(ClsVal_FileInfo, Int64_WrkPoint, 0)

                ' A zero-filled buffer clears the old last slot, record 8 in the example, which
                ' now duplicates record 7.
                ReDim ByteWrk_DataBlock(ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize - 1)

                If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                           ClsVal_FileInfo.SearchFileNo, _
                                           ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize, _
                                           ClsWrk_SearchRecodeInfo.Int64_EndRecodeNo, _
                                           ByteWrk_DataBlock, True, 0) = False Then
                    Exit Function
                End If

                '2)サーチキー情報管理テーブルの処理

                'ポインターデータを書いてあるレコードをあらす。

                ClsWrk_SearchRecodeInfo.Int64_EndRecodeNo -= 1
                ' Stores the search record with its end lowered by one, so in the example its
                ' range ends at 7.
                If ReadWrite_SearchRecodeData(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                              ClsVal_FileInfo.SearchFileNoS, _
                                              Int64Val_SSearchKeyRecode, _
                                              ClsWrk_SearchRecodeInfo, True) = False Then
                    Exit Function
                End If

            End If
            Delete_SearchKeyFile = True


        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DELETE_SEARCH_KEY_FILE)

        End Try


    End Function
    ''' <summary>
    ''' データ削除モードかつ同じデータがある時に指定したポインター以降にある
    ''' 同じデータのポインターを獲得してくる
    ''' </summary>
    ''' <param name="ClsVal_FileInfo">ファイル固定情報クラス</param>
    ''' <param name="ClsVal_SearchInfo">サーチ情報クラス</param>
    ''' <param name="IntVal_SearchInfoNo">サーチ情報№</param>
    ''' <param name="Int64Ref_ReadRecodeNo">読込みサーチレコード№</param>
    ''' <param name="Int64Ref_DeleteRecodeNo">削除するレコード№を入れる為のレコード№の配列</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks>Int64Ref_DeleteRecodeNo作成と削除フラグのみを書込み</remarks>
    Private Function Delete_OneDataSearchKeyFile(ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                                 ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_INFO, _
                                                 ByVal IntVal_SearchInfoNo As Integer, _
                                                 ByRef Int64Ref_ReadRecodeNo As Long, _
                                                 ByRef Int64Ref_DeleteRecodeNo() As Long) As Boolean

        ' Follows the key records linked by Int64_AfterRecodeNo, starting at
        ' Int64Ref_ReadRecodeNo, and returns their record numbers through Int64Ref_DeleteRecodeNo.
        ' A start of 0 leaves that array untouched and returns True.
        Delete_OneDataSearchKeyFile = False

        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            Dim IntWrk_DeleteRecodeCount As Integer = 0 '削除するサーチキーのレコード数
            Dim IntWrk_DataSize As Integer = _
                ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize
            ' Each key block is a header of IntPrv_DataBlockInfo_Size bytes followed by the native
            ' data, so this is the length of the data part.
            Dim IntWrk_NativeDataSize As Integer = IntWrk_DataSize - IntPrv_DataBlockInfo_Size
            Dim ClsWrk_SearchDataInfo() As NSD_DATA_SearchDataInfo = Nothing
            '削除するサーチキーレコード№のブロックを取得する為
            Dim Int64Wrk_DeleteRecodeNo() As Long = Nothing
            ' The flag is True only for the first record of the walk, which is read from
            ' SearchFileNo. Each later link is read from SearchSubFileNo.
            Dim BlnWrk_1DataFlag As Boolean = True
            Dim IntWrk_SearchKeyFileNo As Integer = 0

            'サーチキー情報レコード№からサーチキーレコード№を獲得する為にポインタを検索していく
            Dim Int64Wrk_SearchKeyRecodeNo As Long = Int64Ref_ReadRecodeNo

            ' The walk stops at a link of 0 or when a read fails.
            Do While Int64Wrk_SearchKeyRecodeNo <> 0

                ' Record numbers and parsed blocks each grow by one slot per step with ReDim
                ' Preserve, so index i in both arrays refers to the same record.
                ReDim Preserve Int64Wrk_DeleteRecodeNo(IntWrk_DeleteRecodeCount)
                Int64Wrk_DeleteRecodeNo(IntWrk_DeleteRecodeCount) = Int64Wrk_SearchKeyRecodeNo

                Dim ByteWrk_SearchKeyBlock1() As Byte = Nothing ' データブロック管理情報を求める為DataBLock1を一時テキストにセット

                ReDim ByteWrk_SearchKeyBlock1(IntWrk_DataSize - 1)

                If BlnWrk_1DataFlag = True Then

                    'ViewBlock01にサーチキーデータの読込みモードはインサート時最後にデータだと解る為最後に読み込む

                    IntWrk_SearchKeyFileNo = CType(ClsVal_FileInfo.SearchFileNo, Integer)
                    BlnWrk_1DataFlag = False
                Else
                    'サブファイルより読込み
                    IntWrk_SearchKeyFileNo = CType(ClsVal_FileInfo.SearchSubFileNo, Integer)
                End If

                '指定したサーチキーレコード番号のデータを獲得
                If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_READ, _
                                           CType(IntWrk_SearchKeyFileNo, NSD_FILE_NO), _
                                           ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize, _
                                           Int64Wrk_SearchKeyRecodeNo, _
                                           ByteWrk_SearchKeyBlock1, True, 0) = False Then
                    Exit Do
                End If

                '獲得したサーチキーデータをサーチキー情報クラスに変換
                ReDim Preserve ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeCount)
                ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeCount) = New NSD_DATA_SearchDataInfo(0)

                ' Fills the info object from the block. Its Cls_DataRecodeInfo supplies the next
                ' link read below.
                Call ConvertReadSearchDataInfoFile(ByteWrk_SearchKeyBlock1, ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeCount), False, IntWrk_NativeDataSize)

                'データブロックをセット
                ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeCount).Byte_Data = New Byte(IntWrk_NativeDataSize - 1) {}

                ' The data part after the header is copied out, so the block can be rebuilt later
                ' with a changed header.
                Buffer.BlockCopy(ByteWrk_SearchKeyBlock1, IntPrv_DataBlockInfo_Size, ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeCount).Byte_Data, 0, ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeCount).Byte_Data.Length)

                '次のレコード№を獲得
                Int64Wrk_SearchKeyRecodeNo = ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeCount).Cls_DataRecodeInfo.Int64_AfterRecodeNo

                '　獲得したレコード№を格納する為RedemPerserve
                IntWrk_DeleteRecodeCount = IntWrk_DeleteRecodeCount + 1
            Loop

            '検索したレコード№でサーチキーレコード№を書き削除マークを付ける為に使用
            If Int64Wrk_DeleteRecodeNo IsNot Nothing Then

                'ファイル№の切換をする為使用
                BlnWrk_1DataFlag = False

                ' The output array is reallocated to one slot per walked record, replacing
                ' whatever array the caller passed in.
                ReDim Int64Ref_DeleteRecodeNo(Int64Wrk_DeleteRecodeNo.Length - 1)

                For IntWrk_DeleteRecodeNoCount As Integer = 0 To Int64Wrk_DeleteRecodeNo.Length - 1

                    'サーチキーレコード№に削除データのマークを付ける為Block作成
                    ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeNoCount).Cls_DataRecodeInfo.Int32_UseData = NSD_MASTERDATA_DELETE_STYLE.DELETE_DATA

                    'ビューブロックにデータ情報とデータブロックをセット
                    Dim ByteWrk_SearchKeyBlock2() As Byte = Nothing

                    ' The rebuilt block holds the header, now carrying DELETE_DATA in
                    ' Int32_UseData, at offset 0, followed by the saved data part starting
                    ' IntPrv_DataBlockInfo_Size bytes in.
                    ReDim ByteWrk_SearchKeyBlock2(IntWrk_DataSize - 1)

                    'ファイルに書込む為Dataの内容をByteに設定
                    Call ConvertWriteSearchDataRecodeInfo(ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeNoCount).Cls_DataRecodeInfo, ByteWrk_SearchKeyBlock2)

                    '検索キー情報のセットの内容をセット
                    Buffer.BlockCopy(ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeNoCount).Byte_Data, 0, ByteWrk_SearchKeyBlock2, IntPrv_DataBlockInfo_Size, ClsWrk_SearchDataInfo(IntWrk_DeleteRecodeNoCount).Byte_Data.Length)

                    If BlnWrk_1DataFlag = True Then

                        'ViewBlock01にデータブロック1の読込みモードOneDataSearchKeyWriteの時はサブファイルと解る為
                        IntWrk_SearchKeyFileNo = CType(ClsVal_FileInfo.SearchFileNo, Integer)
                        BlnWrk_1DataFlag = False
                    Else
                        'サブファイルより読込み
                        IntWrk_SearchKeyFileNo = CType(ClsVal_FileInfo.SearchSubFileNo, Integer)
                    End If

                    '指定したサーチキーレコード番号のデータの中にデータが有った場合同じデータがある場合
                    If ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_READ, _
                                               CType(IntWrk_SearchKeyFileNo, NSD_FILE_NO), _
                                               ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize, _
                                               Int64Wrk_DeleteRecodeNo(IntWrk_DeleteRecodeNoCount), _
                                               ByteWrk_SearchKeyBlock2, True, 0) = False Then
                        Exit Function
                    End If

                    '　削除するサーチキーレコード№をInt64Ref_DeleteRecodeNoへセット
                    Int64Ref_DeleteRecodeNo(IntWrk_DeleteRecodeNoCount) = Int64Wrk_DeleteRecodeNo(IntWrk_DeleteRecodeNoCount)

                Next

            End If


            Delete_OneDataSearchKeyFile = True

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_DELETE_ONE_DATA_SEARCH_KEY_FILE)

        End Try

    End Function
    ''' <summary>
    ''' サーチキーの内容をサーチキーファイルへ追加する
    ''' </summary>
    ''' <param name="ClsVal_SearchArg">サーチ情報</param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Private Function AddOneSearchKey(ByVal ClsVal_SearchArg As NSD_SEARCH_ARGUMENT_INFO) As Boolean

        ' Stays False when no insert position is found, and in that case the updated management
        ' info is not written back.
        AddOneSearchKey = False

        '各設定の初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            '検索管理情報の取得(ファイルより)
            ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_READ, _
                                       ClsVal_SearchArg.FileInfo.SearchManagementFileNo, _
                                       CType(ClsVal_SearchArg.SearchInfoNo + 1, NSD_FILE_MANAGEMENT_RECODE_INFO), _
                                       ClsPrv_Management_SearchFile)

            ' Search info index N uses management record N + 1. That record is loaded into the
            ' shared field and SearchKeyInsertPointer reads and updates it. Only a non-zero
            ' position causes the field to be written back to the same record.
            If SearchKeyInsertPointer(ClsVal_SearchArg) <> 0 Then
                ReadWrite_SearchManagement(NSD_FILE_READ_WRITE.FILE_WRITE, _
                                           ClsVal_SearchArg.FileInfo.SearchManagementFileNo, _
                                           CType(ClsVal_SearchArg.SearchInfoNo + 1, NSD_FILE_MANAGEMENT_RECODE_INFO), _
                                           ClsPrv_Management_SearchFile)
                AddOneSearchKey = True
            End If

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_ADD_ONE_SEARCH_KEY)
        End Try


    End Function
    ''' <summary>
    ''' サーチキーがどのサーチレジスト位置に設定するか求める
    ''' </summary>
    ''' <param name="ClsVal_SearchArg">サーチ情報</param>
    ''' <returns>返却データ 戻り終了位置に対する№</returns>
    ''' <remarks></remarks>
    Private Function SearchKeyInsertPointer(ByVal ClsVal_SearchArg As NSD_SEARCH_ARGUMENT_INFO) As Long
        ' Nothing assigns 0 to a Long. AddOneSearchKey treats 0 as no insert position, and 0 is
        ' also returned when an exception is caught.
        SearchKeyInsertPointer = Nothing
        '各設定の初期化
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim ClsWrk_SearchRecodeInfo As New NSD_DATA_SearchRecodeInfo

            Dim BlnWrk_NativeData As Boolean = False

            ' Runs at most twice. A retry happens only after both counts are reset to 0, and the
            ' second pass then takes the first-data path, which never asks for another retry.
            Do
                BlnWrk_NativeData = False
                With ClsPrv_Management_SearchFile
                    ' With no stored entries the key becomes the first data. Otherwise the search
                    ' record to insert into is located first.
                    If .Int64_NativeDataCount = 0 Then
                        '1つもサーチレコードがない場合
                        SearchKeyInsertPointer = SearchKeyInsertPointer_FirstData(ClsVal_SearchArg)
                    Else
                        Dim Int64Wrk_Search As Long
                        Int64Wrk_Search = GetSearchRecodeInsertPointer(ClsVal_SearchArg, ClsWrk_SearchRecodeInfo)

                        ' A result of 0 means the located record no longer exists. The counts are
                        ' zeroed in the shared field, and the key is inserted as first data on the
                        ' next pass.
                        If Int64Wrk_Search = 0 Then
                            '指定されたデータのレコードがなくなっています。
                            BlnWrk_NativeData = True
                            ' 現在のレコード数を0としてやり直し
                            ClsPrv_Management_SearchFile.Int64_NativeDataCount = 0 '初期化
                            ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount = 0
                            ' Continue Do skips the count increment at the end of the pass and
                            ' goes to the loop test, which sees the retry flag set.
                            Continue Do
                        End If

                        ' The last-block path runs when the located search record is the last one
                        ' counted in the management info. With count 4, located record 4 chooses
                        ' LastBlock and located record 2 chooses Middle.
                        If ClsPrv_Management_SearchFile.Int64_SearchManagementRecodeCount = Int64Wrk_Search Then
                            SearchKeyInsertPointer = SearchKeyInsertPointer_LastBlock(ClsVal_SearchArg, Int64Wrk_Search, ClsWrk_SearchRecodeInfo)
                        Else
                            SearchKeyInsertPointer = SearchKeyInsertPointer_Middle(ClsVal_SearchArg, Int64Wrk_Search, ClsWrk_SearchRecodeInfo)
                        End If
                    End If
                    ' One more entry is counted in the shared field after any insert path, even
                    ' one that returned 0. The field reaches the file only when AddOneSearchKey
                    ' sees a non-zero result.
                    .Int64_NativeDataCount += 1
                End With
            Loop While BlnWrk_NativeData

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCHKEY_INSERT_POINTER)

        End Try

    End Function
End Class
