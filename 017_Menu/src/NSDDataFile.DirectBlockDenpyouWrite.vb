' Rewrites records in data files under one management lock, taken on the first file of each
' request, and numbers and writes new slip headers. Write_DirectOneBlockDataFile rewrites existing
' records after checking their change counts. Write_DenpyouFile picks a writer by data style, and
' Write_DenpyouFile_OneData either re-checks and rewrites existing header records or numbers a new
' slip from the management counter or from a search of numbers already stored. Each writer opens
' the management file and its data files, then locks. It reads old records with Read_DataFile to
' compare change counts, builds write items with Write_CleateWriteData, carries the old record IDs
' over, stamps a new change count and writes with Write_OneDataFile. Every Exit Try passes through
' a Finally block that unlocks only a lock the call took and closes the files, and the stepped
' change counts go back to the caller for its next call.
Partial Public Class NSDDataFile
    Implements IDisposable

    '----------------------------------------------------------------------------
    '   変数定義
    '----------------------------------------------------------------------------
#Region "変数定義"

#End Region

#Region "ファイルデータの書き込み"

    '----------------------------------------------------------------------------
    '   機能：データファイル書込
    '
    '   戻値：True=正常終了、False=エラー
    '
    '   機能：指定されたデーファイルを１トランザクションで書き込み、
    '         主キーをロック（レコード番号の最大値＋１のデータを作成）して行う。
    '   備考：
    '----------------------------------------------------------------------------
    Public Function Write_DirectOneBlockDataFile(ByRef ClsRef_Class() As Object, ByRef Int32Ref_ChangeCount() As Integer, ByVal IntVal_FileNo() As CYRIBEX_FILE_NO, _
                                                 ByRef Int64Ref_WriteRecodeNo() As Long) As Boolean

        '********************************************************************
        '   変数定義
        '********************************************************************
        Dim IntLocal_Index As Integer
        Dim IntLocal_Loop1 As Integer
        ' Stays 0 throughout; it only serves as index 0, picking the entry whose file is locked
        ' and unlocked and whose new data supplies UseKind(1).
        Dim IntLocal_RecodeChangeCount As Integer
        ' Change count that Read_DataFile returns for the record being checked; reused for every
        ' entry.
        Dim IntLocal_ReadChangeCount As Integer
        ' Set only after Lock_Management succeeds, so the Finally block never unlocks a lock this
        ' call does not hold.
        Dim bLocal_OutSideLock As Boolean

        ' One Long() of record IDs per entry, in the order of ClsRef_Class; filled by the read
        ' pass and consumed by the write pass.
        Dim arylistLocal_doubleReadFileRecodeNo As ArrayList

        '初期化
        Write_DirectOneBlockDataFile = False
        ' The result becomes True only when every entry has a non-zero record number, an unchanged
        ' change count and a successful write; each Exit Try leaves the False set above, with the
        ' error number set here unless a later step replaces it.
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        bLocal_OutSideLock = False

        IntLocal_ReadChangeCount = 0

        arylistLocal_doubleReadFileRecodeNo = Nothing

        IntLocal_RecodeChangeCount = 0

        Try

            '初期確認
            If (OpenFile_Management() = False) Then
                Exit Try
            End If

            'データファイルＯＰＥＮ
            For IntLocal_Index = 0 To IntVal_FileNo.Length - 1

                ' Every listed file must open; one failure ends the call before the lock is taken,
                ' so bLocal_OutSideLock stays False.
                If (OpenFile_DataFile(IntVal_FileNo(IntLocal_Index)) = False) Then
                    Exit Try
                End If
            Next

            '排他中か？
            If (Lock_Management(ClsPrv_FileInfo(IntVal_FileNo(IntLocal_RecodeChangeCount)).FileNo) = False) Then
                ' A single lock is taken, on the management of the first entry's file, however
                ' many files the request writes.
                Exit Try
            End If
            bLocal_OutSideLock = True

            '作業領域（退避）
            Dim IntLocal_WorkDataCount As Integer
            Dim ClsLocal_WorkDataClass() As Object
            Dim longLocal_WorkFileRecodeNo() As Long

            IntLocal_WorkDataCount = ClsRef_Class.Length
            ' Clone copies the array but not the objects it holds; old data is read through this
            ' copy while ClsRef_Class supplies the data to write.
            ClsLocal_WorkDataClass = ClsRef_Class.Clone

            longLocal_WorkFileRecodeNo = Nothing
            ' The list was set to Nothing during initialisation, so a new list is always created
            ' here.
            If (arylistLocal_doubleReadFileRecodeNo Is Nothing) Then
                arylistLocal_doubleReadFileRecodeNo = New ArrayList
            End If

            'データファイルの情報を読込み（ＣＨＥＣＫ）
            If (Int32Ref_ChangeCount Is Nothing) OrElse _
               (Int32Ref_ChangeCount.Length < IntLocal_WorkDataCount) Then

                ' ReDim Preserve on the ByRef array hands the caller an array with one count per
                ' entry; the added slots are 0, so a record whose stored count is not 0 then fails
                ' the count check below.
                ReDim Preserve Int32Ref_ChangeCount(IntLocal_WorkDataCount - 1)
            End If

            If (Int64Ref_WriteRecodeNo.Length < IntLocal_WorkDataCount) Then
                ' Added slots are 0, and a 0 record number ends the read loop below, so every
                ' entry must bring a real record number.
                ReDim Preserve Int64Ref_WriteRecodeNo(IntLocal_WorkDataCount - 1)
            End If

            ' UseKind(0) holds the use kind of the old data and UseKind(1) that of the new data;
            ' both go to Write_OneDataFile, and USE_UNKNOWN remains wherever no numeric value is
            ' found.
            Dim UseKind(0 To 1) As CYRIBEX_DATA_USE_KIND

            For IntLocal_Loop1 = 0 To UseKind.Length - 1
                UseKind(IntLocal_Loop1) = CYRIBEX_DATA_USE_KIND.USE_UNKNOWN
            Next

            '（旧データ）
            For IntLocal_Loop1 = 0 To (IntLocal_WorkDataCount - 1)

                'レコード番号チェック
                If (Int64Ref_WriteRecodeNo(IntLocal_Loop1) = 0) Then

                    ' A 0 record number means there is no record to rewrite; this method never
                    ' creates records, so the call ends with False.
                    Exit Try
                End If

                'レコードＯＰＥＮ
                Read_DataFile(ClsLocal_WorkDataClass(IntLocal_Loop1), IntLocal_ReadChangeCount, ClsPrv_FileInfo(IntVal_FileNo(IntLocal_Loop1)).FileNo, _
                              Int64Ref_WriteRecodeNo(IntLocal_Loop1), longLocal_WorkFileRecodeNo)

                '更新件数の確認
                If (Int32Ref_ChangeCount(IntLocal_Loop1) <> IntLocal_ReadChangeCount) Then

                    ' The caller's count from its earlier read must equal the stored count; a
                    ' difference means the record was rewritten since then, so nothing is written
                    ' and ERR_CHANGE_DATA is reported.
                    SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_CHANGE_DATA)
                    Exit Try
                End If

                '使用区分取得
                If (String.IsNullOrEmpty(ClsPrv_FileInfo(IntVal_FileNo(IntLocal_Loop1)).DataUseFieldName) = False) Then

                    'データ使用区分情報取得
                    Dim objLocal_UseField As Object

                    ' Reads the use field named in the file info from the old data just read; each
                    ' entry overwrites UseKind(0), so the last entry with a numeric value decides
                    ' it.
                    objLocal_UseField = GetFieldObjectValue(ClsLocal_WorkDataClass(IntLocal_Loop1), _
                                                            ClsPrv_FileInfo(IntVal_FileNo(IntLocal_Loop1)).DataUseFieldName)

                    If (Not objLocal_UseField Is Nothing) Then

                        ' A missing or non-numeric value leaves UseKind(0) as it was, including a
                        ' kind set by an earlier entry.
                        If (IsNumeric(objLocal_UseField) = True) Then

                            UseKind(0) = objLocal_UseField
                        End If
                    End If
                End If

                '読込んだレコード番号を保持
                arylistLocal_doubleReadFileRecodeNo.Add(longLocal_WorkFileRecodeNo)
            Next

            '使用区分取得
            If (String.IsNullOrEmpty(ClsPrv_FileInfo(IntVal_FileNo(IntLocal_RecodeChangeCount)).DataUseFieldName) = False) Then

                'データ使用区分情報取得
                Dim objLocal_UseField As Object

                ' UseKind(1) comes only from the new data of the first entry, ClsRef_Class(0), not
                ' from the work copy.
                objLocal_UseField = GetFieldObjectValue(ClsRef_Class(IntLocal_RecodeChangeCount), _
                                                        ClsPrv_FileInfo(IntVal_FileNo(IntLocal_RecodeChangeCount)).DataUseFieldName)

                If (Not objLocal_UseField Is Nothing) Then

                    If (IsNumeric(objLocal_UseField) = True) Then

                        UseKind(1) = objLocal_UseField
                    End If
                End If
            End If

            '（書き込みデータの作成）
            Dim IntLocal_SearchLoop1 As Integer
            Dim IntLocal_SearchLoop2 As Integer

            IntLocal_SearchLoop1 = 0

            'ヘッダファイル分書き込み
            For IntLocal_Loop1 = 0 To (IntLocal_WorkDataCount - 1)

                ' Write_CleateWriteData returns the CYRIBEX_DATA_DataInfo items for one data
                ' object; this method always passes data type number 0.
                Dim ClsLocal_WriteWkData() As CYRIBEX_DATA_DataInfo
                ' bLocal_WriteData is set False just before the test and never changed, so the
                ' record number alone decides whether the count is stepped.
                Dim bLocal_WriteData As Boolean

                'データ書込み準備
                ClsLocal_WriteWkData = Write_CleateWriteData(ClsRef_Class(IntLocal_Loop1), _
                                                             ClsPrv_FileInfo(IntVal_FileNo(IntLocal_Loop1)), _
                                                             0)

                'レコード番号（既存）の設定
                If (Not arylistLocal_doubleReadFileRecodeNo(IntLocal_Loop1) Is Nothing) Then

                    ' Stored IDs are copied into the new items by position, so each item keeps the
                    ' ID of the record it replaces; items past the number of stored IDs keep the
                    ' IDs Write_CleateWriteData gave them, e.g. 3 stored IDs and 5 items leave
                    ' items 3 and 4 unchanged.
                    longLocal_WorkFileRecodeNo = DirectCast(arylistLocal_doubleReadFileRecodeNo(IntLocal_Loop1), Long()).Clone

                    '読込んだデータから書き込みデータに設定
                    For IntLocal_SearchLoop1 = 0 To ClsLocal_WriteWkData.Length - 1

                        If (longLocal_WorkFileRecodeNo.Length - 1) >= IntLocal_SearchLoop1 Then

                            ClsLocal_WriteWkData(IntLocal_SearchLoop1).Cls_DataRecodeInfo.Int64_ID = longLocal_WorkFileRecodeNo(IntLocal_SearchLoop1)
                        End If
                    Next
                End If

                'データ書込み制御

                '削除区分判定
                bLocal_WriteData = False

                'データの更新
                If (Int64Ref_WriteRecodeNo(IntLocal_Loop1) <> 0) AndAlso _
                   (bLocal_WriteData = False) Then

                    ' Steps the caller's own array, so after a successful call it holds the counts
                    ' now written and can be passed to the next call as is.
                    Int32Ref_ChangeCount(IntLocal_Loop1) += 1

                    '変更回数のカウントオーバ
                    If (Int32Ref_ChangeCount(IntLocal_Loop1) = Integer.MaxValue) Then

                        ' Wraps before the Integer limit: a stored count of Integer.MaxValue - 1
                        ' steps to Integer.MaxValue here and is written as 1.
                        Int32Ref_ChangeCount(IntLocal_Loop1) = 1
                    End If

                    '変更回数の設定
                    For IntLocal_SearchLoop2 = 0 To ClsLocal_WriteWkData.Length - 1

                        ' Every item of the record gets the same new count.
                        ClsLocal_WriteWkData(IntLocal_SearchLoop2).Cls_DataRecodeInfo.Int32_ChangeCount = Int32Ref_ChangeCount(IntLocal_Loop1)
                    Next
                End If

                'レコードの書き込み（スキップはなし）
                If (Write_OneDataFile(ClsLocal_WriteWkData, _
                                      ClsPrv_FileInfo(IntVal_FileNo(IntLocal_Loop1)), _
                                      UseKind, _
                                      Int64Ref_WriteRecodeNo(IntLocal_Loop1)) = False) Then

                    ' Entries are written in order; a failed write stops the loop with False, and
                    ' nothing in this method undoes entries written before it.
                    Exit Try
                End If
            Next

            'ヘッダファイル分書き込み（終了）
            Write_DirectOneBlockDataFile = True

        Catch ex As Exception
            ' Any exception, including one thrown by a called method, surfaces only as this error
            ' number and a False result.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_WRITE_ONE_BLOCK_DATA2)
        Finally
            If (bLocal_OutSideLock) Then
                ' Uses the same index 0 as the lock, so the file that was locked is the one
                ' unlocked.
                UnLock_Management(ClsPrv_FileInfo(IntVal_FileNo(IntLocal_RecodeChangeCount)).FileNo)
            End If

            ' With StartOpen_EndClose the data files stay open for later calls; with any other
            ' open style they are closed after each call, whether it succeeded or not.
            If (IntPrv_OpenStyle <> CYRIBEX_DATA_OPEN_STYLE.StartOpen_EndClose) Then

                For IntLocal_Loop1 = 0 To IntVal_FileNo.Length - 1

                    CloseFile_DataFile(IntVal_FileNo(IntLocal_Loop1))
                Next
            End If

            ' The management file is closed on every exit, whatever the open style.
            CloseFile_Management()

            If (arylistLocal_doubleReadFileRecodeNo Is Nothing = False) Then

                For IntLocal_Loop1 = 0 To (arylistLocal_doubleReadFileRecodeNo.Count - 1)

                    arylistLocal_doubleReadFileRecodeNo(IntLocal_Loop1) = Nothing
                Next
                arylistLocal_doubleReadFileRecodeNo.Clear()
                arylistLocal_doubleReadFileRecodeNo = Nothing
            End If
        End Try
    End Function
#End Region

    '----------------------------------------------------------------------------
    '   機能：伝票書込
    '
    '   戻値：True=正常終了、False=エラー
    '
    '   機能：指定されたデーファイルに伝票の書込を行う 
    '   備考：
    '----------------------------------------------------------------------------
    Public Function Write_DenpyouFile(ByRef ClsRef_DenpyouDataInfo As CYRIBEX_DENPYOU_DATA_STYLE_INFO, _
                                     ByVal IntVal_DataTypeNo As Integer) As Boolean

        '初期化
        Write_DenpyouFile = False
        ' Styles other than the four in the Cases match nothing, so the result stays False with
        ' ERR_SUCCESS still set.
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)

        Try

            '伝票データ形式判定
            Select Case ClsRef_DenpyouDataInfo.Int_DataStyle
                'ＯＮＥデータかヘッダフィールドデータに＿の”single”または”その他”が書き込まれているか？
                Case CYRIBEX_DENPYOU_DATA_STYLE.STYLE_ONE_DATA, _
                     CYRIBEX_DENPYOU_DATA_STYLE.STYLE_ONE_ANY_STYLE_DATA, _
                     CYRIBEX_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI_ANY_STYLE
                    ' STYLE_ONE_DATA, STYLE_ONE_ANY_STYLE_DATA and STYLE_HEAD_MEISAI_ANY_STYLE all
                    ' take the header-only path, so only header data and header files are written
                    ' for them.
                    Write_DenpyouFile = Write_DenpyouFile_OneData(ClsRef_DenpyouDataInfo, _
                                                                  IntVal_DataTypeNo)

                    '伝票データのヘッダと明細でこのデータ
                Case CYRIBEX_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                    ' Only plain STYLE_HEAD_MEISAI goes to Write_DenpyouFile_HeaderMeisai.
                    Write_DenpyouFile = Write_DenpyouFile_HeaderMeisai(ClsRef_DenpyouDataInfo, _
                                                                       IntVal_DataTypeNo)

            End Select

        Catch ex As Exception
            ' Catches exceptions thrown during the dispatch; each writer also has its own Catch
            ' with its own error number.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_WRITE_DENPYOU_FILE)
        End Try
    End Function

    '----------------------------------------------------------------------------
    '   機能：伝票書込
    '
    '   戻値：True=正常終了、False=エラー
    '
    '   機能：指定されたデーファイルに伝票の書込を行う （ONEデータ）
    '   備考：入力単位でデータを読み出し、追加・変更をする必要がある。
    '         このルーチンは伝票データの追加・変更を行えるようにする。
    '         削除処理は行なわない。
    '        ※別途関数を作る必要がある。
    '        ※伝票データ書込、検索内容の更新検索検索ファイル
    '          複数トランザクション（レコードロック利用）で書込を行う。
    '----------------------------------------------------------------------------
    Private Function Write_DenpyouFile_OneData(ByRef ClsRef_DenpyouDataInfo As CYRIBEX_DENPYOU_DATA_STYLE_INFO, _
                                               ByVal IntVal_DataTypeNo As Integer) As Boolean
        '********************************************************************
        '   変数定義
        '********************************************************************
        Dim IntLocal_LastDenpyouFileNo As Integer

        Dim IntLocal_Loop1 As Integer
        ' Set only after the lock is taken, so the Finally block never unlocks a lock it does not
        ' hold.
        Dim bLocal_OutSideLock As Boolean

        ' Holds change counts, one per header record: read from the files on update, then stepped,
        ' then handed back to the caller as Int32_HeaderChangeCount.
        Dim longLocal_ReadFileRecodeNo() As Integer

        '初期化
        Write_DenpyouFile_OneData = False
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        bLocal_OutSideLock = False

        Try

            '伝票ファイル番号
            IntLocal_LastDenpyouFileNo = ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)

            '初期確認
            If (OpenFile_Management() = False) Then
                Exit Try
            End If

            'データファイルＯＰＥＮ
            For IntLocal_Loop1 = 0 To ClsRef_DenpyouDataInfo.Int_HeaderFileNo.Length - 1

                ' All header files are opened before the lock is taken; a failure ends the call
                ' with nothing locked.
                If (OpenFile_DataFile(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(IntLocal_Loop1)) = False) Then
                    Exit Try
                End If
            Next

            '排他中か？
            If (Lock_Management(ClsPrv_FileInfo(IntLocal_LastDenpyouFileNo).FileNo) = False) Then
                ' The lock is on the first header file's management; the counter read, increment
                ' and write-back for a new slip all happen while it is held.
                Exit Try
            End If
            bLocal_OutSideLock = True

            '作業領域（退避）
            Dim IntLocal_WorkDataCount As Integer
            Dim ClsLocal_WorkDataClass() As Object
            Dim longLocal_WorkFileRecodeNo() As Long

            IntLocal_WorkDataCount = ClsRef_DenpyouDataInfo.Cls_HeaerData.Length
            ' Clone copies the array but not the header objects; old data is read through this
            ' copy while Cls_HeaerData supplies the data to write.
            ClsLocal_WorkDataClass = ClsRef_DenpyouDataInfo.Cls_HeaerData.Clone

            If (ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo Is Nothing) Then

                ' An upper bound equal to the data count makes the array one element longer than
                ' Cls_HeaerData, all 0, which marks a new slip below; 2 header records give 3
                ' slots.
                ReDim ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntLocal_WorkDataCount)

            End If

            longLocal_WorkFileRecodeNo = Nothing

            ' ID arrays of the records read, one per header in read order; it stays empty for a
            ' new slip.
            Dim arylistLocal_ReadRecodeNo As New ArrayList

            'データファイルの情報を読込み（ＣＨＥＣＫ）
            longLocal_ReadFileRecodeNo = Nothing
            ' Sized to the record number array, so the counts handed back have that length, which
            ' can exceed the number of header records when the array was created above.
            ReDim longLocal_ReadFileRecodeNo(ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo.Length - 1)

            ' Element 0 alone decides between updating an existing slip and creating a new one.
            If (ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(0) <> 0) Then

                '（旧データ）
                For IntLocal_Loop1 = 0 To (ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo.Length - 1)

                    'レコードＯＰＥＮ
                    Read_DataFile(ClsLocal_WorkDataClass(IntLocal_Loop1), longLocal_ReadFileRecodeNo(IntLocal_Loop1), ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(IntLocal_Loop1)).FileNo, _
                                  ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntLocal_Loop1), longLocal_WorkFileRecodeNo)
                    ' Each read adds one entry before its check; a failed check leaves the method,
                    ' so the write pass only sees a list built from reads that all passed.
                    arylistLocal_ReadRecodeNo.Add(longLocal_WorkFileRecodeNo)

                    '更新件数の確認
                    If (ClsRef_DenpyouDataInfo.Int32_HeaderChangeCount(IntLocal_Loop1) <> longLocal_ReadFileRecodeNo(IntLocal_Loop1)) Then

                        ' Compares the caller's count with the one just read; a difference means
                        ' another write happened after the caller read the slip, and nothing is
                        ' written.
                        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_CHANGE_DATA)
                        Exit Try
                    End If
                Next
            End If

            '最新のレコードを取得番号を＋１（データがないときは、ヘッダファイル情報より取得する）
            Dim ReadManegeInfo As CYRIBEX_DATA_ManagementInfo
            Dim WriteManageInfo As CYRIBEX_DATA_ManagementInfo

            Dim longLocal_DenpyouNo As Long     '伝票番号

            'データファイル情報にあり
            If (ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(0) = 0) Then

                ' New slip: the counter in the first header file's management info is read,
                ' stepped and passed to the write-back call after the Select, even for
                ' STYLE_AUTO_NO_FREE, where no number is assigned.
                ReadManegeInfo = New CYRIBEX_DATA_ManagementInfo
                WriteManageInfo = New CYRIBEX_DATA_ManagementInfo

                ReadWrite_Management(CYRIBEX_FILE_READ_WRITE.FILE_READ, ClsPrv_FileInfo(IntLocal_LastDenpyouFileNo).FileNo, CYRIBEX_FILE_STATE.STATE_SERVER, _
                                     ReadManegeInfo, WriteManageInfo)

                ' Example: a stored counter of 41 becomes 42, which STYLE_NO uses as the slip
                ' number.
                ReadManegeInfo.Int64_NoCount += 1

                longLocal_DenpyouNo = 0

                '伝票NOタイプにより番号計算
                Select Case ClsRef_DenpyouDataInfo.Int_DenpyouNoStyle

                    '通番
                    Case CYRIBEX_DENPYOU_NO_STYLE.STYLE_NO

                        longLocal_DenpyouNo = ReadManegeInfo.Int64_NoCount

                        '４桁＋２桁
                    Case CYRIBEX_DENPYOU_NO_STYLE.STYLE_YM4, CYRIBEX_DENPYOU_NO_STYLE.STYLE_YM5, _
                         CYRIBEX_DENPYOU_NO_STYLE.STYLE_Year6, CYRIBEX_DENPYOU_NO_STYLE.STYLE_Year7

                        Dim ClsLocal_Date As New CYRIBEXDate
                        Dim strLocal_Date As String

                        strLocal_Date = Nothing
                        If (String.IsNullOrEmpty(ClsRef_DenpyouDataInfo.Str_DenpyouNoStyleYMField) = False) Then

                            Dim ClsLocal_FieldInfo As System.Reflection.FieldInfo

                            ' Takes the date for the number by reflection from the named field of
                            ' the first header; if the name is empty or matches no field,
                            ' strLocal_Date stays Nothing and the current date is used below.
                            ClsLocal_FieldInfo = ClsRef_DenpyouDataInfo.Cls_HeaerData(0).GetType.GetField(ClsRef_DenpyouDataInfo.Str_DenpyouNoStyleYMField)

                            If (ClsLocal_FieldInfo Is Nothing = False) Then

                                strLocal_Date = ClsLocal_Date.GetDay_DateFormat("yyyy/MM/dd", _
                                                                                CType(ClsLocal_FieldInfo.GetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(0)), Date))
                            End If
                        End If

                        Dim IntLocal_YMSLength As Integer
                        Dim IntLocal_YSLength As Integer

                        ' These defaults suit STYLE_YM4: 4 prefix digits taken from the date and 4
                        ' serial digits.
                        IntLocal_YMSLength = 4
                        IntLocal_YSLength = 4

                        '伝票ナンバタイプによりDigが変わる
                        Select Case ClsRef_DenpyouDataInfo.Int_DenpyouNoStyle

                            Case CYRIBEX_DENPYOU_NO_STYLE.STYLE_YM4
                                IntLocal_YMSLength = 4
                            Case CYRIBEX_DENPYOU_NO_STYLE.STYLE_YM5
                                IntLocal_YMSLength = 5
                            Case CYRIBEX_DENPYOU_NO_STYLE.STYLE_Year6
                                IntLocal_YMSLength = 6
                                ' The year styles take only 2 prefix digits from the date, leaving
                                ' 6 or 7 serial digits.
                                IntLocal_YSLength = 2
                            Case CYRIBEX_DENPYOU_NO_STYLE.STYLE_Year7
                                IntLocal_YMSLength = 7
                                IntLocal_YSLength = 2
                        End Select

                        ' An exception here is swallowed, and strLocal_Date keeps the value it had
                        ' before the failing step.
                        Try

                            If (String.IsNullOrEmpty(strLocal_Date) = True) Then        '空白の時は、日付はシステム日付

                                strLocal_Date = ClsLocal_Date.DateFormat(Now, "yyyyMMdd")
                            Else

                                strLocal_Date = ClsLocal_Date.DateFormat(strLocal_Date, "yyyyMMdd")
                            End If

                            ' Builds the highest key of the period: dropping the first 2 digits of
                            ' yyyyMMdd gives yyMM for 4 prefix digits or yy for 2, padded with 9s
                            ' to YMSLength + 4 characters, e.g. STYLE_YM4 turns "YYMM" into
                            ' "YYMM9999" and STYLE_Year6 turns "YY" into "YY99999999".
                            strLocal_Date = strLocal_Date.Substring(2, IntLocal_YSLength).PadRight(IntLocal_YMSLength + 4, "9"c)

                        Catch ex As Exception
                        Finally
                            If (ClsLocal_Date Is Nothing = False) Then

                                ClsLocal_Date = Nothing
                            End If
                        End Try

                        Dim strLocal_HisID As String

                        ' History ID "00" (0 padded to 2 digits) goes in front of every search
                        ' value, so for STYLE_YM4 the key searched is "00YYMM9999".
                        strLocal_HisID = Convert.ToString(0).PadLeft(2, "0"c)

                        '検索キー設定
                        With ClsPrv_FileInfo(IntLocal_LastDenpyouFileNo)

                            Dim IntLocal_SearchInfoNo As Integer
                            Dim IntLocal_Loop2 As Integer = 0

                            Dim IntLocal_SearchNameNo As Integer
                            Dim ClsLocal_SearchInfo As CYRIBEX_SEARCH_DATA_NAME_INFO

                            Dim IntLocal_FiledCount As Integer
                            Dim ClsLocal_FieldsInfo As CYRIBEX_SEARCH_KEY_FIELDS_INFO

                            Dim objLocal_SearchKeyHash As Object

                            Dim GetArgInfo As CYRIBEX_SEARCH_ARGUMENT_INFO

                            Dim longLocal_HitCount As Integer

                            Dim AryClsLocal_GetData() As CYRIBEX_DATA_SearchKeyInfo
                            Dim AryStyle() As CYRIBEX_SEARCH_GET_STYLE

                            'サーチキー情報セット
                            For IntLocal_SearchInfoNo = 0 To .UniqueDataFieldInfo.UniqueInfoCount - 1

                                'サーチキーＮＯ更新
                                IntLocal_SearchNameNo = .UniqueDataFieldInfo(IntLocal_SearchInfoNo).SearchDataNameNo

                                'サーチキー情報取得
                                ClsLocal_SearchInfo = ClsPrv_FileInfo(IntLocal_LastDenpyouFileNo).SearchInfo(IntLocal_SearchNameNo)

                                'フィールド数取得
                                IntLocal_FiledCount = .SearchInfo(IntLocal_SearchNameNo).FieldNames.Length

                                ' One search runs for each unique-field entry of the first header
                                ' file, with a field list sized to that search's field names.
                                ClsLocal_FieldsInfo = New CYRIBEX_SEARCH_KEY_FIELDS_INFO
                                ReDim ClsLocal_FieldsInfo.Item(IntLocal_FiledCount - 1)

                                'サーチキー情報設定
                                For IntLocal_Loop2 = 0 To IntLocal_FiledCount - 1

                                    ClsLocal_FieldsInfo.Item(IntLocal_Loop2) = New CYRIBEX_SEARCH_KEY_FIELD_INFO

                                    With ClsLocal_FieldsInfo.Item(IntLocal_Loop2)

                                        .FieldName = ClsPrv_FileInfo(IntLocal_LastDenpyouFileNo).SearchInfo(IntLocal_SearchNameNo).FieldNames(IntLocal_Loop2).Clone
                                        ' Every field of the search gets the same combined value
                                        ' "00" & strLocal_Date; no field data from the slip is
                                        ' used.
                                        .SearchData = New Object() {strLocal_HisID & strLocal_Date}
                                    End With
                                Next

                                'サーチキーハッシュ作成
                                objLocal_SearchKeyHash = SetDataClassSearchKeyData(ClsPrv_FileInfo(IntLocal_LastDenpyouFileNo), _
                                                                                   ClsLocal_FieldsInfo)

                                'サーチ引数設定
                                GetArgInfo = New CYRIBEX_SEARCH_ARGUMENT_INFO
                                ' The CYRIBEX_SEARCH_ARGUMENT_INFO created on the line above is
                                ' replaced by the one GetArgumentInfo returns.
                                GetArgInfo = GetArgumentInfo(ClsPrv_FileInfo(IntLocal_LastDenpyouFileNo), IntLocal_SearchNameNo, _
                                                             0, objLocal_SearchKeyHash, ClsLocal_SearchInfo, Nothing, -1)

                                longLocal_HitCount = 1

                                AryClsLocal_GetData = Nothing

                                'データ取得
                                AryStyle = New CYRIBEX_SEARCH_GET_STYLE(IntLocal_FiledCount - 1) {}
                                For IntLocal_Loop2 = 0 To AryStyle.Length - 1
                                    ' Every field is searched with GET_LT_EQUAL against the all-9
                                    ' key, so a hit is a stored key at or below it.
                                    AryStyle(IntLocal_Loop2) = CYRIBEX_SEARCH_GET_STYLE.GET_LT_EQUAL
                                Next

                                If (GetInputSearchKeyData(GetArgInfo, AryStyle, ClsLocal_SearchInfo, _
                                                          IntLocal_SearchNameNo, AryClsLocal_GetData, longLocal_HitCount, CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True) Then

                                    ' A hit counts only when its first display value starts with
                                    ' the same year or year-month prefix, so a hit from an earlier
                                    ' period is ignored and the serial restarts; the replaced
                                    ' strLocal_Date is the key for later unique-field searches.
                                    If (AryClsLocal_GetData Is Nothing = False) AndAlso _
                                       (AryClsLocal_GetData(0).Obj_DispData(0).ToString.StartsWith(strLocal_Date.Substring(0, IntLocal_YSLength))) Then

                                        strLocal_Date = AryClsLocal_GetData(0).Obj_DispData(0)
                                    End If
                                End If
                            Next
                        End With

                        '連番取得
                        longLocal_DenpyouNo = CLng(strLocal_Date.Substring(IntLocal_YSLength, IntLocal_YMSLength))
                        ' The serial digits follow the prefix: a hit "YYMM0012" gives 12, stepped
                        ' to 13, while the untouched "YYMM9999" gives 9999, stepped to 10000.
                        longLocal_DenpyouNo += 1

                        ' Reaching 10^YMSLength resets the serial to 1, so the first slip of a
                        ' period gets 1; the prefix is then added back, so prefix P with serial 13
                        ' in STYLE_YM4 gives P × 10000 + 13.
                        If (longLocal_DenpyouNo >= 10 ^ IntLocal_YMSLength) Then
                            longLocal_DenpyouNo = 1
                        End If

                        '年月８桁＋４桁
                        longLocal_DenpyouNo = longLocal_DenpyouNo + (Convert.ToInt64(strLocal_Date.Substring(0, IntLocal_YSLength)) * (10 ^ IntLocal_YMSLength))

                        '伝票自動採番しない
                    Case CYRIBEX_DENPYOU_NO_STYLE.STYLE_AUTO_NO_FREE
                End Select

                '管理情報を書込
                ReadWrite_Management(CYRIBEX_FILE_READ_WRITE.FILE_WRITE, ClsPrv_FileInfo(IntLocal_LastDenpyouFileNo).FileNo, CYRIBEX_FILE_STATE.STATE_SERVER, _
                                     ReadManegeInfo, WriteManageInfo)

                Dim strLocal_DenpyouNoStr As String

                ' STYLE_NO numbers are zero-padded to 8 characters (42 becomes "00000042"); dated
                ' numbers use plain ToString.
                strLocal_DenpyouNoStr = longLocal_DenpyouNo.ToString()
                Select Case ClsRef_DenpyouDataInfo.Int_DenpyouNoStyle

                    '通番
                    Case CYRIBEX_DENPYOU_NO_STYLE.STYLE_NO
                        strLocal_DenpyouNoStr = longLocal_DenpyouNo.ToString.PadLeft(8, "0"c)
                End Select

                '伝票NO設定
                Dim ClsLocal_FieldInfo2 As System.Reflection.FieldInfo

                ' The number goes only into the field named by Str_DenpyouNoField on the first
                ' header; STYLE_AUTO_NO_FREE keeps what the caller put there, and a name that
                ' matches no field leaves the data unchanged.
                ClsLocal_FieldInfo2 = ClsRef_DenpyouDataInfo.Cls_HeaerData(0).GetType.GetField(ClsRef_DenpyouDataInfo.Str_DenpyouNoField)

                If (ClsLocal_FieldInfo2 Is Nothing = False) AndAlso _
                   (ClsRef_DenpyouDataInfo.Int_DenpyouNoStyle <> CYRIBEX_DENPYOU_NO_STYLE.STYLE_AUTO_NO_FREE) Then

                    Dim objLocal_SetValue As Object

                    objLocal_SetValue = GetValue_SettingFieldValue(ClsLocal_FieldInfo2, strLocal_DenpyouNoStr)

                    ClsLocal_FieldInfo2.SetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(0), objLocal_SetValue)
                End If
            End If

            '（書き込みデータの作成）
            Dim IntLocal_SearchLoop1 As Integer
            Dim IntLocal_SearchLoop2 As Integer

            ' Both use kinds stay USE_UNKNOWN on this path; no use field is read for slips.
            Dim UseKind(0 To 1) As CYRIBEX_DATA_USE_KIND
            UseKind(0) = CYRIBEX_DATA_USE_KIND.USE_UNKNOWN
            UseKind(1) = CYRIBEX_DATA_USE_KIND.USE_UNKNOWN

            'ヘッダファイル分書き込み
            For IntLocal_Loop1 = 0 To (ClsRef_DenpyouDataInfo.Cls_HeaerData.Length - 1)

                Dim ClsLocal_WriteWkData() As CYRIBEX_DATA_DataInfo

                'データ書込み準備
                ClsLocal_WriteWkData = Write_CleateWriteData(ClsRef_DenpyouDataInfo.Cls_HeaerData(IntLocal_Loop1), _
                                                             ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(IntLocal_Loop1)), _
                                                             IntVal_DataTypeNo)

                'レコード番号（既存）の設定
                If (arylistLocal_ReadRecodeNo.Count > IntLocal_Loop1) AndAlso _
                   (Not arylistLocal_ReadRecodeNo(IntLocal_Loop1) Is Nothing) Then

                    longLocal_WorkFileRecodeNo = DirectCast(arylistLocal_ReadRecodeNo(IntLocal_Loop1), Long())

                    '読込んだデータから書き込みデータに設定
                    For IntLocal_SearchLoop1 = 0 To ClsLocal_WriteWkData.Length - 1

                        ' Reached only on update. For a new slip the list is empty, so the IDs
                        ' from Write_CleateWriteData are kept.
                        If (longLocal_WorkFileRecodeNo.Length - 1) >= IntLocal_SearchLoop1 Then

                            ClsLocal_WriteWkData(IntLocal_SearchLoop1).Cls_DataRecodeInfo.Int64_ID = longLocal_WorkFileRecodeNo(IntLocal_SearchLoop1)
                        End If
                    Next
                End If

                'データの更新
                If (ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntLocal_Loop1) <> 0) Then

                    '書込み用回数を+１（再度同時書込用）
                    longLocal_ReadFileRecodeNo(IntLocal_Loop1) = ClsRef_DenpyouDataInfo.Int32_HeaderChangeCount(IntLocal_Loop1) + 1

                    '変更回数のカウントオーバ
                    If (longLocal_ReadFileRecodeNo(IntLocal_Loop1) = Integer.MaxValue) Then

                        ' Same wrap as in the block writer: a caller count of Integer.MaxValue - 1
                        ' steps to Integer.MaxValue and is replaced by 1.
                        longLocal_ReadFileRecodeNo(IntLocal_Loop1) = 1
                    End If

                    '変更回数の設定
                    For IntLocal_SearchLoop2 = 0 To ClsLocal_WriteWkData.Length - 1

                        ' Every item of the record gets the new count. A new slip never reaches
                        ' this branch, because its record numbers are 0 before the write, so its
                        ' counts stay 0 and are handed back as 0.
                        ClsLocal_WriteWkData(IntLocal_SearchLoop2).Cls_DataRecodeInfo.Int32_ChangeCount = longLocal_ReadFileRecodeNo(IntLocal_Loop1)
                    Next
                End If

                'レコードの書き込み（スキップはなし）
                If (Write_OneDataFile(ClsLocal_WriteWkData, _
                                      ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(IntLocal_Loop1)), _
                                      UseKind, _
                                      ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntLocal_Loop1)) = True) Then

                    '検索ファイル書込み
                    If (ConnectionData(ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(IntLocal_Loop1)), _
                                       ClsLocal_WriteWkData, _
                                       ClsRef_DenpyouDataInfo.Cls_HeaerData(IntLocal_Loop1), _
                                       IntVal_DataTypeNo) = False) Then
                        ' After each successful record write, ConnectionData gets the write items
                        ' and AddOneSearchInfoData gets the record number as it stands after the
                        ' write; either failing ends the call with False, while a False from
                        ' Write_OneDataFile skips both and the loop goes on.
                        Exit Try
                    End If

                    If (AddOneSearchInfoData(ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(IntLocal_Loop1)), _
                                             ClsRef_DenpyouDataInfo.Cls_HeaerData(IntLocal_Loop1), _
                                             ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntLocal_Loop1)) = False) Then

                        Exit Try
                    End If
                End If
            Next

            '変更回数の引渡し
            ClsRef_DenpyouDataInfo.Int32_HeaderChangeCount = longLocal_ReadFileRecodeNo

            'ヘッダファイル分書き込み（終了）
            Write_DenpyouFile_OneData = True

        Catch ex As Exception
            ' Exceptions from any step, including parts of the number search outside its own inner
            ' Try, end here with this error number.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_WRITE_DENPYOUFILE_ONEDATA)
        Finally
            If (bLocal_OutSideLock) Then
                ' Unlocks the same first header file that was locked.
                UnLock_Management(ClsPrv_FileInfo(IntLocal_LastDenpyouFileNo).FileNo)
            End If

            For IntLocal_Loop1 = 0 To ClsRef_DenpyouDataInfo.Int_HeaderFileNo.Length - 1

                ' The header files are closed on every exit, whatever the open style.
                CloseFile_DataFile(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(IntLocal_Loop1))
            Next

            CloseFile_Management()
        End Try
    End Function

End Class
