' Moves search-management records between fixed-size byte slots in a file and the
' CYRIBEX_DATA_SearchManagementInfo structure, opens and closes the FileStreams held in
' ClsPrv_FileStream by file number, and routes uniqueness checks and writes of data records to
' their array-based overloads. A management record travels seek, raw bytes, Int64 array, structure
' (or the reverse), and ConvertReadSearchManagementData and ConvertWriteSearchManagementData fix
' the order of its eleven values. ClsPrv_FileStreamList holds one CYRIBEX_DataFile_FileStreamInfo
' per slot, and its FS arrays can hold the same FileStream objects as ClsPrv_FileStream, so the
' close routines clear both. CloseAllFile rebuilds the arrays and the list with 2049 slots, so it
' can also prepare the instance. Each method first sets ERR_SUCCESS, and most report failure by
' setting their own error number and returning False.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Reflection

Partial Public Class NSDDataFile
  Implements IDisposable

#Region "クラス変数定義"
  '<ClsPrv_FileStream
  ' 機能     : FileStreamを格納する
  ' 備考     :
  '>

  '<ClsPrv_FileStreamName
  ' 機能     : ClsPrv_FileStreamに設定されているFileStreamに
  '          : 関連付けられているファイルのフルパスを保持
  ' 備考     :
  '>

  '<ClsPrv_FileStreamList
  ' 機能     : 開いてるFileStreamをARRAYで管理
  ' 備考     :
  '>

  '<IntPrv_OpenFileStreamClassCounter
  ' 機能     : FileStreamを使用しているFileStreamクラスの数
  ' 備考     : 0でFileStreamをデストラクト
  '>

  '<ClsPrv_FileInfo
  ' 機能     : データファイル情報を保持
  ' 備考     :
  '>

  '<IntPrv_EachTimeFileOpenClose
  ' 機能     : File の Open Close 方法指定
  ' 備考     :
  '>

  '<IntPrv_SearchManagementInfo_RecodeSize
  ' 機能     : CYRIBEX_DATA_SearchManagementInfoのByte数
  ' 備考     :
  '>

  '<IntPrv_SearchManagementInfo_FieldCount
  ' 機能     : CYRIBEX_DATA_SearchManagementInfoのInt64のFiledCount数
  ' 備考     :
  '>

#End Region

  '<ReadWrite_SearchManagement
  ' 機能     : 管理ファイルのReadWrite
  '          : ByteはInt64位置に変換する
  ' 返り値   : True  ：ReadWrite成功
  '          : False ：ReadWrite失敗
  ' 備考     :
  '>
  Public Function ReadWrite_SearchManagement(ByVal IntVal_ReadWrite As CYRIBEX_FILE_READ_WRITE, _
                                             ByVal IntVal_FileNo As CYRIBEX_FILE_NO, _
                                             ByVal IntVal_RecodeKind As CYRIBEX_FILE_MANAGEMENT_RECODE_INFO, _
                                             ByRef ClsRef_SearchManagement As CYRIBEX_DATA_SearchManagementInfo _
                                             ) As Boolean

    '....................................
    '返り値
    '....................................
    ReadWrite_SearchManagement = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    '....................................
    '処理
    '....................................
    Try
      '1.0.0.0 RecodeKindの判断
      If IntVal_RecodeKind <= 0 Then
        '1.0.0.0.1 SetErrorNo
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_NOT_READ_WRITE_RECODE_NO)

        '1.0.0.0.2 Return
        Exit Function
      End If

      '1.1.0.0 Set
      Dim IntL_RecodeSize As Integer = IntPrv_SearchManagementInfo_RecodeSize
      ' Records are packed one after another from byte 0, and RecodeKind is 1-based. For example,
      ' with a record size of 88 bytes, kind 1 starts at byte 0 and kind 3 at (3-1)*88 = 176.
      ' Despite its name, the value is a byte offset for Seek. If the slot for IntVal_FileNo is
      ' Nothing, OpenFile_Management is called next, and the method returns True only when a
      ' stream was present or that open succeeded.
      Dim IntL_RecodePosInt64 As Integer = (CInt(IntVal_RecodeKind) - 1) * IntL_RecodeSize

      '1.2.0.0 Fileのオープン
      If ((ClsPrv_FileStream(IntVal_FileNo) IsNot Nothing) OrElse OpenFile_Management() = True) Then
        '1.4.0.0 StreamのPointを回復レコード位置へ
        ClsPrv_FileStream(IntVal_FileNo).Seek(IntL_RecodePosInt64, SeekOrigin.Begin)

        '1.5.0.0 ReadWrite
        Select Case IntVal_ReadWrite
          ' A read fills a buffer of exactly one record and decodes it into the caller's structure
          ' through the Int64 array.
          Case CYRIBEX_FILE_READ_WRITE.FILE_READ
            Dim BytL_Data() As Byte = New Byte((IntL_RecodeSize) - 1) {}
            ClsPrv_FileStream(IntVal_FileNo).Read(BytL_Data, 0, BytL_Data.Length)

            '1.5.1.0 ByteをInt64へ
            Dim Int64L_Data() As Long
            ' The bytes become IntPrv_SearchManagementInfo_FieldCount Long values.
            ' ConvertReadSearchManagementData reads indexes 0 to 10 of this array, so the count
            ' must be at least eleven.
            Int64L_Data = ChangeByteToInt64Dim(BytL_Data, IntPrv_SearchManagementInfo_FieldCount)

            ' ClsRef_SearchManagement is ByRef, so the caller sees the decoded values. A
            ' conversion failure is reported only through the error number set inside the helper,
            ' and this method still returns True.
            ConvertReadSearchManagementData(Int64L_Data, ClsRef_SearchManagement)

          ' A write encodes the structure and overwrites the record slot at the seek position. The
          ' bytes of the other records in the file are left untouched.
          Case CYRIBEX_FILE_READ_WRITE.FILE_WRITE
            ' Starts as Nothing because ConvertWriteSearchManagementData allocates the array and
            ' hands it back ByRef.
            Dim Byt_Data() As Byte = Nothing

            '1.5.2.0 Int64をByteへ
            ConvertWriteSearchManagementData(ClsRef_SearchManagement, Byt_Data)

            ' Writes the whole encoded array. Its length comes from ChangeInt64ToByteDim, not from
            ' IntL_RecodeSize.
            ClsPrv_FileStream(IntVal_FileNo).Write(Byt_Data, 0, Byt_Data.Length)
        End Select

        '1.6.0.0 返り値
        ReadWrite_SearchManagement = True
      End If

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_READ_WRITE_SEARCH_MANAGEMENT)
    Finally
      '1.9.0.0 クライアントファイルの場合、閉じる
      Select Case IntPrv_EachTimeFileOpenClose
        ' The Finally block runs on success, on an exception and on the early Exit Function for
        ' RecodeKind <= 0, so the close policy applies to every call. With NOT_CLIENT_CLOSE only
        ' slot 0 is released, whatever IntVal_FileNo was. With any value other than the two
        ' handled here, the stream stays open and the next call reuses it without reopening.
        Case CYRIBEX_EACH_TIME_FILE_OPEN_CLOSE.NOT_CLIENT_CLOSE
          ' Close and Dispose are followed by setting the slot to Nothing. The Nothing test used
          ' by the open logic depends on that reset to trigger a reopen.
          ClsPrv_FileStream(0).Close()
          ClsPrv_FileStream(0).Dispose()
          ClsPrv_FileStream(0) = Nothing

        ' OPEN_CLOSE releases both the server and the client management streams after every call,
        ' so each call pays for a fresh open.
        Case CYRIBEX_EACH_TIME_FILE_OPEN_CLOSE.OPEN_CLOSE
          ' Walks the enum range from STATE_SERVER to STATE_CLIENT and maps each state to its
          ' management file number.
          For LocalCounter As CYRIBEX_FILE_STATE = CYRIBEX_FILE_STATE.STATE_SERVER To CYRIBEX_FILE_STATE.STATE_CLIENT
            '1.9.0.1 Fileをクローズ
            Dim NumL_FileNo As CYRIBEX_FILE_NO
            Select Case LocalCounter
              Case CYRIBEX_FILE_STATE.STATE_SERVER
                NumL_FileNo = CYRIBEX_FILE_NO.File_Management
              Case CYRIBEX_FILE_STATE.STATE_CLIENT
                NumL_FileNo = CYRIBEX_FILE_NO.File_ClientManagement
            End Select

            ' A slot may already be empty, for example when only one of the two management files
            ' was opened, so it is checked before closing.
            If ClsPrv_FileStream(NumL_FileNo) IsNot Nothing Then
              ClsPrv_FileStream(NumL_FileNo).Close()
              ClsPrv_FileStream(NumL_FileNo).Dispose()
              ClsPrv_FileStream(NumL_FileNo) = Nothing
            End If
          Next LocalCounter
      End Select
    End Try
  End Function

  '<Convert_SearchManagementInfo
  ' 機能     : 構造体<CYRIBEX_DATA_SearchManagementInfo>と
  '          : バイト配列を相互変換する
  '          : BlnVal_ManagementToByte＝Trueの場合
  '          :   構造体TO配列 ByteRef_Data出力値
  '          : BlnVal_ManagementToByte＝Falseの場合
  '          :   配列TO構造体 ClsRef_Management出力値
  ' 返り値   :
  ' 備考     :
  ' 引き数   : ByVal BlnVal_ManagementToByte As Boolean
  '          : ByRef ClsRef_SearchManagement As CYRIBEX_DATA_SearchManagementInfo
  '          : ByRef ByteRef_Data() As Byte
  '>
  Public Function Convert_SearchManagementInfo(ByVal BlnVal_ManagementToByte As Boolean, _
                                               ByRef ClsRef_SearchManagement As CYRIBEX_DATA_SearchManagementInfo, _
                                               ByRef ByteRef_Data() As Byte _
                                               ) As Boolean

    '....................................
    'ローカル変数宣言
    '....................................
    Dim BlnL_Const_ConvertWrite = True

    '....................................
    '返り値
    '....................................
    Convert_SearchManagementInfo = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    '.....................................
    '処理
    '.....................................
    Try
      ' The Select Case on a Boolean compares against the True constant. True therefore encodes
      ' the structure into ByteRef_Data, and False decodes ByteRef_Data into the structure.
      Select Case BlnVal_ManagementToByte
        Case BlnL_Const_ConvertWrite   '管理データをByteへ
          ' ConvertWriteSearchManagementData replaces ByteRef_Data with a newly built array, so
          ' any array passed in by the caller is discarded.
          ConvertWriteSearchManagementData(ClsRef_SearchManagement, ByteRef_Data)

        Case Else

          '1.0.0.0.2 ByteをInt64へ
          Dim Int64L_Data() As Long
          ' Decoding uses the same field count as ReadWrite_SearchManagement, so bytes produced by
          ' either path can be read back by the other.
          Int64L_Data = ChangeByteToInt64Dim(ByteRef_Data, IntPrv_SearchManagementInfo_FieldCount)

          '管理データを構造体へ
          ConvertReadSearchManagementData(Int64L_Data, ClsRef_SearchManagement)
      End Select

      ' True means only that no exception reached this method. The helpers catch their own
      ' exceptions and show failure through the error number they set.
      Convert_SearchManagementInfo = True

    Catch ex As Exception

    End Try

  End Function

  '<ConvertReadSearchManagementData
  ' 機能     : CYRIBEX_DATA_SearchManagementInfo型にInt64配列からデータをロード
  '          :　配列TO構造体 ClsRef_Data出力値
  ' 返り値   :
  ' 備考     :
  ' 引き数   : CYRIBEX_DATA_SearchManagementInfo
  '>
  Private Function ConvertReadSearchManagementData(ByVal IntVal_Data As Long(), _
                                                   ByRef ClsRef_Data As CYRIBEX_DATA_SearchManagementInfo) As Boolean

    ' Returns True only after all eleven assignments succeed.
    ConvertReadSearchManagementData = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try

      ' The index-to-field order here is the on-disk layout and must stay identical to
      ' ConvertWriteSearchManagementData. If the array has fewer than eleven elements, the
      ' IndexOutOfRange exception is caught below. Fields assigned before the failing index keep
      ' their new values.
      With ClsRef_Data
        .Int64_NativeDataCount = IntVal_Data(0)                       '有効Int64_データ数＝総データ数（削除データ以外）
        .Int64_DataCount = IntVal_Data(1)                             '総データ数
        .Int64_ActiveDataCount = IntVal_Data(2)                       'アクティブデータ数
        .Int64_DeActiveNativeDataCount = IntVal_Data(3)               '非アクティブNativeデータ数
        .Int64_IDCount = IntVal_Data(4)                               'ID数
        .Int64_SearchLinkDataCount = IntVal_Data(5)                   '検索Linkデータ数＝検索Subデータ数
        .Int64_SearchSubDataCount = IntVal_Data(6)                    '検索Subデータ数
        .Int64_SearchSubDeActiveDataCount = IntVal_Data(7)            '検索Sub非アクティブデータ数
        .Int64_SearchSubDataDeleteCount = IntVal_Data(8)              '検索Sub削除データ数
        .Int64_SearchMirrorDataCount = IntVal_Data(9)                 '検索Mirrorデータ数＝検索Subデータ数
        ' Index 10 is the last value read, so the record must carry at least eleven Int64 values.
        .Int64_SearchManagementRecodeCount = IntVal_Data(10)          '管理レコード数
      End With

      ConvertReadSearchManagementData = True

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_CONVERT_READ_SEARCH_MANAGEMENT_DATA)
    End Try
  End Function

  '<ConvertWriteSearchManagementData
  ' 機能     : 構造体TO配列
  '          : CYRIBEX_DATA_SearchManagementInfo型からバイトへデータを書込
  ' 返り値   :
  ' 備考     :
  ' 引き数   : CYRIBEX_DATA_SearchManagementInfo
  '          : ByVal ClsVal_Data As CYRIBEX_DATA_SearchManagementInfo
  '          : ByRef ByteRef_Data() As Byte
  '>
  Private Function ConvertWriteSearchManagementData(ByVal ClsVal_Data As CYRIBEX_DATA_SearchManagementInfo, _
                                                    ByRef ByteRef_Data() As Byte) As Boolean

    ' Returns True only after ByteRef_Data has been built.
    ConvertWriteSearchManagementData = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try
      ' The array is sized by IntPrv_SearchManagementInfo_FieldCount, while eleven indexes are
      ' filled below. Any extra elements stay zero, and a smaller count throws into the Catch.
      Dim Int64_Data() As Long = New Long(IntPrv_SearchManagementInfo_FieldCount - 1) {}

      ' Uses the same order as ConvertReadSearchManagementData. For example, Int64_IDCount always
      ' goes to index 4, which the reader assigns back to Int64_IDCount.
      With ClsVal_Data
        Int64_Data(0) = .Int64_NativeDataCount                            '有効Int64_データ数＝総データ数（削除データ以外）
        Int64_Data(1) = .Int64_DataCount                                  '総データ数
        Int64_Data(2) = .Int64_ActiveDataCount                            'アクティブデータ数
        Int64_Data(3) = .Int64_DeActiveNativeDataCount                    '非アクティブNativeデータ数
        Int64_Data(4) = .Int64_IDCount                                    'ID数
        Int64_Data(5) = .Int64_SearchLinkDataCount                        '検索Linkデータ数＝検索Subデータ数
        Int64_Data(6) = .Int64_SearchSubDataCount                         '検索Subデータ数
        Int64_Data(7) = .Int64_SearchSubDeActiveDataCount                 '検索Sub非アクティブデータ数
        Int64_Data(8) = .Int64_SearchSubDataDeleteCount                   '検索Sub削除データ数
        Int64_Data(9) = .Int64_SearchMirrorDataCount                      '検索Mirrorデータ数＝検索Subデータ数
        Int64_Data(10) = .Int64_SearchManagementRecodeCount               '管理レコード数
      End With

      '1.0.0.0.2
      ByteRef_Data = ChangeInt64ToByteDim(Int64_Data, IntPrv_SearchManagementInfo_RecodeSize - 1)

      ' On an exception ByteRef_Data keeps whatever the caller passed in, so callers should check
      ' the return value or the error number before writing the bytes.
      ConvertWriteSearchManagementData = True

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_CONVERT_WRITE_SEARCH_MANAGEMENT_DATA)
    End Try
  End Function

#Region "OpenClose"
  '<OpenFile_DataFile
  ' 機能     : データファイルのオープン
  ' 返り値   : TRUE : 成功
  '          : FALSE: 失敗
  ' 備考     :
  ' 引き数   : 
  '          : IntVal_FileNo :
  '          : 
  '>
  Public Function OpenFile_DataFile(ByVal IntVal_FileNo As CYRIBEX_FILE_NO) As Boolean

    ' Also returns True when the stream was already open. Repeated calls are therefore cheap, and
    ' do not reopen or reset the position.
    OpenFile_DataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try
      '1.0.0.1.0 データファイルをオープン
      If ClsPrv_FileStream(IntVal_FileNo) Is Nothing Then
        ' OpenOrCreate creates a missing file instead of failing. FileShare.ReadWrite lets other
        ' streams open the same file at the same time. The 8-byte buffer and the RandomAccess hint
        ' suit small seek-and-read access.
        ClsPrv_FileStream(IntVal_FileNo) = New FileStream(ClsPrv_FileInfo(IntVal_FileNo).FullPath, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite, 8, FileOptions.RandomAccess)
        ' The companion delete-management file is opened only together with a fresh open of the
        ' data file. If the data file was already open, this check is skipped. An empty path means
        ' there is no companion.
        With ClsPrv_FileInfo(IntVal_FileNo)
          '1.0.0.1.0 データファイル削除用のマネージメントファイルがあるかどうか判断 
          '          パスが空の場合ない
          If Not String.IsNullOrEmpty(.DeleteManagementFileFullPath) AndAlso ClsPrv_FileStream(.DeleteManagementFileNo) Is Nothing Then
            '1.0.0.1.1 データファイル削除用のマネージメントファイルをオープン
            ClsPrv_FileStream(.DeleteManagementFileNo) = New FileStream(ClsPrv_FileInfo(IntVal_FileNo).DeleteManagementFileFullPath, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite, 8, FileOptions.RandomAccess)
          End If
        End With
      End If

      '1.0.0.2.0 返り値
      OpenFile_DataFile = True

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_OPEN_FILE_DATA_FILE)
    End Try

  End Function

  '<CloseFile_DataFile
  ' 機能     : データファイルをクローズ
  ' 返り値   : True  :成功
  '          : False :失敗
  ' 備考     :
  ' 引き数   : 
  '          : IntVal_FileNo :
  '          : 
  '>
  Public Function CloseFile_DataFile(ByVal IntVal_FileNo As CYRIBEX_FILE_NO) As Boolean

    ' Returns True when nothing was open too, so callers can close unconditionally.
    CloseFile_DataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try
      '1.0.0.1.0 データファイルがオープンされていたら
      If ClsPrv_FileStream(IntVal_FileNo) IsNot Nothing Then

        '1.1.0.0.0 データファイル削除用のマネージメントファイルがあり
        '1.1.0.0.1 オープンされていたら
        With ClsPrv_FileInfo(IntVal_FileNo)
          ' The companion slot is checked by its stream, not by its path. Any stream in that slot
          ' is closed, and it goes before the data file itself.
          If ClsPrv_FileStream(.DeleteManagementFileNo) IsNot Nothing Then
            '1.1.0.1.0 データファイル削除用のマネージメントファイルをクローズ
            ClsPrv_FileStream(.DeleteManagementFileNo).Close()
            ClsPrv_FileStream(.DeleteManagementFileNo).Dispose()
            ClsPrv_FileStream(.DeleteManagementFileNo) = Nothing
          End If
        End With

        '1.2.0.0.0 データファイルをクローズ
        ClsPrv_FileStream(IntVal_FileNo).Close()
        ' After Dispose the slot is set to Nothing, so a later OpenFile_DataFile opens the file
        ' again.
        ClsPrv_FileStream(IntVal_FileNo).Dispose()
        ClsPrv_FileStream(IntVal_FileNo) = Nothing
      End If

      '1.9.0.0.0 返り値成功セット
      CloseFile_DataFile = True

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_CLOSE_FILE_DATA_FILE)

    End Try

  End Function

  '<CloseAllFile
  ' 機能     : 開いてるFileStreamをすべて解放
  ' 返り値   : True  :成功
  '          : False :失敗
  ' 備考     : 
  '>
  Public Function CloseAllFile() As Boolean

    ' Closes every stream and then rebuilds all per-slot state, so the instance is left as if
    ' freshly prepared.
    CloseAllFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try
      '1.1.0.0.0 Clear
      If ClsPrv_FileStream Is Nothing = False Then
        ' Every slot is checked, because streams can sit at any file-number index, not only in a
        ' packed prefix.
        For I As Integer = 0 To ClsPrv_FileStream.Length - 1
          If ClsPrv_FileStream(I) IsNot Nothing Then
            ClsPrv_FileStream(I).Close()
            ClsPrv_FileStream(I).Dispose()
            ClsPrv_FileStream(I) = Nothing
          End If
        Next I
        ' The array is dropped here and reallocated further down, so no stale stream references
        ' survive.
        ClsPrv_FileStream = Nothing
      End If

      If ClsPrv_FileStreamName Is Nothing = False Then
        ClsPrv_FileStreamName = Nothing
      End If

      If ClsPrv_FileStreamList Is Nothing = False Then
        ' Each list entry is a CYRIBEX_DataFile_FileStreamInfo, and disposing it releases whatever
        ' it owns before the list is cleared.
        For I As Integer = 0 To ClsPrv_FileStreamList.Count - 1
          If ClsPrv_FileStreamList(I) IsNot Nothing = True Then
            Dim ClsL_FileStreamInfo As CYRIBEX_DataFile_FileStreamInfo = CType(ClsPrv_FileStreamList(I), CYRIBEX_DataFile_FileStreamInfo)

            If ClsL_FileStreamInfo Is Nothing = False Then
              ClsL_FileStreamInfo.Dispose()
              ClsL_FileStreamInfo = Nothing
            End If
          End If
        Next I

        ClsPrv_FileStreamList.Clear()
        ClsPrv_FileStreamList = Nothing
      End If

      ' ReDim with 2048 gives indexes 0 to 2048, which is 2049 slots. Any file number used as an
      ' index must stay within that range.
      ReDim IntPrv_OpenFileStreamClassCounter(2048)
      ReDim ClsPrv_FileStream(2048)
      ReDim ClsPrv_FileStreamName(2048)

      If ClsPrv_FileStreamList Is Nothing Then
        ClsPrv_FileStreamList = New ArrayList
      End If

      ' The list gets one fresh CYRIBEX_DataFile_FileStreamInfo per stream slot, 2049 entries, so
      ' ClsPrv_FileStreamList(fileNo) lines up with ClsPrv_FileStream(fileNo).
      For I As Integer = 0 To ClsPrv_FileStream.Length - 1
        ClsPrv_FileStreamList.Add(New CYRIBEX_DataFile_FileStreamInfo)
      Next I

      ' Any exception reports ERR_CLOSE_FILE_DATA_FILE, the same number the single-file close
      ' uses.
      CloseAllFile = True

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_CLOSE_FILE_DATA_FILE)
    End Try

  End Function

  '<CloseFile_DataAndSearchFile
  ' 機能     : データファイル＋検索ファイルをクローズ
  ' 返り値   : True  :成功
  '          : False :失敗
  ' 備考     :
  ' 引き数   : 
  '          : IntVal_FileNo :
  '          : IntVal_No : -1の場合全検索ファイル
  '>
  Public Function CloseFile_DataAndSearchFile(ByVal IntVal_FileNo As CYRIBEX_FILE_NO, _
                                              ByVal IntVal_No As Integer) As Boolean

    '....................................
    '返り値
    '....................................
    CloseFile_DataAndSearchFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    ' The data-file part matches CloseFile_DataFile: the companion delete-management stream is
    ' closed first, then the data file.
    Try
      '....................................
      'データファイル
      '....................................
      '1.0.0.1.0 データファイルがオープンされていたら
      If ClsPrv_FileStream(IntVal_FileNo) IsNot Nothing Then

        '1.1.0.0.0 データファイル削除用のマネージメントファイルがあり
        '1.1.0.0.1 オープンされていたら
        With ClsPrv_FileInfo(IntVal_FileNo)
          If ClsPrv_FileStream(.DeleteManagementFileNo) IsNot Nothing Then
            '1.1.0.1.0 データファイル削除用のマネージメントファイルをクローズ
            ClsPrv_FileStream(.DeleteManagementFileNo).Close()
            ClsPrv_FileStream(.DeleteManagementFileNo).Dispose()
            ClsPrv_FileStream(.DeleteManagementFileNo) = Nothing
          End If
        End With

        '1.2.0.0.0 データファイルをクローズ
        ClsPrv_FileStream(IntVal_FileNo).Close()
        ClsPrv_FileStream(IntVal_FileNo).Dispose()
        ClsPrv_FileStream(IntVal_FileNo) = Nothing
      End If

      '....................................
      '検索ファイル
      '....................................
      '2.0.0.0 全検索ファイルをクローズ
      If -1 = IntVal_No Then
        ' With IntVal_No = -1 every search-related stream of this data file is closed. The list
        ' must have an entry at the data file's number.
        If ClsPrv_FileStreamList IsNot Nothing AndAlso ClsPrv_FileStreamList.Count - 1 >= IntVal_FileNo Then

          '2.0.0.1 
          Dim ClsL_FileStreamInfo As CYRIBEX_DataFile_FileStreamInfo = CType(ClsPrv_FileStreamList(IntVal_FileNo), CYRIBEX_DataFile_FileStreamInfo)

          '2.0.0.1 データファイルのFileStreamの配列
          '2.0.0.2 FileStreamをクローズ
          If ClsL_FileStreamInfo.FS IsNot Nothing Then
            ' Closes the streams the data file's own list entry holds in its FS array, element by
            ' element, leaving the array itself in place.
            For K As Integer = 0 To ClsL_FileStreamInfo.FS.Length - 1
              If ClsL_FileStreamInfo.FS(K) IsNot Nothing Then

                '2.0.0.2.0 クローズ
                ClsL_FileStreamInfo.FS(K).Close()
                ClsL_FileStreamInfo.FS(K).Dispose()
                ClsL_FileStreamInfo.FS(K) = Nothing
              End If
            Next K
          End If

          '2.1.0.0 検索専用ファイルのFileStreamの配列
          With ClsPrv_FileInfo(IntVal_FileNo)
            ' Visits the seven search-related file numbers of this data file in a fixed order:
            ' management, search, link, sub, sub delete, mirror and S.
            For J As Integer = 0 To 6
              Dim NumL_FileNo As CYRIBEX_FILE_NO = CYRIBEX_FILE_NO.MAX_Index
              Select Case J
                Case 0
                  '管理
                  NumL_FileNo = .SearchManagementFileNo
                Case 1
                  '検索
                  NumL_FileNo = .SearchFileNo
                Case 2
                  '検索LINK
                  NumL_FileNo = .SearchLinkFileNo
                Case 3
                  '検索SUB
                  NumL_FileNo = .SearchSubFileNo
                Case 4
                  '検索SUB削除
                  NumL_FileNo = .SearchSubDeleteFileNo
                Case 5
                  '検索MIRROR
                  NumL_FileNo = .SearchFileNoM
                Case 6
                  '検索S
                  NumL_FileNo = .SearchFileNoS
              End Select

              ClsL_FileStreamInfo = Nothing
              ' Each search file has its own list entry, indexed by its file number as set up by
              ' CloseAllFile.
              ClsL_FileStreamInfo = CType(ClsPrv_FileStreamList(NumL_FileNo), CYRIBEX_DataFile_FileStreamInfo)

              If ClsL_FileStreamInfo.FS IsNot Nothing Then
                For L As Integer = 0 To ClsL_FileStreamInfo.FS.Length - 1
                  If ClsL_FileStreamInfo.FS(L) IsNot Nothing Then
                    '2.1.1.0 同じFileStreamの位置を検索
                    Dim IntL_StreamIndex As Integer = -1
                    ' Finds the ClsPrv_FileStream slot that holds this same FileStream object.
                    ' FileStream does not override Equals, so Object.Equals compares references
                    ' here. The index is found before closing so that the slot can be cleared
                    ' afterwards.
                    For M As Integer = 0 To ClsPrv_FileStream.Length - 1
                      If Object.Equals(ClsPrv_FileStream(M), ClsL_FileStreamInfo.FS(L)) Then
                        IntL_StreamIndex = M
                        Exit For
                      End If
                    Next M

                    '2.2.0.0 クローズ
                    ClsL_FileStreamInfo.FS(L).Close()
                    ' Closing through the FS array also closes the shared object, so both
                    ' references must be cleared, or ClsPrv_FileStream would keep a disposed
                    ' stream that the Nothing checks treat as open.
                    ClsL_FileStreamInfo.FS(L).Dispose()
                    ClsL_FileStreamInfo.FS(L) = Nothing

                    '2.2.1.0 同じFileStreamをクローズ
                    If IntL_StreamIndex <> -1 AndAlso ClsPrv_FileStream(IntL_StreamIndex) IsNot Nothing Then
                      ' Calling Close and Dispose again on a FileStream that is already disposed
                      ' is allowed. This step mainly resets the slot to Nothing.
                      ClsPrv_FileStream(IntL_StreamIndex).Close()
                      ClsPrv_FileStream(IntL_StreamIndex).Dispose()
                      ClsPrv_FileStream(IntL_StreamIndex) = Nothing
                    End If
                  End If
                Next L
                '2.3.0.0 
                ClsL_FileStreamInfo.FS = Nothing
              End If
            Next J
          End With

        End If

      Else
        '2.9.0.0 １つの検索ファイルをクローズ
        CloseSearchFileAll(ClsPrv_FileInfo(IntVal_FileNo), IntVal_No)
      End If

      '1.9.0.0.0 返り値成功セット
      CloseFile_DataAndSearchFile = True

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_CLOSE_FILE_DATA_FILE)

    End Try

  End Function
#End Region

  '<IsWrite_DataFile
  ' 機能     : データの書込は可能かを返す
  '          : 重複欄に同じデータがあるかで判断
  '            なければTrue
  ' 返り値   :
  ' 備考     : Write sub routine起動する前に処理
  ' 引き数   :　
  '          : ByRef ClsRef_Class As Object,
  '          : StrVal_Name As String,
  '          : ByRef Int64Ref_WriteRecodeNo As Int64
  '>
  Public Function IsWrite_DataFile(ByRef ClsRef_Class As Object, _
                                   ByVal StrVal_Name As String, _
                                   ByRef Int64Ref_WriteRecodeNo As Long _
                                   ) As Boolean

    ' An unknown name returns False without changing the error number, so it still reads
    ' ERR_SUCCESS.
    IsWrite_DataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try
      '1.0.0.1.0 対象データファイルNo取得
      Dim NumL_FileNo As CYRIBEX_FILE_NO = DataFileNameToFileNo(StrVal_Name)

      If NumL_FileNo <> CYRIBEX_FILE_NO.File_UnKnown Then
        ' The name is resolved to a file number, and the check continues in the file-number
        ' overload.
        IsWrite_DataFile = IsWrite_DataFile(ClsRef_Class, NumL_FileNo, Int64Ref_WriteRecodeNo)
      End If

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_IS_WRITE_DATA_FILE)
    End Try
  End Function


  '<IsWrite_DataFile
  ' 機能     : データの書込は可能かを返す
  '          : 重複欄に同じデータがあるかで判断
  '            なければTrue
  ' 返り値   :
  ' 備考     : Write sub routine起動する前に処理
  ' 引き数   :　
  '          : ByRef ClsRef_Class As Object,
  '          : IntVal_FileNo As CYRIBEX_FILE_NO,
  '          : ByRef Int64Ref_WriteRecodeNo As Int64
  '>
  Public Function IsWrite_DataFile(ByRef ClsRef_Class As Object, _
                                   ByVal IntVal_FileNo As CYRIBEX_FILE_NO, _
                                   ByRef Int64Ref_WriteRecodeNo As Long _
                                   ) As Boolean

    IsWrite_DataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try
      '1.0.0.1.0 Read Write用ローカル変数宣言
      Dim ClsL_Class(0) As Object
      Dim NumL_FileNo(0) As CYRIBEX_FILE_NO

      ' The single object and file number are wrapped into one-element arrays for the array
      ' overload. Int64Ref_WriteRecodeNo is passed on ByRef.
      ClsL_Class(0) = ClsRef_Class
      NumL_FileNo(0) = IntVal_FileNo

      IsWrite_DataFile = IsWrite_DataFile(ClsL_Class, NumL_FileNo, Int64Ref_WriteRecodeNo)

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_IS_WRITE_DATA_FILE01)
    End Try

  End Function

  '<IsWrite_DataFile
  ' 機能     : データの書込は可能かを返す
  '          : 重複欄に同じデータがあるかで判断
  '            なければTrue
  ' 返り値   :
  ' 備考     : Write sub routine起動する前に処理
  ' 引き数   :　
  '          : ByRef ClsRef_Class As Object(),
  '          : IntVal_FileNo As CYRIBEX_FILE_NO(),
  '          : ByRef Int64Ref_WriteRecodeNo As Int64 
  '>
  Public Function IsWrite_DataFile(ByRef ClsRef_Class() As Object, _
                                   ByVal IntVal_FileNo() As CYRIBEX_FILE_NO, _
                                   ByRef Int64Ref_WriteRecodeNo As Long _
                                   ) As Boolean

    Dim NumL_DeleteFlgSearchCount As Integer

    IsWrite_DataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    ' Precondition: IntVal_FileNo must have at least as many elements as ClsRef_Class, because
    ' both are indexed by I.
    Try
      '1.1.0.0 Set
      Dim IntL_ClsLength As Integer = ClsRef_Class.Length

      '2.0.0.0 FileOpen
      For I As Integer = 0 To IntVal_FileNo.Length - 1
        '2.0.0.0 FileOpen
        If OpenFile_DataFile(IntVal_FileNo(I)) = False Then
          '2.9.0.0 Return
          Exit Function
        End If
      Next I

      '3.0.0.0 Class
      Dim BlnL_DeleteFlgFoundSearchCheck As Boolean = False
      ' Array.Clone is shallow: the elements are the caller's objects, but an element replaced in
      ' ClsL_Class does not replace the caller's element.
      Dim ClsL_Class() As Object = CType(ClsRef_Class.Clone, Object())

      For I As Integer = 0 To IntL_ClsLength - 1
        ' A file whose UniqueDataFieldInfo is Nothing has no unique fields, so its object never
        ' blocks the write.
        With ClsPrv_FileInfo(IntVal_FileNo(I))
          '3.1.0.0 重複欄の検索
          If .UniqueDataFieldInfo Is Nothing = False Then
            '3.1.1.0 書込レコードNoの判断
            If Int64Ref_WriteRecodeNo <> 0 Then
              '3.1.1.1 書き込みレコードNoを使用してデータのロード
              '        構造体にaddress.pointingしてるので
              '        重複検索欄をロード出来る
              Read_DataFile(ClsL_Class(I), _
                            NumL_DeleteFlgSearchCount, _
                            .FileNo, _
                            Int64Ref_WriteRecodeNo, _
                            Nothing)
            End If

            '3.2.0.0 データフィールドの数分の重複検索
            For J As Integer = 0 To .UniqueDataFieldInfo.UniqueInfoCount - 1
              ' Each unique field is checked on its own through the search definition that
              ' contains it.
              Dim UniqueSearchArgument As New CYRIBEX_SEARCH_DATA_INFO
              Dim NumL_SearchDataNameNo As Integer = .UniqueDataFieldInfo(J).SearchDataNameNo

              '3.2.1.0 GetMemorySearchDataInfo
              UniqueSearchArgument = GetMemorySearchDataInfo( _
                                               .SearchInfo(NumL_SearchDataNameNo).Name, _
                                               ClsPrv_FileInfo(IntVal_FileNo(I)) _
                                               )

              '3.2.1.1 突合せデータの指定子ロード
              For K As Integer = 0 To .SearchInfo(NumL_SearchDataNameNo).FieldNames.Length - 1
                ' Finds the position K of the unique field among the search's key fields, so that
                ' its value goes into the matching Item slot of the search argument.
                If .UniqueDataFieldInfo(J).FieldName = .SearchInfo(NumL_SearchDataNameNo).FieldNames(K) Then
                  ' Type.GetField with only a name finds public fields. A property or a non-public
                  ' member returns Nothing, and that key part is left unset.
                  Dim infoL As FieldInfo = ClsL_Class(I).GetType().GetField(.UniqueDataFieldInfo( _
                                                                           J).FieldName)
                  If infoL Is Nothing Then

                    Exit For

                  Else
                    UniqueSearchArgument.Item(K) = infoL.GetValue(ClsL_Class(I))

                    Exit For

                  End If
                End If
              Next K

              '3.2.3.0 検索ロード
              Dim Int64_DataNo() As Long = Nothing
              ' One hit is enough to decide, so the search is limited to a single result.
              Dim ClsL_SearchArgument As New CYRIBEX_SEARCH_DATA_ARGUMENT
              ClsL_SearchArgument.Int32_GetCount = 1

              ' Runs an equality search for the key built above and returns the matching record
              ' numbers in Int64_DataNo, or leaves it Nothing when nothing matches.
              GetMemorySearch( _
                               .SearchInfo(NumL_SearchDataNameNo).Name, _
                               UniqueSearchArgument, _
                               ClsPrv_FileInfo(IntVal_FileNo(I)), _
                               CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL, _
                               Int64_DataNo, _
                               ClsL_SearchArgument, _
                               True)

              '3.2.4.0 
              If Int64_DataNo IsNot Nothing AndAlso Int64_DataNo(0) <> Int64Ref_WriteRecodeNo Then
                '3.2.4.1
                BlnL_DeleteFlgFoundSearchCheck = True
                Exit For
              End If
            Next J
          End If

        End With

        ' The first duplicate ends the outer loop as well, and the remaining objects are not
        ' checked.
        If BlnL_DeleteFlgFoundSearchCheck = True Then
          Exit For
        End If
      Next I

      '3.9.0.0 返り値設定
      IsWrite_DataFile = Not (BlnL_DeleteFlgFoundSearchCheck)

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_IS_WRITE_DATA_FILE02)
    End Try
  End Function

  '<Write_DataFile
  ' 機能     : データファイルに書込＋検索ファイルに書込
  ' 返り値   : TRUE : 成功
  '          : FALSE: 失敗
  ' 備考     :
  ' 引き数   : 
  '          : ClsRef_Class :
  '          : StrVal_Name :
  '          : Int64Ref_WriteRecodeNo :
  '          : 
  '>
  Public Function Write_DataFile(ByRef ClsRef_Class As Object, _
                                 ByRef Int32Ref_ChangeCount As Integer, _
                                 ByVal StrVal_Name As String, _
                                 ByRef Int64Ref_WriteRecodeNo As Long _
                                 ) As Boolean

    Dim NumL_FileNo As CYRIBEX_FILE_NO

    '1.1.0.1.0 初期化
    Write_DataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try

      '1.1.0.0.0 対象データファイルNo取得
      NumL_FileNo = DataFileNameToFileNo(StrVal_Name)

      If NumL_FileNo <> CYRIBEX_FILE_NO.File_UnKnown Then
        ' The name is resolved to a file number. An unknown name returns False and leaves the
        ' error number at ERR_SUCCESS.
        Write_DataFile = Write_DataFile(ClsRef_Class, Int32Ref_ChangeCount, NumL_FileNo, Int64Ref_WriteRecodeNo)
      End If

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_WRITE_DATA_FILE)
    End Try

  End Function

  '<Write_DataFile
  ' 機能     : データファイルに書込＋検索ファイルに書込
  ' 返り値   : TRUE : 成功
  '          : FALSE: 失敗
  ' 備考     :
  ' 引き数   : 
  '          : ClsRef_Class :
  '          : Int32Ref_ChangeCount :　変更されたフィールドのコントロールの数
  '          : IntVal_FileNo :
  '          : Int64Ref_WriteRecodeNo :
  '          : 
  '>
  Public Function Write_DataFile(ByRef ClsRef_Class As Object, _
                                 ByRef Int32Ref_ChangeCount As Integer, _
                                 ByVal IntVal_FileNo As CYRIBEX_FILE_NO, _
                                 ByRef Int64Ref_WriteRecodeNo As Long _
                                 ) As Boolean

    Write_DataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try
      '1.1.0.0.0 ローカル変数宣言
      Dim ClsL_Class(0) As Object
      ' Wraps the object and file number into one-element arrays. Int32Ref_ChangeCount and
      ' Int64Ref_WriteRecodeNo are passed ByRef, so values set by the callee reach the caller
      ' directly.
      Dim NumL_FileNo(0) As CYRIBEX_FILE_NO

      ClsL_Class(0) = ClsRef_Class
      ' ClsL_Class is a new array, so if the callee replaces its element, ClsRef_Class does not
      ' change.
      NumL_FileNo(0) = IntVal_FileNo

      '2.0.0.1.0 １レコード書込み処理本関数へ処理を移す
      Write_DataFile = Write_DataFile(ClsL_Class, Int32Ref_ChangeCount, NumL_FileNo, Int64Ref_WriteRecodeNo)

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_WRITE_DATA)
    End Try
  End Function

  '<Write_DataFile
  ' 機能     : データファイルに書込＋検索ファイルに書込、配列
  ' 返り値   : TRUE : 成功
  '          : FALSE: 失敗
  ' 備考     :
  ' 引き数   : 
  '          : ClsRef_Class :
  '          : Int32Ref_ChangeCount :
  '          : IntVal_FileNo :
  '          : Int64Ref_WriteRecodeNo :
  '          : 
  '>
  Public Function Write_DataFile(ByRef ClsRef_Class() As Object, _
                                 ByRef Int32Ref_ChangeCount As Integer, _
                                 ByVal IntVal_FileNo() As CYRIBEX_FILE_NO, _
                                 ByRef Int64Ref_WriteRecodeNo As Long _
                                 ) As Boolean

    Write_DataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    ' Every array-based write goes through Write_OneBlockDataFile with True as its fifth argument.
    ' Record number and change count flow back through the ByRef parameters.
    Try
      '1.1.0.0.0 共通レコード書込処理呼び出し
      Write_DataFile = Write_OneBlockDataFile(ClsRef_Class, _
                                              Int32Ref_ChangeCount, _
                                              IntVal_FileNo, _
                                              Int64Ref_WriteRecodeNo, _
                                              True)

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_WRITE_DATA1)
    End Try

  End Function

  '<Write_DataFile
  ' 機能     : データファイルに書込＋検索ファイルに書込、配列
  '          : リンクデータID情報指定
  ' 返り値   : TRUE : 成功
  '          : FALSE: 失敗
  ' 備考     :
  '>
  Public Function Write_DataFile(ByRef ClsRef_Class() As Object, _
                                 ByRef Int32Ref_ChangeCount() As Integer, _
                                 ByVal IntVal_FileNo() As CYRIBEX_FILE_NO, _
                                 ByRef Int64Ref_WriteRecodeNo() As Long, _
                                 ByVal IntVal_SetLinkDataIDInfo() As Integer) As Boolean

    Write_DataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    ' Same path as the array overload above, but with per-object change counts and record numbers,
    ' plus the link data ID info passed as a further argument.
    Try
      '1.1.0.0.0 共通レコード書込処理呼び出し
      Write_DataFile = Write_OneBlockDataFile(ClsRef_Class, _
                                              Int32Ref_ChangeCount, _
                                              IntVal_FileNo, _
                                              Int64Ref_WriteRecodeNo, _
                                              True, _
                                              IntVal_SetLinkDataIDInfo)

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_WRITE_DATA1)
    End Try

  End Function

  '<Write_DirectOneBlockDataFile
  ' 機能     : １レコードを直接書込
  ' 返り値   : TRUE : 成功
  '          : FALSE: 失敗
  ' 備考     :
  '>
  Public Function Write_DirectOneBlockDataFile(ByRef ClsRef_Class As Object, _
                                               ByRef Int32Ref_ChangeCount As Integer, _
                                               ByVal IntVal_FileNo As CYRIBEX_FILE_NO, _
                                               ByRef Int64Ref_WriteRecodeNo As Long _
                                              ) As Boolean

    ' Wraps one record so it can go to the array overload of the same name, then copies the counts
    ' back.
    Write_DirectOneBlockDataFile = False

    '1.0.0.0.0 SetErrorNo
    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

    Try
      Dim ClsL_Class() As Object = Nothing
      Dim ClsL_ChangeCount() As Integer = Nothing
      Dim NumL_FileNo() As CYRIBEX_FILE_NO = Nothing
      Dim Int64L_WriteRecodeNo() As Long = Nothing

      '1.1.0.0.0 
      ReDim ClsL_Class(0)
      ' ReDim with 0 gives exactly one element per array, matching the single record being
      ' written.
      ReDim ClsL_ChangeCount(0)
      ReDim NumL_FileNo(0)
      ReDim Int64L_WriteRecodeNo(0)

      '1.2.0.0.0 RecodeNoセット
      ClsL_Class(0) = ClsRef_Class
      ClsL_ChangeCount(0) = Int32Ref_ChangeCount
      NumL_FileNo(0) = IntVal_FileNo
      Int64L_WriteRecodeNo(0) = Int64Ref_WriteRecodeNo

      ' Array elements do not flow back into the ByRef scalars by themselves. The change count and
      ' record number are therefore copied back after the call, even if it returned False. If it
      ' throws, nothing is copied back.
      Write_DirectOneBlockDataFile = Write_DirectOneBlockDataFile(ClsL_Class, ClsL_ChangeCount, NumL_FileNo, Int64L_WriteRecodeNo)
      Int32Ref_ChangeCount = ClsL_ChangeCount(0)
      Int64Ref_WriteRecodeNo = Int64L_WriteRecodeNo(0)

    Catch ex As Exception
      '1.0.0.9.0 SetErrorNo
      SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_WRITE_DATA)
    End Try

  End Function

End Class
