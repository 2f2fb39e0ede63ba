' Reads and writes search-key data for NSDDataFile: fixed-size blocks that chain across records,
' small index records holding a start and an end record number, and tagged key strings decoded
' into typed objects. The chain readers take a head block from the main search file or from a
' caller's buffer. They then follow each block's after-record number through the sub-file,
' decoding the header, filtering by the use-data flag and checking that every block carries the
' head's ID. File access here goes through the per-file-number streams in ClsPrv_FileStream, which
' are opened on demand, positioned at (record number − 1) × record size, and closed afterwards or
' kept open as IntPrv_EachTimeFileOpenClose dictates. Each method first resets the shared error
' number to success and signals failure by returning False, usually after SetErrorNo records a
' specific code, so a nested call overwrites whatever its caller set before.
Option Explicit On
Imports System.Text
Imports System.IO

Partial Public Class NSDDataFile
    Implements IDisposable

#Region "プライベート変数定義"

    '---------------------------------------------------------------------------
    '   プライベート変数定義
    '---------------------------------------------------------------------------

#End Region

#Region "整数型プロパティ定義変数"

    '---------------------------------------------------------------------------
    '   整数型プロパティ定義変数
    '---------------------------------------------------------------------------
    ''' <summary>検索キーデータブロック情報のサイズ</summary>

    ''' <summary>構造体の流し込み時リトライ回数</summary>

#End Region

#Region "列挙型プロパティ定義変数"

    '---------------------------------------------------------------------------
    '   列挙型プロパティ定義変数
    '---------------------------------------------------------------------------
    ''' <summary>都度ファイルオープンクローズスイッチ</summary>

#End Region

#Region "整数型変数定義"

    '---------------------------------------------------------------------------
    '   整数型変数定義
    '---------------------------------------------------------------------------
    ''' <summary>検索レコード情報のレコードサイズ</summary>

#End Region

#Region "テーブルデータファイル定義部"

    '---------------------------------------------------------------------------
    '   テーブルデータファイル定義部
    '---------------------------------------------------------------------------

    ' 検索キーオブジェクトに閲覧型(DateTime Localタイプ)を埋め込む
    Private Function Set_SearchKeyObject(ByRef ClsRef_SearchKeyInfo As NSD_DATA_SearchKeyInfo, _
                                         ByVal ClsVal_SearchInfo As NSD_SEARCH_DATA_INFO _
                                        ) As Boolean
        ' Turns the tagged key strings of ClsRef_SearchKeyInfo into typed object arrays, with one
        ' element per "<0>…</0>" item, each converted to the type at the same position in
        ' ClsVal_SearchInfo.ItemType. The result stays False unless both passes finish; any
        ' exception escaping the passes sets ERR_SET_SEARCH_KEY_OBJECT instead.
        Set_SearchKeyObject = False

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim WW_StrSrcData As String
            Dim WW_StrAryData() As String
            Dim WW_Str As String

            Dim i As Integer
            Dim ii As Integer
            Dim WW_ItemNo As Integer
            Dim WW_Obj() As Object

            ' Pass 0 decodes the display string into Obj_DispData and pass 1 decodes the stored
            ' string into Obj_Data; both are matched by position against the same ItemType list.
            For i = 0 To 1
                Select Case i
                    Case 0
                        WW_StrSrcData = ClsRef_SearchKeyInfo.Str_DispData
                    Case 1
                        WW_StrSrcData = ClsRef_SearchKeyInfo.Str_Data
                    Case Else
                End Select

                ' 初期セット
                WW_Obj = Nothing

                '-----------------------------------------------------
                '   </0>で分割する
                '-----------------------------------------------------
                WW_StrAryData = NSDSplitAndDivisionData(WW_StrSrcData, "</0>")
                ' A Nothing result, from an empty string or from one with no closing tag, leaves
                ' WW_Obj as Nothing, and that Nothing is what gets stored for this pass.
                If WW_StrAryData IsNot Nothing Then
                    ' Item numbers restart at zero on each pass and advance only for accepted
                    ' pieces.
                    WW_ItemNo = 0
                    For ii = 0 To WW_StrAryData.Length - 1
                        ' A piece carries any text that preceded its opening tag; if anything
                        ' comes before "<0>", the whole piece, item included, is skipped and uses
                        ' no item number. Every piece ends with "</0>", so it is at least four
                        ' characters long and the three-character prefix test stays within it.
                        If Not String.IsNullOrEmpty(WW_StrAryData(ii)) Then
                            ' データ格納場所に達している場合
                            If WW_StrAryData(ii).Substring(0, 3) = "<0>" AndAlso _
                               WW_StrAryData(ii).Substring(WW_StrAryData(ii).Length - 4) = "</0>" Then

                                ' オブジェクト追加
                                ReDim Preserve WW_Obj(WW_ItemNo)

                                ' データ部分を退避
                                WW_Str = WW_StrAryData(ii).Substring(3, WW_StrAryData(ii).Length - 7)
                                ' The type is looked up by position: for "<0>12</0><0>1</0>", item
                                ' 0 uses ItemType(0) and item 1 uses ItemType(1). Type names are
                                ' compared in upper case, so Date, DateTime and Boolean select the
                                ' special branches.
                                Select Case ClsVal_SearchInfo.ItemType(WW_ItemNo).Name.ToUpper
                                    Case "DATE", "DATETIME"
                                        If Not String.IsNullOrEmpty(WW_Str) Then
                                            ' A value whose first field has six digits before the
                                            ' separator, followed by a time, loses its first two
                                            ' characters, leaving a four-digit first field that
                                            ' IsDate can parse. The pattern is not anchored, so it
                                            ' may match anywhere in the string, but the cut is
                                            ' always at the start.
                                            If System.Text.RegularExpressions.Regex.IsMatch(WW_Str, "\d\d\d\d\d\d[/-]\d\d[/-]\d\d[ ]\d\d[:]\d\d[:]\d\d") Then
                                                WW_Str = WW_Str.Substring(2)
                                            End If
                                        End If
                                        If WW_Str IsNot Nothing Then
                                            ' An all-zero date with slash separators becomes
                                            ' Nothing, and Exit Select skips the IsDate check.
                                            If WW_Str.StartsWith("0000/00/00") OrElse WW_Str.StartsWith("0000/00/00 00:00:00") Then
                                                WW_Str = Nothing
                                                Exit Select
                                            End If
                                        End If
                                        ' IsDate is False for an empty or Nothing string and for
                                        ' text that does not parse as a date, so such items end up
                                        ' as Nothing instead of reaching ChangeType.
                                        If Not IsDate(WW_Str) Then
                                            WW_Str = Nothing
                                        End If
                                    Case "BOOLEAN"
                                        ' CBool2 is given False as its second argument; its result
                                        ' is stored back in WW_Str as a string, which ChangeType
                                        ' later converts to the item's type.
                                        WW_Str = CBool2(WW_Str, False)
                                    Case Else
                                End Select

                                ' Nothing, from a rejected date, is stored explicitly; an empty
                                ' string, which only types outside the date branch can still carry
                                ' here, also leaves the new slot at its default Nothing.
                                If WW_Str Is Nothing Then
                                    WW_Obj(WW_ItemNo) = Nothing
                                Else
                                    ' 文字列が格納されている時
                                    If Not String.IsNullOrEmpty(WW_Str) Then
                                        Try
                                            ' If the text cannot be converted, for example "abc"
                                            ' for Int32, the exception is swallowed and the slot
                                            ' stays Nothing, so one bad item neither fails the
                                            ' call nor shifts later items.
                                            WW_Obj(WW_ItemNo) = Convert.ChangeType(WW_Str, ClsVal_SearchInfo.ItemType(WW_ItemNo))
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If

                                ' The counter advances for every accepted piece, including pieces
                                ' that ended up Nothing, which keeps later items aligned with
                                ' their types.
                                WW_ItemNo = WW_ItemNo + 1
                            End If
                        End If
                    Next
                End If

                ' オブジェクトの格納
                Select Case i
                    Case 0
                        ' Obj_DispData is assigned before pass 1 runs, so an exception in pass 1
                        ' leaves the display objects updated while Obj_Data keeps its previous
                        ' value.
                        ClsRef_SearchKeyInfo.Obj_DispData = WW_Obj
                    Case 1
                        ClsRef_SearchKeyInfo.Obj_Data = WW_Obj
                    Case Else
                End Select
            Next

            ' 検索キーオブジェクトセット終了
            Set_SearchKeyObject = True
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SET_SEARCH_KEY_OBJECT)
        Finally
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '   機能：　指定した文字列を区切り文字で分割し、配列で返す
    ' 　備考：　
    '   引数：　文字列
    '           区切り文字(string)
    '   戻値：　分割結果配列(string)
    '-------------------------------------------------------------------------------
    Private Function NSDSplitAndDivisionData(ByVal StrVal_Source As String, ByVal StrVal_Division As String _
                                     ) As String()
        ' Stays Nothing unless at least one delimiter is found; callers test for Nothing, not for
        ' an empty array.
        Dim StrRef_Result() As String = Nothing

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim i As Integer
            Dim ii As Integer
            Dim WW_Str As String

            If Not String.IsNullOrEmpty(StrVal_Source) AndAlso _
               Not String.IsNullOrEmpty(StrVal_Division) Then
                i = 0
                WW_Str = StrVal_Source
                Do
                    ii = WW_Str.IndexOf(StrVal_Division)
                    If ii = -1 Then Exit Do
                    ReDim Preserve StrRef_Result(i)
                    ' Each piece keeps its delimiter and any text before it. For
                    ' "<0>a</0>x<0>b</0>y" split on "</0>", the result is {"<0>a</0>",
                    ' "x<0>b</0>"}, and the trailing "y" is dropped because no delimiter follows
                    ' it.
                    StrRef_Result(i) = WW_Str.Substring(0, ii + StrVal_Division.Length)
                    WW_Str = WW_Str.Substring(ii + StrVal_Division.Length)
                    i = i + 1
                Loop
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_NSD_SPLIT)
        Finally
        End Try
        Return StrRef_Result
    End Function

#End Region

#Region "テーブルデータファイル処理メソッド定義"

    ' １つのデータファイルの検索キーを読み込む
    Private Function Read_SearchKeyOneDataFile(ByRef ClsRef_ReadData() As NSD_DATA_SearchDataInfo, _
                                               ByVal ClsVal_FileInfo As NSD_DataFileInfo, _
                                               ByVal IntVal_SearchInfoNo As Integer, _
                                               ByRef Int64Ref_ReadRecodeNo As Int64, _
                                               Optional ByVal IntVal_ReadStyle As NSD_MASTER_READ_STYLE = NSD_MASTER_READ_STYLE.ALL, _
                                               Optional ByVal Int32Val_DeleteStyle As NSD_MASTERDATA_DELETE_STYLE = NSD_MASTERDATA_DELETE_STYLE.OK_DATA _
                                              ) As Boolean
        ' Reads one search-key entry by following its block chain from Int64Ref_ReadRecodeNo,
        ' taking the head from SearchFileNo and the rest from SearchSubFileNo. It returns True,
        ' with the blocks in chain order, only when a block's after-record number is 0, or when
        ' the start number is already 0, which yields True with no data. A read failure, a
        ' filtered-out block or a broken chain returns False with ClsRef_ReadData set to Nothing.
        Read_SearchKeyOneDataFile = False

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim i As Integer
            Dim IntReadOneBlockDataSize As Integer

            i = 0
            ' Each block is a header of IntPrv_SearchDataBlockInfo_Size bytes followed by this
            ' many payload bytes.
            IntReadOneBlockDataSize = ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize - IntPrv_SearchDataBlockInfo_Size

            ' 戻り配列領域の初期セット
            ClsRef_ReadData = Nothing

            ' データファイル読み込み
            Dim ClsDataInfo() As NSD_DATA_SearchDataInfo = Nothing

            Dim BlnFirstRead As Boolean = True
            Dim BlnContinue As Boolean = True
            Dim Int64FirstSourceRecodeDataUniqueNo As Int64 = 0
            ' The chain is walked in a local copy; the ByRef start number is only read and comes
            ' back unchanged.
            Dim Int64ReadRecodeNo As Int64 = Int64Ref_ReadRecodeNo

            ' Each pass reads one block. The loop leaves through Exit Do or GoTo, and only the
            ' end-of-chain exit clears BlnContinue, which is the sole success signal checked after
            ' the label.
            Do
                ' レコード番号が０の場合、最後のレコードを読んだことになるので処理を終了する
                If Int64ReadRecodeNo = 0 Then
                    BlnContinue = False
                    Exit Do
                End If

                Dim ByteData() As Byte
                Dim IntFileNo As NSD_FILE_NO

                ' 読み込み領域のサイズ再定義
                ReDim ByteData(ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize - 1)

                ' ファイル番号セット
                If BlnFirstRead Then
                    ' Only the head block lives in the main search file; every continuation record
                    ' number refers to the sub-file.
                    IntFileNo = ClsVal_FileInfo.SearchFileNo
                Else
                    IntFileNo = ClsVal_FileInfo.SearchSubFileNo
                End If

                ' レコードデータの読み込み
                If Not ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_READ, _
                                               IntFileNo, _
                                               ClsVal_FileInfo.SearchInfo(IntVal_SearchInfoNo).SearchKeyOneDataBlockSize, _
                                               Int64ReadRecodeNo, _
                                               ByteData) Then
                    ' A False from the reader, including for MASTER or TEMP file numbers that it
                    ' does not read, ends the walk with BlnContinue still True, so this method
                    ' returns False.
                    Exit Do
                End If

                ' データの格納場所を１つ増やし、読み込んでいる検索キーデータをセット
                ReDim Preserve ClsDataInfo(i)
                ClsDataInfo(i) = New NSD_DATA_SearchDataInfo(0)
                ' Only the header fields are decoded here, since False is passed for all data; the
                ' payload is copied below, after the read-style filter has accepted the block.
                ConvertReadSearchDataInfoFile(ByteData, _
                                              ClsDataInfo(i), _
                                              False, _
                                              IntReadOneBlockDataSize)

                ' 読み込みスタイルによる特殊処理
                Select Case IntVal_ReadStyle
                    Case NSD_MASTER_READ_STYLE.OK_ONLY
                        ' The filter is applied to every block in the chain, and one non-matching
                        ' block abandons the whole entry. GoTo leaves the loop with BlnContinue
                        ' True, so the method returns False and the error number is left at the
                        ' success value set by the decoder. ALL and unknown styles accept every
                        ' block.
                        If ClsDataInfo(i).Cls_DataRecodeInfo.Int32_UseData <> NSD_MASTERDATA_DELETE_STYLE.OK_DATA Then GoTo BreakPoint
                    Case NSD_MASTER_READ_STYLE.DELETE_ONLY
                        If ClsDataInfo(i).Cls_DataRecodeInfo.Int32_UseData <> NSD_MASTERDATA_DELETE_STYLE.DELETE_DATA Then GoTo BreakPoint
                    Case NSD_MASTER_READ_STYLE.NOT_OK
                        If ClsDataInfo(i).Cls_DataRecodeInfo.Int32_UseData = NSD_MASTERDATA_DELETE_STYLE.OK_DATA Then GoTo BreakPoint
                    Case NSD_MASTER_READ_STYLE.NOT_DELETE
                        If ClsDataInfo(i).Cls_DataRecodeInfo.Int32_UseData = NSD_MASTERDATA_DELETE_STYLE.DELETE_DATA Then GoTo BreakPoint
                    Case NSD_MASTER_READ_STYLE.ALL
                    Case Else
                End Select

                ' データ（パディング後）の格納
                ReDim ClsDataInfo(i).Byte_Data(IntReadOneBlockDataSize - 1)
                ' Copies the bytes after the header into Byte_Data; for a 256-byte block with a
                ' 64-byte header, bytes 64–255 become Byte_Data(0–191).
                Buffer.BlockCopy(ByteData, _
                                 IntPrv_SearchDataBlockInfo_Size, _
                                 ClsDataInfo(i).Byte_Data, _
                                 0, _
                                 ClsDataInfo(i).Byte_Data.Length)

                ' 複数レコードに及ぶ場合の切り替え
                If BlnFirstRead Then
                    With ClsDataInfo(i).Cls_DataRecodeInfo
                        ' The first block must be a chain head, with no previous record; otherwise
                        ' ERR_SEARCH_ILLEGAL_DATA is set and the method returns False.
                        If .Int64_BeforeRecodeNo <> 0 Then
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_ILLEGAL_DATA)
                            Exit Do
                        End If
                        Int64FirstSourceRecodeDataUniqueNo = .Int64_ID
                    End With
                Else
                    ' Every continuation block must carry the head's ID, so a link pointing into
                    ' another entry's chain is reported as ERR_SEARCH_ILLEGAL_DATA_ID and is not
                    ' merged.
                    If ClsDataInfo(i).Cls_DataRecodeInfo.Int64_ID <> Int64FirstSourceRecodeDataUniqueNo Then
                        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_ILLEGAL_DATA_ID)
                        Exit Do
                    End If
                End If

                ' 処理コントロール変数の設定
                BlnFirstRead = False
                ' Follows the link to the next block; an after-record number of 0 marks the last
                ' block and ends the loop successfully on the next pass.
                Int64ReadRecodeNo = ClsDataInfo(i).Cls_DataRecodeInfo.Int64_AfterRecodeNo
                i = i + 1
            Loop
BreakPoint:

            ' 読み込みデータの格納
            If Not BlnContinue Then
                ' The array holds the blocks in chain order, head first; it is Nothing when the
                ' start record number was 0.
                ClsRef_ReadData = ClsDataInfo
                Read_SearchKeyOneDataFile = True
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_SEARCH_KEY_ONE_DATA_FILE)
        Finally
        End Try
    End Function

    ' １つのデータファイルの検索キーを取得する
    Private Function Get_SearchKeyOneDataFile(ByRef ClsRef_ReadData() As NSD_DATA_SearchDataInfo, _
                                              ByVal ClsVal_SearchArg As NSD_SEARCH_ARGUMENT_INFO, _
                                              ByVal ByteVal_Data() As Byte, _
                                              ByVal IntVal_Offset As Integer, _
                                              Optional ByVal IntVal_ReadStyle As NSD_MASTER_READ_STYLE = NSD_MASTER_READ_STYLE.ALL, _
                                              Optional ByVal Int32Val_DeleteStyle As NSD_MASTERDATA_DELETE_STYLE = NSD_MASTERDATA_DELETE_STYLE.OK_DATA _
                                             ) As Boolean
        ' Performs the same chain walk as Read_SearchKeyOneDataFile, except that the head block is
        ' taken from ByteVal_Data at IntVal_Offset instead of being read by record number. The
        ' file and search-info index come from ClsVal_SearchArg. Success, filtering and failure
        ' behave the same way, with ERR_GET_SEARCH_KEY_ONE_DATA_FILE set on an exception.
        Get_SearchKeyOneDataFile = False

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim i As Integer
            Dim IntOneDataSize As Integer

            i = 0
            IntOneDataSize = ClsVal_SearchArg.FileInfo.SearchInfo(ClsVal_SearchArg.SearchInfoNo).SearchKeyOneDataBlockSize - IntPrv_SearchDataBlockInfo_Size

            ' 戻り配列領域の初期セット
            ClsRef_ReadData = Nothing

            ' データファイル読み込み
            Dim ClsDataInfo() As NSD_DATA_SearchDataInfo = Nothing
            Dim BlnFirstRead As Boolean = True
            Dim BlnContinue As Boolean = True
            Dim Int64FirstSearchDataUniqueNo As Int64 = 0
            Dim Int64ReadDataUniqueNo As Int64 = 0

            ' The end test is skipped on the first pass because the head comes from the buffer, so
            ' the initial 0 in Int64ReadDataUniqueNo does not mean end of chain.
            Do
                ' 先頭読み以外で読み込みレコード番号が０の場合、
                ' 最後のレコードを読んだことになるので処理を終了する
                If Not BlnFirstRead AndAlso Int64ReadDataUniqueNo = 0 Then
                    BlnContinue = False
                    Exit Do
                End If

                ' 読み込み領域のサイズ再定義
                Dim ByteData() As Byte = Nothing

                ' 先頭読み込み又は継続読み込み
                ReDim ByteData(ClsVal_SearchArg.FileInfo.SearchInfo(ClsVal_SearchArg.SearchInfoNo).SearchKeyOneDataBlockSize - 1)
                If BlnFirstRead Then
                    ' ByteVal_Data must hold at least IntVal_Offset plus one block size in bytes.
                    ' For an offset of 512 and 256-byte blocks that is 768 bytes; a shorter buffer
                    ' makes BlockCopy throw, and the method fails with its exception error.
                    Buffer.BlockCopy(ByteVal_Data, IntVal_Offset, ByteData, 0, ByteData.Length)
                Else
                    ' Continuation blocks always come from the sub-file, addressed by the
                    ' after-record number of the previous block.
                    If Not ReadWrite_SearchKeyData(NSD_FILE_READ_WRITE.FILE_READ, _
                                                    ClsVal_SearchArg.FileInfo.SearchSubFileNo, _
                                                    ClsVal_SearchArg.FileInfo.SearchInfo(ClsVal_SearchArg.SearchInfoNo).SearchKeyOneDataBlockSize, _
                                                    Int64ReadDataUniqueNo, _
                                                    ByteData) Then
                        Exit Do
                    End If
                End If

                ' データの格納場所を１つ増やし、読み込んでいる検索キーデータをセット
                ReDim Preserve ClsDataInfo(i)
                ClsDataInfo(i) = New NSD_DATA_SearchDataInfo(0)
                ConvertReadSearchDataInfoFile(ByteData, _
                                              ClsDataInfo(i), _
                                              False, _
                                              IntOneDataSize)

                ' 読み込みスタイルによる特殊処理
                Select Case IntVal_ReadStyle
                    Case NSD_MASTER_READ_STYLE.OK_ONLY
                        If ClsDataInfo(i).Cls_DataRecodeInfo.Int32_UseData <> NSD_MASTERDATA_DELETE_STYLE.OK_DATA Then GoTo BreakPoint
                    Case NSD_MASTER_READ_STYLE.DELETE_ONLY
                        If ClsDataInfo(i).Cls_DataRecodeInfo.Int32_UseData <> NSD_MASTERDATA_DELETE_STYLE.DELETE_DATA Then GoTo BreakPoint
                    Case NSD_MASTER_READ_STYLE.NOT_OK
                        If ClsDataInfo(i).Cls_DataRecodeInfo.Int32_UseData = NSD_MASTERDATA_DELETE_STYLE.OK_DATA Then GoTo BreakPoint
                    Case NSD_MASTER_READ_STYLE.NOT_DELETE
                        If ClsDataInfo(i).Cls_DataRecodeInfo.Int32_UseData = NSD_MASTERDATA_DELETE_STYLE.DELETE_DATA Then GoTo BreakPoint
                    Case NSD_MASTER_READ_STYLE.ALL
                    Case Else
                End Select

                ' データ（パディング後）の格納
                ReDim ClsDataInfo(i).Byte_Data(IntOneDataSize - 1)
                Buffer.BlockCopy(ByteData, _
                                 IntPrv_SearchDataBlockInfo_Size, _
                                 ClsDataInfo(i).Byte_Data, _
                                 0, _
                                 ClsDataInfo(i).Byte_Data.Length)

                ' 複数レコードに及ぶ場合の切り替え
                If BlnFirstRead Then
                    With ClsDataInfo(i).Cls_DataRecodeInfo
                        If .Int64_BeforeRecodeNo <> 0 Then
                            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_ILLEGAL_DATA)
                            Exit Do
                        End If
                        Int64FirstSearchDataUniqueNo = .Int64_ID
                    End With
                Else
                    ' The head's ID, taken from the caller's buffer, is the reference value that
                    ' every later block must match.
                    If ClsDataInfo(i).Cls_DataRecodeInfo.Int64_ID <> Int64FirstSearchDataUniqueNo Then
                        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SEARCH_ILLEGAL_DATA_ID)
                        Exit Do
                    End If
                End If

                ' 処理コントロール変数の設定
                BlnFirstRead = False
                Int64ReadDataUniqueNo = ClsDataInfo(i).Cls_DataRecodeInfo.Int64_AfterRecodeNo
                i = i + 1
            Loop
BreakPoint:

            ' 読み込みデータの格納
            If Not BlnContinue Then
                ClsRef_ReadData = ClsDataInfo
                Get_SearchKeyOneDataFile = True
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_GET_SEARCH_KEY_ONE_DATA_FILE)
        Finally
        End Try
    End Function

    ' 読み込んだ検索キー情報をデータ情報群に変換する
    Private Function ConvertReadSearchDataInfoFile(ByVal ByteVal_Data() As Byte, _
                                                   ByRef ClsRef_SearchDataInfo As NSD_DATA_SearchDataInfo, _
                                                   ByVal BlnVal_AllData As Boolean, _
                                                   ByVal IntVal_ReadOneBlockDataSize As Integer _
                                                  ) As Boolean
        ' Decodes the fixed header of one search-key block into Cls_DataRecodeInfo and, when
        ' BlnVal_AllData is True, also copies the payload that follows it into Byte_Data.
        ' Read_SearchKeyOneDataFile and Get_SearchKeyOneDataFile pass False and copy the payload
        ' themselves after filtering.
        ConvertReadSearchDataInfoFile = False

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim i As Integer

            ' データ記録情報設定
            i = IntPrv_StructureToPtrRetryCount
            ' Decoding is attempted up to IntPrv_StructureToPtrRetryCount times: success sets i to
            ' 0, and each exception decrements it. The body runs at least once even when the count
            ' is 0 or less. If every attempt fails, the method returns False, but the error number
            ' stays at success because the inner Catch absorbs the exception.
            Do
                Try
                    With ClsRef_SearchDataInfo.Cls_DataRecodeInfo
                        ' Header layout, in BitConverter's byte order for this machine: offset 0
                        ' source record number, 8 ID, 16 previous record and 24 next record (all
                        ' Int64), then 32 total data size, 36 this block's data size and 40
                        ' use-data flag (Int32). At least 44 bytes are therefore read.
                        .Int64_SourceRecodeNo = BitConverter.ToInt64(ByteVal_Data, 0)
                        .Int64_ID = BitConverter.ToInt64(ByteVal_Data, 8)
                        .Int64_BeforeRecodeNo = BitConverter.ToInt64(ByteVal_Data, 16)
                        .Int64_AfterRecodeNo = BitConverter.ToInt64(ByteVal_Data, 24)
                        .Int32_AllDataSize = BitConverter.ToInt32(ByteVal_Data, 32)
                        .Int32_MyDataSize = BitConverter.ToInt32(ByteVal_Data, 36)
                        .Int32_UseData = BitConverter.ToInt32(ByteVal_Data, 40)
                    End With

                    ' データ（パディング後）の格納
                    If BlnVal_AllData Then
                        ' The payload starts at IntPrv_SearchDataBlockInfo_Size and is
                        ' IntVal_ReadOneBlockDataSize bytes long; the source array must reach that
                        ' far, or BlockCopy throws and the attempt is retried.
                        ReDim ClsRef_SearchDataInfo.Byte_Data(IntVal_ReadOneBlockDataSize - 1)
                        Buffer.BlockCopy(ByteVal_Data, _
                                         IntPrv_SearchDataBlockInfo_Size, _
                                         ClsRef_SearchDataInfo.Byte_Data, _
                                         0, _
                                         ClsRef_SearchDataInfo.Byte_Data.Length)
                    End If

                    i = 0
                    ConvertReadSearchDataInfoFile = True
                Catch ex As Exception
                    i = i - 1
                End Try
            Loop While i > 0

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_READ_SEARCH_DATA_INFO_FILE)
        Finally

        End Try

    End Function

    ' データレコードの読み書き
    Public Function ReadWrite_SearchKeyData(ByVal IntVal_ReadWrite As NSD_FILE_READ_WRITE, _
                                            ByVal IntVal_FileNo As NSD_FILE_NO, _
                                            ByVal IntVal_OneDataBlockSize As Integer, _
                                            ByVal Int64Val_RecodeNo As Int64, _
                                            ByRef ByteRef_Data() As Byte, _
                                            Optional ByVal BlnVal_ServerFile As Boolean = True, _
                                            Optional ByVal Int32_ReadDataSize As Integer = 0 _
                                           ) As Boolean
        ' Reads or writes one block at 1-based record Int64Val_RecodeNo of the stream for
        ' IntVal_FileNo, opening the stream first when none is held. Returns True once the seek
        ' and transfer finish. A file number of 0 or less, MASTER, TEMP, or a failed open returns
        ' False without this method setting an error code, while an exception sets
        ' ERR_READ_WRITE_SEARCH_KEY_DATA.
        ReadWrite_SearchKeyData = False

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' 操作するファイルストリームの番号
        Dim IntLockObjectID As NSD_FILE_NO = IntVal_FileNo

        ' 読み書き処理
        Try
            ' ファイル番号が「０」以外
            If IntVal_FileNo > 0 Then
                Dim Int64SeekPointer As Int64

                ' MASTER and TEMP are excluded from this path: no stream is opened or read, and
                ' the result stays False.
                Select Case IntVal_FileNo
                    Case NSD_FILE_NO.MASTER, NSD_FILE_NO.TEMP
                    Case Else
                        ' ファイルオープンの処理(もしオープンがされていない場合）
                        If ClsPrv_FileStream(IntLockObjectID) IsNot Nothing OrElse _
                           OpenFile_DataFile(IntLockObjectID) Then
                            ' Record numbers start at 1, so record 3 with 256-byte blocks seeks to
                            ' byte 512.
                            Int64SeekPointer = (Int64Val_RecodeNo - 1) * IntVal_OneDataBlockSize
                            ClsPrv_FileStream(IntLockObjectID).Seek(Int64SeekPointer, SeekOrigin.Begin)
                            Select Case IntVal_ReadWrite
                                Case NSD_FILE_READ_WRITE.FILE_READ
                                    ' 読み込み
                                    If Int32_ReadDataSize = 0 Then
                                        ' On reads the caller's array is replaced, sized to the
                                        ' full block, or to Int32_ReadDataSize when that is
                                        ' non-zero, so a caller can read only the leading part of
                                        ' a record.
                                        ReDim ByteRef_Data(IntVal_OneDataBlockSize - 1)
                                    Else
                                        ReDim ByteRef_Data(Int32_ReadDataSize - 1)
                                    End If
                                    ' The count returned by Read is not used, so any bytes beyond
                                    ' the end of the file stay zero in the new array.
                                    ClsPrv_FileStream(IntLockObjectID).Read(ByteRef_Data, 0, ByteRef_Data.Length)
                                Case NSD_FILE_READ_WRITE.FILE_WRITE
                                    ' 書き込み
                                    ClsPrv_FileStream(IntLockObjectID).Write(ByteRef_Data, 0, ByteRef_Data.Length)
                                    ' Every byte of ByteRef_Data is written from the record
                                    ' position and flushed at once, so the array's length decides
                                    ' how much is overwritten; a buffer longer than one block
                                    ' continues into the following records.
                                    ClsPrv_FileStream(IntLockObjectID).Flush()
                                Case Else
                            End Select
                            ReadWrite_SearchKeyData = True
                        End If
                End Select
            End If

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_SEARCH_KEY_DATA)
        Finally
            ' ファイルのクローズ
            Dim BlnFileClose As Boolean = False
            ' Closing depends on the shared setting: NOT_CLIENT_CLOSE closes only when
            ' BlnVal_ServerFile is True, OPEN_CLOSE always closes, and any other value keeps the
            ' stream open for the next call. Because this runs in Finally, it also applies after
            ' exceptions and to MASTER and TEMP numbers.
            Select Case IntPrv_EachTimeFileOpenClose
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_CLIENT_CLOSE
                    BlnFileClose = BlnVal_ServerFile
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.OPEN_CLOSE
                    BlnFileClose = True
                Case Else
            End Select

            ' A closed stream's slot is set to Nothing so that the next access reopens it through
            ' OpenFile_DataFile.
            If BlnFileClose AndAlso IntLockObjectID > 0 AndAlso _
               ClsPrv_FileStream(IntLockObjectID) IsNot Nothing Then
                ClsPrv_FileStream(IntLockObjectID).Close()
                ClsPrv_FileStream(IntLockObjectID).Dispose()
                ClsPrv_FileStream(IntLockObjectID) = Nothing
            End If
        End Try
    End Function

    ' レコード単位データブロックの読み書き
    Public Function ReadWrite_SearchKeyBlockData(ByVal IntVal_ReadWrite As NSD_FILE_READ_WRITE, _
                                                 ByVal IntVal_FileNo As NSD_FILE_NO, _
                                                 ByVal IntVal_OneDataBlockSize As Integer, _
                                                 ByVal Int64Val_RecodeNo As Int64, _
                                                 ByVal Int64Val_ReadBlock As Int64, _
                                                 ByRef ByteRef_Data() As Byte, _
                                                 Optional ByVal BlnVal_ServerFile As Boolean = True _
                                                ) As Boolean
        ' Works like ReadWrite_SearchKeyData but reads Int64Val_ReadBlock consecutive blocks in
        ' one call, starting at the given 1-based record; writes ignore the block count and send
        ' the whole buffer.
        ReadWrite_SearchKeyBlockData = False

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' 操作するファイルストリームの番号
        Dim IntLockObjectID As NSD_FILE_NO = IntVal_FileNo

        ' 読み書き処理
        Try
            ' ファイル番号が「０」以外
            If IntVal_FileNo > 0 Then
                Dim Int64SeekPointer As Int64

                Select Case IntVal_FileNo
                    Case NSD_FILE_NO.MASTER, NSD_FILE_NO.TEMP
                    Case Else
                        ' ファイルオープン
                        If ClsPrv_FileStream(IntLockObjectID) IsNot Nothing OrElse _
                           OpenFile_DataFile(IntLockObjectID) Then
                            ' 読み込みポインタのセット
                            Int64SeekPointer = (Int64Val_RecodeNo - 1) * IntVal_OneDataBlockSize
                            ClsPrv_FileStream(IntLockObjectID).Seek(Int64SeekPointer, SeekOrigin.Begin)

                            ' データの読み書き
                            Select Case IntVal_ReadWrite
                                Case NSD_FILE_READ_WRITE.FILE_READ
                                    ' The total byte count is count × block size: 4 blocks of 256
                                    ' bytes from record 2 read bytes 256–1279 into a new 1024-byte
                                    ' array.
                                    Dim Int64_TotalReadSize As Int64 = Int64Val_ReadBlock * IntVal_OneDataBlockSize
                                    ReDim ByteRef_Data(Int64_TotalReadSize - 1)
                                    ClsPrv_FileStream(IntLockObjectID).Read(ByteRef_Data, 0, ByteRef_Data.Length)
                                Case NSD_FILE_READ_WRITE.FILE_WRITE
                                    ' 書き込み
                                    ClsPrv_FileStream(IntLockObjectID).Write(ByteRef_Data, 0, ByteRef_Data.Length)
                                    ' For a multi-block write, the buffer's length, not
                                    ' Int64Val_ReadBlock, sets how many records are overwritten.
                                    ClsPrv_FileStream(IntLockObjectID).Flush()
                                Case Else
                            End Select
                            ReadWrite_SearchKeyBlockData = True
                        End If
                End Select
            End If
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_SEARCH_KEY_BLOCK_DATA)
        Finally
            ' ファイルのクローズ
            Dim BlnFileClose As Boolean = False
            Select Case IntPrv_EachTimeFileOpenClose
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_CLIENT_CLOSE
                    BlnFileClose = BlnVal_ServerFile
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.OPEN_CLOSE
                    BlnFileClose = True
                Case Else
            End Select

            If BlnFileClose AndAlso IntLockObjectID > 0 AndAlso _
               ClsPrv_FileStream(IntLockObjectID) IsNot Nothing Then
                ClsPrv_FileStream(IntLockObjectID).Close()
                ClsPrv_FileStream(IntLockObjectID).Dispose()
                ClsPrv_FileStream(IntLockObjectID) = Nothing
            End If
        End Try
    End Function

    ' 検索レコードデータの読み書き
    Public Function ReadWrite_SearchRecodeData(ByVal IntVal_ReadWrite As NSD_FILE_READ_WRITE, _
                                               ByVal IntVal_FileNo As NSD_FILE_NO, _
                                               ByVal Int64Val_RecodeNo As Int64, _
                                               ByRef ClsRef_RecodeInfo As NSD_DATA_SearchRecodeInfo, _
                                               Optional ByVal BlnVal_ServerFile As Boolean = True _
                                              ) As Boolean
        ' Reads or writes one fixed-size index record, holding a start and an end record number,
        ' at 1-based record Int64Val_RecodeNo of the given file. The open, close and exclusion
        ' rules match the block methods.
        ReadWrite_SearchRecodeData = False

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        ' 操作するファイルストリームの番号
        Dim IntLockObjectID As NSD_FILE_NO = IntVal_FileNo

        ' 読み書き処理
        Try
            ' ファイル番号が「０」以外
            If IntVal_FileNo > 0 Then
                Dim IntRecodeSize As Integer
                Dim Int64SeekPointer As Int64
                Dim ByteFileData() As Byte

                Select Case IntVal_FileNo
                    Case NSD_FILE_NO.MASTER, NSD_FILE_NO.TEMP
                    Case Else
                        ' ファイルオープン
                        If ClsPrv_FileStream(IntLockObjectID) IsNot Nothing OrElse _
                           OpenFile_DataFile(IntLockObjectID) Then
                            ' レコードサイズの取得と初期データの作成
                            IntRecodeSize = IntPrv_SearchRecodeInfo_RecodeSize
                            ' All index records share the class-wide size
                            ' IntPrv_SearchRecodeInfo_RecodeSize, so record 5 with 32-byte records
                            ' starts at byte 128.
                            Int64SeekPointer = (Int64Val_RecodeNo - 1) * IntRecodeSize
                            ClsPrv_FileStream(IntLockObjectID).Seek(Int64SeekPointer, SeekOrigin.Begin)
                            ReDim ByteFileData(IntRecodeSize - 1)

                            ' レコードデータの読み書き
                            Select Case IntVal_ReadWrite
                                Case NSD_FILE_READ_WRITE.FILE_READ
                                    ClsPrv_FileStream(IntLockObjectID).Read(ByteFileData, 0, ByteFileData.Length)
                                    ' The raw record is decoded into ClsRef_RecodeInfo; its first
                                    ' 16 bytes are the start and end record numbers.
                                    ConvertReadSearchRecodeInfoFile(ByteFileData, ClsRef_RecodeInfo)
                                Case NSD_FILE_READ_WRITE.FILE_WRITE
                                    ' The buffer is freshly zeroed and only its first 16 bytes are
                                    ' filled, so any remaining bytes of the record are written as
                                    ' zeros.
                                    ConvertWriteSearchRecodeInfoFile(ClsRef_RecodeInfo, ByteFileData)
                                    ClsPrv_FileStream(IntLockObjectID).Write(ByteFileData, 0, ByteFileData.Length)
                                    ClsPrv_FileStream(IntLockObjectID).Flush()
                                ' No transfer happens for FILE_EOF, but the stream has already
                                ' been opened and positioned, and the method still reports
                                ' success.
                                Case NSD_FILE_READ_WRITE.FILE_EOF
                                Case Else
                            End Select

                            ' 処理成功
                            ReadWrite_SearchRecodeData = True
                        End If
                End Select
            End If

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_READ_WRITE_SEARCH_RECODE_DATA)
        Finally
            ' ファイルのクローズ
            Dim BlnFileClose As Boolean = False
            Select Case IntPrv_EachTimeFileOpenClose
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.NOT_CLIENT_CLOSE
                    BlnFileClose = BlnVal_ServerFile
                Case NSD_EACH_TIME_FILE_OPEN_CLOSE.OPEN_CLOSE
                    BlnFileClose = True
                Case Else
            End Select

            If BlnFileClose AndAlso IntLockObjectID > 0 AndAlso _
               ClsPrv_FileStream(IntLockObjectID) IsNot Nothing Then
                ClsPrv_FileStream(IntLockObjectID).Close()
                ClsPrv_FileStream(IntLockObjectID).Dispose()
                ClsPrv_FileStream(IntLockObjectID) = Nothing
            End If
        End Try
    End Function

    ' 読み込んだ検索レコード情報を検索レコード情報クラスに変換する
    Private Function ConvertReadSearchRecodeInfoFile(ByVal ByteVal_Data() As Byte, _
                                                     ByVal ClsRef_SearchDataInfo As NSD_DATA_SearchRecodeInfo _
                                                    ) As Boolean
        ' Fills Int64_StartRecodeNo and Int64_EndRecodeNo from bytes 0–7 and 8–15, using the same
        ' retry loop as the block-header decoder; a buffer shorter than 16 bytes fails every
        ' attempt and returns False with the error number still at success.
        ConvertReadSearchRecodeInfoFile = False

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            Dim i As Integer

            ' データ記録情報設定
            i = IntPrv_StructureToPtrRetryCount

            Do
                Try
                    With ClsRef_SearchDataInfo
                        .Int64_StartRecodeNo = BitConverter.ToInt64(ByteVal_Data, 0)
                        .Int64_EndRecodeNo = BitConverter.ToInt64(ByteVal_Data, 8)
                    End With

                    i = 0
                    ConvertReadSearchRecodeInfoFile = True
                Catch ex As Exception
                    i = i - 1
                End Try
            Loop While i > 0
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_READ_SEARCH_RECODE_INFO_FILE)
        Finally
        End Try
    End Function

    ' 検索レコード情報を書き込み用データに変換する
    Private Function ConvertWriteSearchRecodeInfoFile(ByVal ClsVal_SearchDataInfo As NSD_DATA_SearchRecodeInfo, _
                                                      ByRef ByteRef_Data() As Byte _
                                                     ) As Boolean
        ' Encodes the start and end record numbers into bytes 0–7 and 8–15 of a caller-sized array
        ' and leaves the rest untouched; the array must be at least 16 bytes, otherwise every
        ' attempt throws and the method returns False.
        ConvertWriteSearchRecodeInfoFile = False

        '-------------------------------------------------------------------
        '   処理ＮＯ初期セット
        '-------------------------------------------------------------------
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try
            Dim i As Integer

            ' データ記録情報設定
            i = IntPrv_StructureToPtrRetryCount
            Do
                Try
                    Dim WW_Byte() As Byte = Nothing

                    With ClsVal_SearchDataInfo
                        ' BitConverter.GetBytes gives 8 bytes in the machine's byte order,
                        ' matching what the readers decode with BitConverter.ToInt64.
                        WW_Byte = BitConverter.GetBytes(.Int64_StartRecodeNo)
                        Buffer.BlockCopy(WW_Byte, _
                                         0, _
                                         ByteRef_Data, _
                                         0, _
                                         WW_Byte.Length)
                        WW_Byte = BitConverter.GetBytes(.Int64_EndRecodeNo)
                        Buffer.BlockCopy(WW_Byte, _
                                         0, _
                                         ByteRef_Data, _
                                         8, _
                                         WW_Byte.Length)
                    End With
                    i = 0
                    ConvertWriteSearchRecodeInfoFile = True
                Catch ex As Exception
                    i = i - 1
                End Try
            Loop While i > 0
        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CONVERT_WRITE_SEARCH_RECODE_INFO_FILE)
        Finally
        End Try
    End Function

#End Region

End Class
