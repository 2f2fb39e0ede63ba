' Writes a voucher, made of header objects and detail-line objects, to their data files while
' holding a lock on the header file's management file. Write_DenpyouFile_HeaderMeisai runs the
' whole save in order. It opens the files and takes the lock. It then checks stored change counts
' against the caller's to reject stale edits. It asks Write_DenpyouFile_SetDenpyouNo to assign a
' voucher number to new vouchers, writes headers and then details, and can rewrite headers to hold
' the detail record numbers. Record numbers, change counts and IDs are read from and written back
' into the caller's NSD_DENPYOU_DATA_STYLE_INFO. Write_OneBlockDataFile wraps single values into
' arrays for the array overload of the same name.
Partial Public Class NSDDataFile

    Implements IDisposable

#Region "変数定義"

#End Region

#Region "伝票データファイル書込み処理"

    ''' <summary>
    ''' 伝票データファイルヘッダー明細データを書込む
    ''' </summary>
    ''' <param name="ClsRef_DenpyouDataInfo">データ情報</param>
    ''' <param name="IntVal_DataTypeNo">データタイプNo</param>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <remarks></remarks>
    Private Function Write_DenpyouFile_HeaderMeisai(ByRef ClsRef_DenpyouDataInfo As NSD_DENPYOU_DATA_STYLE_INFO, _
                                                    ByVal IntVal_DataTypeNo As Integer) As Boolean

        ' Resets the error number so the caller sees success unless a later step sets a specific
        ' code.
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Dim BlnLock As Boolean = False
        Dim IntCount As Integer = 0
        ' Taken from the first header file number; the same entry is used to lock here and to
        ' unlock in Finally.
        Dim IntOpenFileNo As Integer = 0
        Dim ClsList_WriteData As ArrayList = Nothing
        Dim ClsList_MeisaiId As ArrayList = Nothing
        Dim IntRecodeCount As Integer
        Dim LngID As Long
        Try
            'ファイルNo
            IntOpenFileNo = ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)

            ' The management file must be open before Lock_Management is called on it below.
            If Me.OpenFile_Management = False Then
                GoTo ReturnValue
            End If

            ' Each data file opened here is closed by a matching loop in Finally, which also runs
            ' on the GoTo exits.
            For IntCount = 0 To ClsRef_DenpyouDataInfo.Int_HeaderFileNo.Length - 1
                If Me.OpenFile_DataFile(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)) = False Then
                    GoTo ReturnValue
                End If
            Next
            For IntCount = 0 To ClsRef_DenpyouDataInfo.Int_MeisaiFileNo.Length - 1
                If Me.OpenFile_DataFile(ClsRef_DenpyouDataInfo.Int_MeisaiFileNo(0)) = False Then
                    GoTo ReturnValue
                End If
            Next

            ' BlnLock records that the lock was taken, so Finally only unlocks a lock this call
            ' holds.
            If Me.Lock_Management(ClsPrv_FileInfo(IntOpenFileNo).FileNo) = False Then
                GoTo ReturnValue
            End If
            BlnLock = True

            'ーーー　ヘッダーデータを書込む　ーーー

            'ヘッダーレコードNO
            IntRecodeCount = 0
            ' Number of header objects to write; it sizes the record-number table when the caller
            ' supplied none.
            IntRecodeCount = ClsRef_DenpyouDataInfo.Cls_HeaerData.Length

            'ヘッダーデータリストを取得
            Dim AryObj_HeaderList() As Object = ClsRef_DenpyouDataInfo.Cls_HeaerData.Clone()

            'ヘッダーレコードNoテーブル
            If ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo Is Nothing Then
                ' A newly created table holds only zeros, and zero marks a record that has not
                ' been written yet.
                ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo = New Long(IntRecodeCount) {}
            End If

            LngID = 0
            Dim AryBytHeaderChange As Integer()
            ' Holds the change count of each header record, first as read from the file and later
            ' as it will be written.
            ReDim AryBytHeaderChange(ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo.Length - 1)

            ' A zero first header record number means a new voucher, so there is nothing stored to
            ' compare and the change check is skipped.
            If ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(0) <> 0 Then

                'ーー　変更チェック　ーー

                For IntCount = 0 To ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo.Length - 1

                    Dim AryClassHeader As NSD_DATA_DataInfo() = Nothing

                    ' Reads the stored header record and returns its current change count into
                    ' AryBytHeaderChange for the comparison below.
                    If Me.Read_OneDataFile(AryClassHeader, AryBytHeaderChange(IntCount), Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)), _
                                           ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntCount), NSD_MASTER_READ_STYLE.ALL, NSD_MASTERDATA_DELETE_STYLE.OK_DATA) = False Then

                        GoTo ReturnValue
                    End If

                    ' Passes the stored blocks and the matching header list entry to
                    ' ConnectionData; a False result ends the save before anything is written.
                    If ConnectionData(Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)), AryClassHeader, _
                                      AryObj_HeaderList(IntCount), IntVal_DataTypeNo) = False Then
                        GoTo ReturnValue
                    End If

                    'IDを取得
                    LngID = AryClassHeader(0).Cls_DataRecodeInfo.Int64_ID

                    ' Optimistic check: the change count the caller loaded must still match the
                    ' file. Example: the caller read count 3 and another save raised it to 4, so
                    ' this returns ERR_CHANGE_DATA and writes nothing.
                    If ClsRef_DenpyouDataInfo.Int32_HeaderChangeCount(IntCount) <> AryBytHeaderChange(IntCount) Then
                        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA)
                        GoTo ReturnValue
                    End If
                Next


            End If

            'ーー　明細レコードを更新　ーー

            '明細レコードNO
            IntRecodeCount = ClsRef_DenpyouDataInfo.Cls_MeisaiData.Length

            '明細データリストを取得
            Dim AryObj_MeisaiList() As Object = ClsRef_DenpyouDataInfo.Cls_MeisaiData.Clone()

            '明細レコードNoテーブル
            If ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo Is Nothing Then
                ' Same as for headers: zero entries mean detail lines that have not been written
                ' yet.
                ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo = New Long(IntRecodeCount) {}
            End If

            'Add Mod 2011-07-08 明細ID
            If ClsList_MeisaiId Is Nothing Then
                ' One entry is added per detail line, in order. Lines that already had a record
                ' number add their ID, new lines add Nothing.
                ClsList_MeisaiId = New ArrayList
            End If

            ' Per-line change counts, filled by the read below only for lines that already have a
            ' record number.
            Dim AryBytMeisaiChange As Integer()
            ReDim AryBytMeisaiChange(ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo.Length - 1)
            For IntCount = 0 To ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo.Length - 1

                ' Only existing lines are read and checked; new lines get a Nothing placeholder in
                ' the ID list.
                If ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo(IntCount) <> 0 Then
                    Dim AryClassMeisai As NSD_DATA_DataInfo() = Nothing

                    ' Reads the stored detail record and its current change count.
                    If Me.Read_OneDataFile(AryClassMeisai, AryBytMeisaiChange(IntCount), Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_MeisaiFileNo(0)), _
                                           ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo(IntCount), NSD_MASTER_READ_STYLE.ALL, NSD_MASTERDATA_DELETE_STYLE.OK_DATA) = False Then

                        GoTo ReturnValue
                    End If

                    ' Here the data type number passed to ConnectionData is -1, not the caller's
                    ' value used for headers.
                    If ConnectionData(Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_MeisaiFileNo(0)), AryClassMeisai, _
                                      AryObj_MeisaiList(IntCount), -1) = False Then
                        GoTo ReturnValue
                    End If

                    'Add Mod 2011-07-08 明細ID 明細IDを取得
                    ClsList_MeisaiId.Add(AryClassMeisai(0).Cls_DataRecodeInfo.Int64_ID)

                    ' A stale detail line rejects the whole voucher with ERR_CHANGE_DATA before
                    ' any header or detail is written.
                    If ClsRef_DenpyouDataInfo.Int32_MeisaiChangeCount(IntCount) <> AryBytMeisaiChange(IntCount) Then
                        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_CHANGE_DATA)
                        GoTo ReturnValue
                    End If

                Else
                    ' The placeholder keeps index alignment, so a new line at position 2 still
                    ' finds its entry at index 2.
                    ClsList_MeisaiId.Add(Nothing)
                End If

            Next

            'ーー　伝票NOをセット　ーー

            If Write_DenpyouFile_SetDenpyouNo(ClsRef_DenpyouDataInfo) = False Then
                ' Numbering runs only after every change check has passed and before any record is
                ' written, so a rejected save never advances the number counter.
                GoTo ReturnValue
            End If

            'ーー　ファイル更新　ーー

            Dim UseKind(1) As NSD_DATA_USE_KIND
            ' Both use kinds stay unknown, and the same array is passed to every write in this
            ' method.
            UseKind(0) = NSD_DATA_USE_KIND.USE_UNKNOWN
            UseKind(1) = NSD_DATA_USE_KIND.USE_UNKNOWN

            Dim AryClass As NSD_DATA_DataInfo()
            Dim AryClassWork As NSD_DATA_DataInfo() = Nothing

            'ーー　ヘッダー更新　ーー

            If ClsList_WriteData Is Nothing Then
                ' Collects the blocks written for each header, by header index, for the link pass
                ' at the end.
                ClsList_WriteData = New ArrayList
            End If

            ' Headers are written before details so their record numbers exist when the detail
            ' lines are linked to them.
            For IntCount = 0 To ClsRef_DenpyouDataInfo.Cls_HeaerData.Length - 1

                AryClass = Me.Write_CleateWriteData(ClsRef_DenpyouDataInfo.Cls_HeaerData(IntCount), _
                                                    ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)), _
                                                    IntVal_DataTypeNo)

                ' Applies the stored header ID only when the change check found one; new vouchers
                ' keep the ID from Write_CleateWriteData.
                If LngID <> 0 Then
                    AryClass(0).Cls_DataRecodeInfo.Int64_ID = LngID
                End If

                If ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntCount) <> 0 Then
                    ' The next change count is the caller's count plus one, and it restarts at 1
                    ' when the sum reaches Integer.MaxValue. Example: 2147483646 + 1 gives
                    ' MaxValue, which is stored as 1. New records keep the 0 from ReDim.
                    AryBytHeaderChange(IntCount) = ClsRef_DenpyouDataInfo.Int32_HeaderChangeCount(IntCount) + 1
                    If AryBytHeaderChange(IntCount) = Integer.MaxValue Then
                        AryBytHeaderChange(IntCount) = 1
                    End If
                    ' Every block of the record carries the same change count.
                    For IntCount2 As Integer = 0 To AryClass.Length - 1
                        AryClass(IntCount2).Cls_DataRecodeInfo.Int32_ChangeCount = AryBytHeaderChange(IntCount)
                    Next
                End If

                ' The record-number argument is the table entry itself, and later steps read this
                ' entry as the header's location.
                If Me.Write_OneDataFile(AryClass, Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)), UseKind, _
                                        ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntCount)) Then

                    If ConnectionData(Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)), AryClass, _
                                      ClsRef_DenpyouDataInfo.Cls_HeaerData(IntCount), IntVal_DataTypeNo) = False Then
                        GoTo ReturnValue
                    End If

                    ' Keeps the written blocks so the link pass can copy their ID, chain numbers,
                    ' use flag and change count.
                    ClsList_WriteData.Add(AryClass)

                    ' Updates search information for the written header; failure aborts with
                    ' False.
                    If AddOneSearchInfoData(Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)), ClsRef_DenpyouDataInfo.Cls_HeaerData(IntCount), _
                                            ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntCount)) = False Then
                        GoTo ReturnValue
                    End If
                Else
                    ' A failed write ends the save; anything written before it stays in the file.
                    GoTo ReturnValue
                End If

            Next
            ' Returns the new counts to the caller, so its next save is checked against what was
            ' just written.
            ClsRef_DenpyouDataInfo.Int32_HeaderChangeCount = AryBytHeaderChange


            'ーー　明細レコード更新　ーー

            For IntCount = 0 To ClsRef_DenpyouDataInfo.Cls_MeisaiData.Length - 1

                ' If the detail type has the field named by Str_MeisaiHeaderId_Field, that field
                ' receives the first header's record number, converted to the field's type.
                Dim FieldInfo As System.Reflection.FieldInfo = ClsRef_DenpyouDataInfo.Cls_MeisaiData(IntCount).GetType.GetField(ClsRef_DenpyouDataInfo.Str_MeisaiHeaderId_Field)
                If FieldInfo Is Nothing = False Then
                    'フィールドの値セット
                    Dim ObjValue As Object = Me.GetValue_SettingFieldValue(FieldInfo, ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(0).ToString)
                    FieldInfo.SetValue(ClsRef_DenpyouDataInfo.Cls_MeisaiData(IntCount), ObjValue)
                End If

                ' Builds the blocks only after the header link field is set, so the written detail
                ' includes it.
                AryClass = Me.Write_CleateWriteData(ClsRef_DenpyouDataInfo.Cls_MeisaiData(IntCount), _
                                                    ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_MeisaiFileNo(0)), _
                                                    IntVal_DataTypeNo)

                ' Only lines whose ID was stored during the change check get it back; new lines
                ' have Nothing and keep the built ID.
                If ClsList_MeisaiId.Count - 1 >= IntCount Then
                    If Not ClsList_MeisaiId.Item(IntCount) Is Nothing Then
                        AryClass(0).Cls_DataRecodeInfo.Int64_ID = CLng(ClsList_MeisaiId.Item(IntCount))
                    End If
                End If

                ' Same change-count rule as for headers: the caller's count plus one, restarting
                ' at 1 at Integer.MaxValue.
                If ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo(IntCount) <> 0 Then
                    AryBytMeisaiChange(IntCount) = ClsRef_DenpyouDataInfo.Int32_MeisaiChangeCount(IntCount) + 1
                    If AryBytMeisaiChange(IntCount) = Integer.MaxValue Then
                        AryBytMeisaiChange(IntCount) = 1
                    End If
                    For IntCount2 As Integer = 0 To AryClass.Length - 1
                        AryClass(IntCount2).Cls_DataRecodeInfo.Int32_ChangeCount = AryBytMeisaiChange(IntCount)
                    Next
                End If

                ' As for headers, this record-number entry is later read as the line's location,
                ' including by the link pass.
                If Me.Write_OneDataFile(AryClass, Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_MeisaiFileNo(0)), UseKind, _
                                        ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo(IntCount)) Then

                    If ConnectionData(Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_MeisaiFileNo(0)), AryClass, _
                                      ClsRef_DenpyouDataInfo.Cls_MeisaiData(IntCount), IntVal_DataTypeNo) = False Then
                        GoTo ReturnValue
                    End If

                    If AddOneSearchInfoData(Me.ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_MeisaiFileNo(0)), ClsRef_DenpyouDataInfo.Cls_MeisaiData(IntCount), _
                                            ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo(IntCount)) = False Then
                        GoTo ReturnValue
                    End If
                Else
                    GoTo ReturnValue
                End If

            Next
            ' Returns the detail change counts to the caller, as done for headers.
            ClsRef_DenpyouDataInfo.Int32_MeisaiChangeCount = AryBytMeisaiChange


            ' ヘッダーと明細のリンク
            Select Case ClsRef_DenpyouDataInfo.Int_HeaderMeisaiLinkStyle
                ' In this link style each header stores the record numbers of all detail lines, so
                ' headers are rewritten after the details exist.
                Case NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                    ' ヘッドデータにリンク先中に明細ＩＤがある場合

                    For IntCount = 0 To ClsRef_DenpyouDataInfo.Cls_HeaerData.Length - 1

                        ' Headers whose type lacks the named field are still rewritten below, but
                        ' without detail numbers.
                        Dim FieldInfo As System.Reflection.FieldInfo = ClsRef_DenpyouDataInfo.Cls_HeaerData(IntCount).GetType.GetField(ClsRef_DenpyouDataInfo.Str_HeaderMeisaiId_Field)
                        If FieldInfo Is Nothing = False Then
                            'フィールドの値セット

                            Dim Item As Long() = CType(ClsRef_DenpyouDataInfo.Int64_MeisaiRecodeNo.Clone(), Long())
                            ' A copy of the table is stored, so later changes to
                            ' Int64_MeisaiRecodeNo do not show through the header field.
                            FieldInfo.SetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(IntCount), Item)
                        End If

                        '-- ヘッダーデータ更新
                        AryClass = Me.Write_CleateWriteData(ClsRef_DenpyouDataInfo.Cls_HeaerData(IntCount), _
                                                             ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)), _
                                                             IntVal_DataTypeNo)
                        'IDをそろえる
                        AryClassWork = CType(ClsList_WriteData.Item(IntCount), NSD_DATA_DataInfo())
                        ' Copies bookkeeping from the first write so the rewrite replaces the same
                        ' record version without raising its change count again. Index IntCount2
                        ' assumes the rewrite yields no more blocks than the first write.
                        For IntCount2 As Integer = 0 To AryClass.Length - 1
                            With AryClass(IntCount2).Cls_DataRecodeInfo
                                .Int64_ID = AryClassWork(IntCount2).Cls_DataRecodeInfo.Int64_ID
                                .Int64_BeforeRecodeNo = AryClassWork(IntCount2).Cls_DataRecodeInfo.Int64_BeforeRecodeNo
                                .Int64_AfterRecodeNo = AryClassWork(IntCount2).Cls_DataRecodeInfo.Int64_AfterRecodeNo
                                .Int32_UseData = AryClassWork(IntCount2).Cls_DataRecodeInfo.Int32_UseData
                                .Int32_ChangeCount = AryClassWork(IntCount2).Cls_DataRecodeInfo.Int32_ChangeCount
                            End With
                        Next
                        ' Writes to the record number returned by the first header write.
                        If Write_OneDataFile(AryClass, ClsPrv_FileInfo(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)), UseKind, _
                                             ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(IntCount)) = False Then
                            GoTo ReturnValue
                        End If
                    Next

                ' In the link-table style and any other style, nothing more is written here.
                Case NSD_DENPYOU_DATA_LINK_STYLE.STYLE_LINK_TABLE
                Case Else
            End Select

            ' Reached only when every step passed; every GoTo leaves the function with its default
            ' False.
            Write_DenpyouFile_HeaderMeisai = True

        Catch ex As Exception
            ' The exception is not rethrown; the caller sees False and this error number.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_WRITE_DENPYOUFILE_HEADER_MEISAI_DATA)
        Finally

            ' Cleanup runs on success, on every GoTo exit and after an exception, in the order
            ' unlock, close data files, close management.
            If BlnLock = True Then
                Me.UnLock_Management(ClsPrv_FileInfo(IntOpenFileNo).FileNo)
            End If

            For IntCount = 0 To ClsRef_DenpyouDataInfo.Int_HeaderFileNo.Length - 1
                Me.CloseFile_DataFile(ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0))
            Next

            For IntCount = 0 To ClsRef_DenpyouDataInfo.Int_MeisaiFileNo.Length - 1
                Me.CloseFile_DataFile(ClsRef_DenpyouDataInfo.Int_MeisaiFileNo(0))
            Next

            Me.CloseFile_Management()

            ' Empties the ID list so the stored IDs are released after the call.
            If Not ClsList_MeisaiId Is Nothing Then
                For i As Integer = 0 To ClsList_MeisaiId.Count - 1
                    ClsList_MeisaiId.Item(i) = Nothing
                Next
                ClsList_MeisaiId.Clear()
                ClsList_MeisaiId = Nothing
            End If

            ' Empties the written-block list, which is only needed during this call.
            If Not ClsList_WriteData Is Nothing Then
                For i As Integer = 0 To ClsList_WriteData.Count - 1
                    ClsList_WriteData.Item(i) = Nothing
                Next
                ClsList_WriteData.Clear()
                ClsList_WriteData = Nothing
            End If

        End Try

' GoTo jumps land here after Finally has run, so the function returns its current result.
ReturnValue:

    End Function

    ''' <summary>
    ''' 伝票データの伝票番号をセットする
    ''' </summary>
    ''' <param name="ClsRef_DenpyouDataInfo">オブジェクト情報</param>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <remarks></remarks>
    Private Function Write_DenpyouFile_SetDenpyouNo(ByRef ClsRef_DenpyouDataInfo As NSD_DENPYOU_DATA_STYLE_INFO) As Boolean

        Try
            ' The first header file selects the management record that holds the number counter.
            Dim IntFileNo As Integer = ClsRef_DenpyouDataInfo.Int_HeaderFileNo(0)

            Dim StrDenpyouNo As String = Nothing

            ' 新規に伝票を登録する場合
            If ClsRef_DenpyouDataInfo.Int64_HeaderRecodeNo(0) = 0 Then

                ' 採番カウントを取得
                Dim MngInfo As New NSD_DATA_ManagementInfo()
                ' Receives the second management value from ReadWrite_Management.
                Dim OutMngInfo As New NSD_DATA_ManagementInfo()

                ' The counter is read only for new vouchers; existing ones keep the number already
                ' in their field.
                ReadWrite_Management(NSD_FILE_READ_WRITE.FILE_READ, Me.ClsPrv_FileInfo(IntFileNo).FileNo, _
                                     NSD_FILE_STATE.STATE_SERVER, MngInfo, OutMngInfo)

                Dim LngNum As Long
                Dim FieldInfo As System.Reflection.FieldInfo

                ' The counter rises once for each new voucher and is written back below whatever
                ' the numbering style. STYLE_NO uses it directly.
                MngInfo.Int64_NoCount += 1  ' あらかじめ加算しておく
                LngNum = 0
                Select Case ClsRef_DenpyouDataInfo.Int_DenpyouNoStyle

                    Case NSD_DENPYOU_NO_STYLE.STYLE_NO
                        ' Example: a stored count of 41 becomes 42, which is written as 00000042.
                        LngNum = MngInfo.Int64_NoCount

                    Case NSD_DENPYOU_NO_STYLE.STYLE_YM4, _
                             NSD_DENPYOU_NO_STYLE.STYLE_YM5, _
                             NSD_DENPYOU_NO_STYLE.STYLE_Year6, _
                             NSD_DENPYOU_NO_STYLE.STYLE_Year7
                        ' Date-based styles build the number as a date prefix followed by a
                        ' sequence that continues from the highest existing number in the same
                        ' period.
                        Dim ClsDate As NSDDate = New NSDDate
                        Dim StrDate As String = Nothing
                        Dim IntDatalen As Integer
                        Dim IntNumbnLen As Integer
                        ' 指定伝票番号Fieldがある場合は、その日付をもとに伝票を設定する
                        If String.IsNullOrEmpty(ClsRef_DenpyouDataInfo.Str_DenpyouNoStyleYMField) = False Then
                            ' The header field named by Str_DenpyouNoStyleYMField gives the date;
                            ' if it is missing or empty, the current date is used.
                            FieldInfo = ClsRef_DenpyouDataInfo.Cls_HeaerData(0).GetType.GetField(ClsRef_DenpyouDataInfo.Str_DenpyouNoStyleYMField)
                            If FieldInfo Is Nothing = False Then
                                StrDate = ClsDate.GetDay_DateFormat("yyyy/MM/dd", FieldInfo.GetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(0)))
                            End If
                        End If

                        ' Digits per style. YM4 uses a 4-digit prefix and a 4-digit sequence; YM5
                        ' uses 4 and 5; Year6 uses 2 and 6; Year7 uses 2 and 7.
                        IntDatalen = 4
                        IntNumbnLen = 4
                        Select Case ClsRef_DenpyouDataInfo.Int_DenpyouNoStyle
                            Case NSD_DENPYOU_NO_STYLE.STYLE_YM4
                                IntDatalen = 4
                            Case NSD_DENPYOU_NO_STYLE.STYLE_YM5
                                IntDatalen = 5
                            Case NSD_DENPYOU_NO_STYLE.STYLE_Year6
                                IntDatalen = 6
                                IntNumbnLen = 2
                            Case NSD_DENPYOU_NO_STYLE.STYLE_Year7
                                IntDatalen = 7
                                IntNumbnLen = 2
                        End Select

                        ' Errors while formatting the date are ignored, and StrDate keeps whatever
                        ' value it had before the failure.
                        Try
                            ' StrDate becomes yyyyMMdd. Its year-month digits (yyMM), or year
                            ' digits (yy) for the Year styles, are then padded with nines to
                            ' IntDatalen + 4 characters. For YM4 this gives yyMM9999, the highest
                            ' possible number in that period.
                            If String.IsNullOrEmpty(StrDate) Then
                                StrDate = ClsDate.DateFormat(Now, "yyyyMMdd")
                            Else
                                StrDate = ClsDate.DateFormat(StrDate, "yyyyMMdd")
                            End If
                            ' 年4桁・月5桁が共通上5桁目１が表示
                            StrDate = StrDate.Substring(2, IntNumbnLen).PadRight(IntDatalen + 4, "9"c)
                        Catch ex As Exception

                        Finally
                            If Not ClsDate Is Nothing Then
                                ClsDate = Nothing
                            End If
                        End Try

                        ' 採番した数値を書き込む
                        Dim StrDefault As String = System.Convert.ToString(0).PadLeft(2, "0"c)
                        ' The search value is the two-character "00" followed by that ceiling.
                        Dim A As Integer = 0

                        With ClsPrv_FileInfo(IntFileNo)
                            Dim IntSearchNameNo As Integer = 0
                            ' Each unique-field definition of the header file is searched in turn.
                            ' A match replaces StrDate, so later searches use the updated value.
                            For A = 0 To .UniqueDataFieldInfo.UniqueInfoCount - 1
                                IntSearchNameNo = .UniqueDataFieldInfo(A).SearchDataNameNo

                                Dim SearchData As NSD_SEARCH_DATA_NAME_INFO = ClsPrv_FileInfo(IntFileNo).SearchInfo(IntSearchNameNo)

                                'トッキュデータ情報カウント
                                Dim TokCount As Integer = .SearchInfo(IntSearchNameNo).FieldNames.Length

                                '条件
                                Dim TokuteiArg As New NSD_SEARCH_KEY_FIELDS_INFO
                                ' Each field name in the search definition gets one condition, all
                                ' with the same value.
                                ReDim TokuteiArg.Item(TokCount - 1)
                                For B As Integer = 0 To TokCount - 1
                                    TokuteiArg.Item(B) = New NSD_SEARCH_KEY_FIELD_INFO
                                    With TokuteiArg.Item(B)
                                        .FieldName = ClsPrv_FileInfo(IntFileNo).SearchInfo(IntSearchNameNo).FieldNames(B).Clone
                                        ReDim .SearchData(0)
                                        .SearchData(0) = StrDefault & StrDate
                                    End With
                                Next

                                '検索データ
                                Dim TokuteiData As Object = Me.SetDataClassSearchKeyData(ClsPrv_FileInfo(IntFileNo), TokuteiArg)

                                Dim ArgClass As New NSD_SEARCH_ARGUMENT_INFO

                                ' Builds the search argument from the key data for this search
                                ' definition.
                                ArgClass = Me.GetArgumentInfo(ClsPrv_FileInfo(IntFileNo), IntSearchNameNo, _
                                                              0, TokuteiData, SearchData, Nothing, -1)

                                Dim IntCount As Integer = 1
                                Dim RetJyutyuSearchData As NSD_DATA_SearchKeyInfo() = Nothing
                                ' Every field uses the less-or-equal style, and IntCount is 1, so
                                ' a single key is requested with the small-side option.
                                Dim Style(TokCount - 1) As NSD_SEARCH_GET_STYLE
                                For B As Integer = 0 To Style.Length - 1
                                    Style(B) = NSD_SEARCH_GET_STYLE.GET_LT_EQUAL
                                Next

                                If Me.GetInputSearchKeyData(ArgClass, Style, _
                                                      SearchData, IntSearchNameNo, _
                                                      RetJyutyuSearchData, IntCount, _
                                                      NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) Then

                                    If Not RetJyutyuSearchData Is Nothing Then
                                        ' A result is accepted only if it starts with the same
                                        ' prefix, so numbering never continues from an earlier
                                        ' period.
                                        If RetJyutyuSearchData(0).Obj_DispData(0).ToString.StartsWith(StrDate.Substring(0, IntNumbnLen)) Then
                                            StrDate = RetJyutyuSearchData(0).Obj_DispData(0)
                                        End If
                                    End If
                                End If
                            Next

                        End With

                        ' Takes the sequence digits after the prefix. With no accepted match, the
                        ' ceiling gives 9999 for YM4.
                        LngNum = CLng(StrDate.Substring(IntNumbnLen, IntDatalen))

                        LngNum += 1
                        ' Example: 9999 + 1 = 10000 reaches 10^4, so the sequence restarts at 1.
                        ' This is how the first number of a period becomes 1.
                        If LngNum >= Math.Pow(10, IntDatalen) Then
                            LngNum = 1
                        End If

                        ' Places the prefix above the sequence digits. Example: prefix P and
                        ' sequence 1 in YM4 give P × 10000 + 1, printed as P followed by 0001.
                        LngNum = (LngNum + (System.Convert.ToInt64(StrDate.Substring(0, IntNumbnLen)) * Math.Pow(10, IntDatalen)))


                    Case NSD_DENPYOU_NO_STYLE.STYLE_YM6, _
                             NSD_DENPYOU_NO_STYLE.STYLE_YM7

                End Select

                ' Writes the increased counter back to the management record.
                ReadWrite_Management(NSD_FILE_READ_WRITE.FILE_WRITE, Me.ClsPrv_FileInfo(IntFileNo).FileNo, _
                                         NSD_FILE_STATE.STATE_SERVER, MngInfo, OutMngInfo)


                ' 採番した番号をフィールドに書き込む
                StrDenpyouNo = LngNum.ToString

                Select Case ClsRef_DenpyouDataInfo.Int_DenpyouNoStyle
                    Case NSD_DENPYOU_NO_STYLE.STYLE_NO
                        ' Width is 8 digits for STYLE_NO, YM4 and Year6, and 9 digits for YM5 and
                        ' Year7.
                        StrDenpyouNo = LngNum.ToString.PadLeft(8, "0"c)

                    Case NSD_DENPYOU_NO_STYLE.STYLE_YM4
                        StrDenpyouNo = LngNum.ToString.PadLeft(8, "0"c)

                    Case NSD_DENPYOU_NO_STYLE.STYLE_YM5
                        StrDenpyouNo = LngNum.ToString.PadLeft(9, "0"c)

                    Case NSD_DENPYOU_NO_STYLE.STYLE_Year6
                        StrDenpyouNo = LngNum.ToString.PadLeft(8, "0"c)

                    Case NSD_DENPYOU_NO_STYLE.STYLE_Year7
                        StrDenpyouNo = LngNum.ToString.PadLeft(9, "0"c)

                    Case NSD_DENPYOU_NO_STYLE.STYLE_YM6, _
                             NSD_DENPYOU_NO_STYLE.STYLE_YM7

                End Select

                'フィールドの値セット
                FieldInfo = ClsRef_DenpyouDataInfo.Cls_HeaerData(0).GetType.GetField(ClsRef_DenpyouDataInfo.Str_DenpyouNoField)
                ' The number goes into the first header object only, through the field named by
                ' Str_DenpyouNoField.
                If FieldInfo Is Nothing = False Then
                    Dim ObjValue As Object = Me.GetValue_SettingFieldValue(FieldInfo, StrDenpyouNo)
                    FieldInfo.SetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(0), ObjValue)
                End If
            Else
                ' Existing voucher: the current number is read from the field so the counterpart
                ' rule below can use it.
                Dim Info As System.Reflection.FieldInfo = ClsRef_DenpyouDataInfo.Cls_HeaerData(0).GetType.GetField(ClsRef_DenpyouDataInfo.Str_DenpyouNoField)
                If Info Is Nothing = False Then
                    StrDenpyouNo = Info.GetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(0))
                End If
            End If

            ' 相手先伝票番号
            If ClsRef_DenpyouDataInfo.Str_Aitesaki_DenpyouNo_Field Is Nothing = False Then
                ' Counterpart numbers are filled only when auto setting is on and at least one
                ' field name is configured.
                If ClsRef_DenpyouDataInfo.Bln_Aitesaki_DenpyouNoAutoSetting = True Then
                    Dim StrDenpyouNo_Aitesaki As String = Nothing

                    For B As Integer = 0 To ClsRef_DenpyouDataInfo.Str_Aitesaki_DenpyouNo_Field.Length - 1

                        Dim FieldInfo As System.Reflection.FieldInfo = ClsRef_DenpyouDataInfo.Cls_HeaerData(0).GetType.GetField(ClsRef_DenpyouDataInfo.Str_Aitesaki_DenpyouNo_Field(B))
                        If FieldInfo Is Nothing = False Then
                            ' Only the first field is derived; an existing non-empty value in it
                            ' is kept.
                            If B = 0 Then
                                StrDenpyouNo_Aitesaki = FieldInfo.GetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(0))
                                If String.IsNullOrEmpty(StrDenpyouNo_Aitesaki) Then
                                    ' Example: with number 00000042 and 6 digits, the last 6
                                    ' characters give 000042. With number 42, 6 digits and zero
                                    ' fill on, it gives 000042; with zero fill off it stays 42.
                                    If StrDenpyouNo.Length > ClsRef_DenpyouDataInfo.Int_Aitesaki_DenpyouNoAutoSettingKetaNo Then
                                        StrDenpyouNo_Aitesaki = StrDenpyouNo.Substring(StrDenpyouNo.Length - ClsRef_DenpyouDataInfo.Int_Aitesaki_DenpyouNoAutoSettingKetaNo)
                                    Else
                                        If ClsRef_DenpyouDataInfo.Bln_Aitesaki_DenpyouNoAutoSettingZero = True Then
                                            StrDenpyouNo_Aitesaki = StrDenpyouNo.PadLeft(ClsRef_DenpyouDataInfo.Int_Aitesaki_DenpyouNoAutoSettingKetaNo, "0"c)
                                        Else
                                            StrDenpyouNo_Aitesaki = StrDenpyouNo
                                        End If
                                    End If
                                End If
                                FieldInfo.SetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(0), StrDenpyouNo_Aitesaki)
                            Else
                                ' Later fields get the first field's value as is. If the first
                                ' field was not found, they get Nothing.
                                FieldInfo.SetValue(ClsRef_DenpyouDataInfo.Cls_HeaerData(0), StrDenpyouNo_Aitesaki)
                            End If
                        End If
                    Next
                End If
            End If

            ' Reached only if nothing threw; the caller ends its save when this returns False.
            Write_DenpyouFile_SetDenpyouNo = True

        Catch ex As Exception
            ' The error is recorded and False is returned. The counter may already have been
            ' written back.
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_WRITE_DENPYOUFILE_DENPYOUNO)
        End Try


    End Function

#End Region

#Region "その他ファイル書込み処理"

    ''' <summary>
    ''' １ブロック分データを書込みする
    ''' </summary>
    ''' <param name="ClsRef_Class">書込みデータ(コピーしたデータ)</param>
    ''' <param name="Int32Ref_ChangeCount">更新回数</param>
    ''' <param name="IntVal_FileNo">ファイルNo</param>
    ''' <param name="Int64Ref_WriteRecodeNo">書込みレコード番号</param>
    ''' <param name="BlnVal_CheckChangeCount">更新回数チェック TRUE：する</param>
    ''' <returns>TRUE:成功,FALSE:失敗</returns>
    ''' <remarks></remarks>
    Public Function Write_OneBlockDataFile(ByRef ClsRef_Class As Object(), ByRef Int32Ref_ChangeCount As Integer, _
                                           ByVal IntVal_FileNo() As NSD_FILE_NO, ByRef Int64Ref_WriteRecodeNo As Long, _
                                           Optional ByVal BlnVal_CheckChangeCount As Boolean = True) As Boolean

        ' The result stays False if the array call throws.
        Write_OneBlockDataFile = False
        SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_SUCCESS)
        Try
            ' Wraps the single change count and record number into one-element arrays for the
            ' array overload.
            Dim IntChangeCount(0) As Integer
            IntChangeCount(0) = Int32Ref_ChangeCount
            Dim LngWriteRecodeNo(0) As Long
            LngWriteRecodeNo(0) = Int64Ref_WriteRecodeNo

            ' The last argument is passed as Nothing.
            Write_OneBlockDataFile = Write_OneBlockDataFile(ClsRef_Class, IntChangeCount, IntVal_FileNo, _
                                                            LngWriteRecodeNo, BlnVal_CheckChangeCount, Nothing)

            ' Copies the values back from the arrays so the ByRef arguments report the count and
            ' record number after the call.
            Int32Ref_ChangeCount = IntChangeCount(0)
            Int64Ref_WriteRecodeNo = LngWriteRecodeNo(0)

        Catch ex As Exception
            SetErrorNo(NSD_DATAFILE_ERROR_NO.ERR_WRITE_ONE_BLOCK_DATA)
        End Try
    End Function

#End Region

End Class
