' Writes a block of related records (a header object plus linked child objects, each in its own
' data file) and patches one field of one stored record. Both methods open the management file and
' the needed data files, hold one management lock for the whole call, read stored versions before
' writing, and release the lock and close files in Finally. The block write does its change-count
' and duplicate-key checks before any record is written. It then writes children and header in an
' order that lets each side store the other's record numbers. The single-field write reads,
' modifies, rewrites and reindexes one record.
Option Strict Off
Option Explicit On

Imports System.Reflection
Partial Public Class NSDDataFile
    Implements IDisposable

    ''' <summary>
    ''' Element 0 of ClsRef_Class is the header, since Index stays 0, and IntVal_FileNo(i) names the
    ''' file for class i. Int64Ref_WriteRecodeNo and Int32Ref_ChangeCount hold a record number (0
    ''' means new) and a change count per slot, and both are updated in place.
    ''' IntVal_LinkDataIDInfo, when given, maps class i to slot IntVal_LinkDataIDInfo(i)+1. Returns
    ''' True only when every record was written and indexed.
    ''' </summary>
    Public Function Write_OneBlockDataFile(ByRef ClsRef_Class() As Object, ByRef Int32Ref_ChangeCount() As Integer, ByVal IntVal_FileNo() As CYRIBEX_FILE_NO, ByRef Int64Ref_WriteRecodeNo() As Long, Optional ByVal BlnVal_CheckChangeCount As Boolean = True, Optional ByVal IntVal_LinkDataIDInfo() As Integer = Nothing) As Boolean
        Dim BlnWRFunc As Boolean
        Dim WorkClass() As Object = Nothing
        Dim Int64ReadRecodeNo() As Long = Nothing
        Dim Int64DataUseState() As CYRIBEX_DATA_USE_KIND
        Dim ClassCount As Integer

        Dim int32changeCount As Integer
        Dim i As Integer, j As Integer, Index As Integer
        Dim NewFirstClass As Boolean

        Dim LockFlg As Boolean

        BlnWRFunc = False
        ' Reset first so a True result is always paired with ERR_SUCCESS; later failures overwrite
        ' it.
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        LockFlg = False
        Dim DeleteDataState As CYRIBEX_DATA_USE_KIND
        ' Index 0 is the header. Its file number is the lock key, and its data-use, link-ID and
        ' parent fields drive the write order below.
        Index = 0

        Dim FirstClassWrite As Boolean = False
        ' Filled in class order: the ID array read from each stored record, or Nothing for a new
        ' one. The IDs are later put back into Int64_ID so rewrites reuse the same entries.
        Dim DeleteWriteInfo As ArrayList = Nothing

        Try
            If OpenFile_Management() = False Then Exit Try

            For i = 0 To IntVal_FileNo.Length - 1
                ' GoTo rather than returning, so Finally still closes whatever was opened; the
                ' lock is not yet taken, so LockFlg stays False.
                If OpenFile_DataFile(IntVal_FileNo(i)) = False Then GoTo ExitFunction
            Next i

            ' A single lock on the header's file covers every file in the block for the rest of
            ' the call; LockFlg tells Finally to release it.
            If Lock_Management(ClsPrv_FileInfo(IntVal_FileNo(Index)).FileNo) = True Then
                LockFlg = True
                ClassCount = ClsRef_Class.Length


                ' Array.Clone copies only the array of references, so stored versions can be read
                ' into WorkClass while ClsRef_Class keeps the caller's objects; the two are
                ' compared field by field below.
                WorkClass = ClsRef_Class.Clone

                Int64ReadRecodeNo = Nothing
                int32changeCount = 0

                If DeleteWriteInfo Is Nothing Then
                    DeleteWriteInfo = New ArrayList
                End If

                ' Grows the caller's arrays so every slot up to ClassCount-1 exists; ReDim
                ' Preserve keeps existing values and new slots start at 0, meaning new record.
                ' Being ByRef, the resized arrays reach the caller.
                If Int32Ref_ChangeCount Is Nothing OrElse Int32Ref_ChangeCount.Length < ClassCount Then
                    ReDim Preserve Int32Ref_ChangeCount(ClassCount - 1)
                End If
                If Int64Ref_WriteRecodeNo.Length < ClassCount Then
                    ReDim Preserve Int64Ref_WriteRecodeNo(ClassCount - 1)
                End If

                ' Two slots passed together to Write_OneDataFile: 0 is the stored state of an
                ' existing record, 1 the incoming state of the header. Both start as USE_UNKNOWN.
                ReDim Int64DataUseState(1)
                For i = 0 To Int64DataUseState.Length - 1
                    Int64DataUseState(i) = CYRIBEX_DATA_USE_KIND.USE_UNKNOWN
                Next i

                'データを一つ読む
                For i = 0 To ClassCount - 1
                    Dim DataIndex As Integer = i

                    If IntVal_LinkDataIDInfo IsNot Nothing Then
                        ' Example: a link value of -1 maps to slot 0 and a value of 0 maps to slot
                        ' 1, so link entries count from the first child slot.
                        DataIndex = IntVal_LinkDataIDInfo(i) + 1
                    End If

                    ' A nonzero record number means the record exists, so its stored version is
                    ' read to detect concurrent changes.
                    If Int64Ref_WriteRecodeNo(DataIndex) <> 0 Then
                        Read_DataFile(WorkClass(i), int32changeCount, ClsPrv_FileInfo(IntVal_FileNo(i)).FileNo,
                                           Int64Ref_WriteRecodeNo(DataIndex), Int64ReadRecodeNo)

                        If BlnVal_CheckChangeCount = True Then
                            ' Optimistic concurrency. If the caller loaded change count 5 but the
                            ' store now holds 6, the call stops with ERR_CHANGE_DATA before
                            ' anything is written.
                            If Int32Ref_ChangeCount(DataIndex) <> int32changeCount Then
                                SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_CHANGE_DATA)
                                GoTo ExitFunction
                            End If
                        End If
                        If String.IsNullOrEmpty(ClsPrv_FileInfo(IntVal_FileNo(i)).DataUseFieldName) = False Then
                            Dim WorkObject As Object
                            WorkObject = GetFieldObjectValue(WorkClass(i), ClsPrv_FileInfo(IntVal_FileNo(i)).DataUseFieldName)
                            If WorkObject IsNot Nothing AndAlso IsNumeric(WorkObject) = True Then
                                ' Overwritten for each existing record, so slot 0 ends with the
                                ' state of the last existing record whose use field is numeric.
                                Int64DataUseState(0) = CType(WorkObject, CYRIBEX_DATA_USE_KIND)
                            End If
                        End If


                        ' The list position always equals the class position, because new records
                        ' add Nothing, so DeleteWriteInfo(j) lines up with ClsRef_Class(j) later.
                        DeleteWriteInfo.Add(Int64ReadRecodeNo)
                    Else
                        '新しいデータだった
                        DeleteWriteInfo.Add(Nothing)
                    End If
                Next i

                ' NewFirstClass stays True unless the duplicate search finds a clash.
                ' FirstClassWrite decides whether that search runs at all.
                NewFirstClass = True
                FirstClassWrite = False
                ' The duplicate search is needed when any record is new (the loop stops at the
                ' first one) or any unique-key field differs between stored and incoming;
                ' unchanged keys cannot create a new clash.
                For i = 0 To ClassCount - 1
                    Dim DataIndex As Integer = i
                    If IntVal_LinkDataIDInfo IsNot Nothing Then
                        DataIndex = IntVal_LinkDataIDInfo(i) + 1
                    End If
                    If Int64Ref_WriteRecodeNo(DataIndex) <> 0 Then
                        With ClsPrv_FileInfo(IntVal_FileNo(i))
                            If .UniqueDataFieldInfo IsNot Nothing Then
                                Dim CheckClassCount As Integer = 0
                                For UniqueCount As Integer = 0 To .UniqueDataFieldInfo.UniqueInfoCount - 1
                                    Dim NameNo As Integer = .UniqueDataFieldInfo(UniqueCount).SearchDataNameNo

                                    For FieldsIndexCount As Integer = 0 To .SearchInfo(NameNo).FieldNames.Length - 1
                                        Dim WorkField As Object = Nothing
                                        Dim BufferFieldInfo As FieldInfo
                                        ' A field not found on the type leaves that side as
                                        ' Nothing.
                                        BufferFieldInfo = WorkClass(i).GetType.GetField(.SearchInfo(NameNo).FieldNames(FieldsIndexCount))
                                        If BufferFieldInfo IsNot Nothing Then
                                            WorkField = BufferFieldInfo.GetValue(WorkClass(i))
                                        End If

                                        Dim ClassField As Object = Nothing
                                        BufferFieldInfo = ClsRef_Class(i).GetType.GetField(.SearchInfo(NameNo).FieldNames(FieldsIndexCount))
                                        If BufferFieldInfo IsNot Nothing Then
                                            ClassField = BufferFieldInfo.GetValue(ClsRef_Class(i))
                                        End If


                                        ' Option Strict Off makes this a late-bound comparison.
                                        ' The first difference jumps past every loop to
                                        ' UniqueCheckEnd.
                                        If WorkField <> ClassField Then
                                            FirstClassWrite = True
                                            GoTo UniqueCheckEnd
                                        End If

                                    Next FieldsIndexCount
                                Next UniqueCount
                            End If
                        End With
                    Else
                        FirstClassWrite = True
                        Exit For
                    End If
                Next i
UniqueCheckEnd:

                If FirstClassWrite = True Then
                    Dim BaseName As String = Nothing

                    ' Three passes search the incoming key values among records in the OK, STOP
                    ' and DELETE states, so a key clashes even with stopped or deleted records.
                    For ScanState As Integer = 0 To 2
                        If ScanState = 0 Then
                            DeleteDataState = CYRIBEX_DATA_USE_KIND.USE_OK
                        ElseIf ScanState = 1 Then
                            DeleteDataState = CYRIBEX_DATA_USE_KIND.USE_STOP
                        Else
                            DeleteDataState = CYRIBEX_DATA_USE_KIND.USE_DELETE
                        End If

                        ' The state's string form, left-padded with "0" to at least two
                        ' characters, is prefixed to each key field value in the search data
                        ' below.
                        Dim SelectState As String = Convert.ToString(DeleteDataState).PadLeft(2, "0")

                        For i = 0 To ClassCount - 1
                            Dim DataIndex As Integer = i
                            If IntVal_LinkDataIDInfo IsNot Nothing Then
                                DataIndex = IntVal_LinkDataIDInfo(i) + 1
                            End If
                            With ClsPrv_FileInfo(IntVal_FileNo(i))
                                If .UniqueDataFieldInfo IsNot Nothing Then
                                    Dim CheckClassCount As Integer = 0
                                    For UniqueCount As Integer = 0 To .UniqueDataFieldInfo.UniqueInfoCount - 1
                                        Dim NameNo As Integer = .UniqueDataFieldInfo(UniqueCount).SearchDataNameNo
                                        Dim BufferSearchName As CYRIBEX_SEARCH_DATA_NAME_INFO = ClsPrv_FileInfo(IntVal_FileNo(i)).SearchInfo(NameNo)

                                        Dim CheckItemCount As Integer = .SearchInfo(NameNo).FieldNames.Length

                                        ' One key entry per field of this unique search
                                        ' definition, with values taken from the caller's incoming
                                        ' object, not the stored one.
                                        Dim BufferKey As New CYRIBEX_SEARCH_KEY_FIELDS_INFO
                                        BufferKey.Item = New CYRIBEX_SEARCH_KEY_FIELD_INFO(CheckItemCount - 1) {}

                                        For FieldsIndexCount As Integer = 0 To CheckItemCount - 1
                                            BufferKey.Item(FieldsIndexCount) = New CYRIBEX_SEARCH_KEY_FIELD_INFO
                                            With BufferKey.Item(FieldsIndexCount)
                                                .FieldName = CType(ClsPrv_FileInfo(IntVal_FileNo(i)).SearchInfo(NameNo).FieldNames(FieldsIndexCount).Clone, String)

                                                .SearchData = New Object(0) {}

                                                Dim ClassField As Object = Nothing
                                                Dim BufferFieldInfo As FieldInfo
                                                BufferFieldInfo = ClsRef_Class(i).GetType.GetField(ClsPrv_FileInfo(IntVal_FileNo(i)).SearchInfo(NameNo).FieldNames(FieldsIndexCount))
                                                If BufferFieldInfo IsNot Nothing Then
                                                    ClassField = BufferFieldInfo.GetValue(ClsRef_Class(i))
                                                End If

                                                If TypeOf (ClassField) Is String Then
                                                    ' With & in VB, a field that was not found (Nothing)
                                                    ' contributes only the state prefix.
                                                    .SearchData(0) = SelectState & ClassField.Clone
                                                Else
                                                    .SearchData(0) = SelectState & ClassField

                                                End If
                                            End With

                                        Next FieldsIndexCount

                                        Dim SearchKey As Object = SetDataClassSearchKeyData(ClsPrv_FileInfo(IntVal_FileNo(i)), BufferKey)

                                        Dim ArgumentInfo As New CYRIBEX_SEARCH_ARGUMENT_INFO
                                        ArgumentInfo = GetArgumentInfo(ClsPrv_FileInfo(IntVal_FileNo(i)), NameNo, 0, SearchKey, BufferSearchName, Nothing, -1)

                                        Dim SearchSrartNo As Integer = 2


                                        Dim BufferSearchData() As CYRIBEX_DATA_SearchKeyInfo = Nothing

                                        ' Every field of the key must match exactly for a hit.
                                        Dim SearchState(CheckItemCount - 1) As CYRIBEX_SEARCH_GET_STYLE
                                        For FieldsIndexCount As Integer = 0 To SearchState.Length - 1
                                            SearchState(FieldsIndexCount) = CYRIBEX_SEARCH_GET_STYLE.GET_EQUAL
                                        Next FieldsIndexCount

                                        If GetInputSearchKeyData(ArgumentInfo, SearchState, BufferSearchName, NameNo, BufferSearchData, SearchSrartNo, CYRIBEX_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False) = True Then
                                            If BufferSearchData Is Nothing = False Then
                                                ' For an existing record, a hit carrying its own
                                                ' record number is the record itself and any other
                                                ' number is a clash. For a new record, any hit is a
                                                ' clash.
                                                If Int64Ref_WriteRecodeNo(DataIndex) <> 0 Then
                                                    For BufferSearchDataCount As Integer = 0 To BufferSearchData.Length - 1
                                                        If BufferSearchData(BufferSearchDataCount).Int64_RecodeNo <> Int64Ref_WriteRecodeNo(DataIndex) Then
                                                            ' Only this branch records the search name; a clash
                                                            ' on a new record leaves BaseName as it was.
                                                            BaseName = ClsPrv_FileInfo(IntVal_FileNo(i)).SearchInfo(NameNo).Name
                                                            NewFirstClass = False
                                                            GoTo NewCheckJump
                                                        End If
                                                    Next BufferSearchDataCount
                                                Else
                                                    NewFirstClass = False
                                                    GoTo NewCheckJump
                                                End If
                                            End If
                                        End If
                                    Next UniqueCount
                                End If
                            End With
                        Next i
                    Next ScanState
NewCheckJump:
                    If NewFirstClass = False Then
                        ' Reported with the clashing search name in StrPrv_ERR_ITEM; no record has
                        ' been written yet.
                        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_DUPLICATION_DATA)
                        StrPrv_ERR_ITEM = BaseName
                        GoTo ExitFunction
                    End If
                End If

                If String.IsNullOrEmpty(ClsPrv_FileInfo(IntVal_FileNo(Index)).DataUseFieldName) = False Then
                    Dim WorkObject As Object
                    WorkObject = GetFieldObjectValue(ClsRef_Class(Index), ClsPrv_FileInfo(IntVal_FileNo(Index)).DataUseFieldName)
                    If WorkObject IsNot Nothing AndAlso IsNumeric(WorkObject) = True Then
                        ' Slot 1 takes the header's incoming state, which applies to every record
                        ' written below.
                        Int64DataUseState(1) = CType(WorkObject, CYRIBEX_DATA_USE_KIND)
                    End If
                End If

                ' By default one pass writes classes 0..ClassCount-1 in order. If the header has a
                ' link-ID field and there are children, pass 0 writes 1..ClassCount-1 and pass 1
                ' writes only 0, after its link array is filled. For example, with ClassCount=3,
                ' pass 0 writes 1 and 2, then pass 1 writes 0.
                Dim StartNo As Integer = 0
                Dim SearchEndNo As Integer = 1
                Dim EndNo As Integer = 0
                Dim EndNo2 As Integer = ClassCount - 1
                If String.IsNullOrEmpty(ClsPrv_FileInfo(IntVal_FileNo(Index)).LinkDataIDFieldName) = False AndAlso ClassCount > 1 Then
                    SearchEndNo = 2
                    EndNo = 1
                End If

                Dim NewDataWrite As Boolean = False

                If ClassCount > 1 Then
                    Dim LinkDataParentIDCheck As Boolean = False
                    ' Children that carry a parent-ID field need the header's record number before
                    ' their write data is built.
                    For LinkDataParentIDCount As Integer = 1 To ClassCount - 1
                        If String.IsNullOrEmpty(ClsPrv_FileInfo(IntVal_FileNo(LinkDataParentIDCount)).LinkDataParentIDFieldName) = False Then
                            LinkDataParentIDCheck = True
                            Exit For
                        End If
                    Next LinkDataParentIDCount
                    If LinkDataParentIDCheck = True Then
                        ' A new header is written up front to obtain a record number. That number
                        ' replaces slot 0 of its ID array so the later rewrite targets the same
                        ' entry, and NewDataWrite marks it so its change count is not bumped.
                        If Int64Ref_WriteRecodeNo(Index) = 0 Then
                            Dim WorkKeyData As CYRIBEX_DATA_DataInfo() = Write_CleateWriteData(ClsRef_Class(Index), ClsPrv_FileInfo(IntVal_FileNo(Index)), 0)
                            Write_OneDataFile(WorkKeyData, ClsPrv_FileInfo(IntVal_FileNo(Index)), Int64DataUseState, Int64Ref_WriteRecodeNo(Index))
                            Dim InfArray() As Long = Nothing
                            If DeleteWriteInfo(Index) Is Nothing Then
                                ReDim InfArray(0)
                                InfArray(0) = Int64Ref_WriteRecodeNo(Index)
                            Else
                                ' Cloned so the stored ID array is not altered when slot 0 is
                                ' replaced.
                                InfArray = (CType(DeleteWriteInfo(Index), Long())).Clone
                                InfArray(0) = Int64Ref_WriteRecodeNo(Index)
                            End If
                            DeleteWriteInfo(Index) = InfArray
                            NewDataWrite = True
                        End If

                        If Int64Ref_WriteRecodeNo(Index) <> 0 Then
                            For LinkDataParentIDCount As Integer = 1 To ClassCount - 1
                                If String.IsNullOrEmpty(ClsPrv_FileInfo(IntVal_FileNo(LinkDataParentIDCount)).LinkDataParentIDFieldName) = False Then
                                    Dim BufferFieldInfo As FieldInfo
                                    BufferFieldInfo = ClsRef_Class(LinkDataParentIDCount).GetType.GetField(ClsPrv_FileInfo(IntVal_FileNo(LinkDataParentIDCount)).LinkDataParentIDFieldName)
                                    If BufferFieldInfo IsNot Nothing Then
                                        ' Set on the caller's child object, so the header's record
                                        ' number is part of the data built for that child below
                                        ' and is visible to the caller.
                                        BufferFieldInfo.SetValue(ClsRef_Class(LinkDataParentIDCount), Int64Ref_WriteRecodeNo(Index))
                                    End If
                                End If
                            Next LinkDataParentIDCount
                        End If
                    End If
                End If

                ' k counts passes: one normally, two in the linked mode described above.
                For k As Integer = 0 To SearchEndNo - 1
                    StartNo = EndNo
                    For j = StartNo To EndNo2
                        'LinkDataIDからIDを取得するよう変更
                        Dim ArrayNo As Integer = j
                        If IntVal_LinkDataIDInfo IsNot Nothing Then
                            ArrayNo = IntVal_LinkDataIDInfo(j) + 1
                        End If

                        'データの作成
                        Dim Key() As CYRIBEX_DATA_DataInfo
                        Key = Write_CleateWriteData(ClsRef_Class(j), ClsPrv_FileInfo(IntVal_FileNo(j)), 0)
                        Dim FirstJudge As Boolean = False

                        ' Stored IDs are copied element by element; key elements beyond the number
                        ' of stored IDs keep what Write_CleateWriteData gave them.
                        If DeleteWriteInfo(j) IsNot Nothing Then
                            Int64ReadRecodeNo = CType(DeleteWriteInfo(j), Long()).Clone

                            For i = 0 To Key.Length - 1
                                If Int64ReadRecodeNo.Length - 1 >= i Then
                                    Key(i).Cls_DataRecodeInfo.Int64_ID = Int64ReadRecodeNo(i)
                                End If
                            Next i
                        End If

                        FirstJudge = False
                        ' Only the header, and only after the up-front write, is treated as new
                        ' here despite its now nonzero record number.
                        If j = 0 Then
                            FirstJudge = NewDataWrite
                        End If

                        ' The caller's change count is bumped for each rewritten record so the
                        ' caller can write again without a conflict. It wraps to 1: for example,
                        ' 2147483646 becomes Integer.MaxValue and is reset to 1.
                        If Int64Ref_WriteRecodeNo(ArrayNo) <> 0 AndAlso FirstJudge = False Then
                            '存在したデータの場合

                            Int32Ref_ChangeCount(ArrayNo) += 1
                            If Int32Ref_ChangeCount(ArrayNo) = Integer.MaxValue Then
                                Int32Ref_ChangeCount(ArrayNo) = 1
                            End If

                            For i = 0 To Key.Length - 1
                                Key(i).Cls_DataRecodeInfo.Int32_ChangeCount = Int32Ref_ChangeCount(ArrayNo)
                            Next i
                        End If

                        ' Before the header write in the two-pass mode, a header made by the
                        ' up-front write takes its incoming state in slot 0; others keep the stored.
                        If k = 1 AndAlso SearchEndNo = 2 AndAlso j = 0 AndAlso NewDataWrite Then
                            ' In the two-pass mode, a header written up front takes slot 1's
                            ' incoming state into slot 0 just before its final write.
                            Int64DataUseState(0) = Int64DataUseState(1)
                        End If

                        '有効データの書き込み
                        If Write_OneDataFile(Key, ClsPrv_FileInfo(IntVal_FileNo(j)), Int64DataUseState, Int64Ref_WriteRecodeNo(ArrayNo)) = True Then
                            ' After a successful write the record is added to the search index
                            ' under its record number. Failure of either step ends the call, and
                            ' nothing here undoes records already written earlier in this call.
                            If AddOneSearchInfoData(ClsPrv_FileInfo(IntVal_FileNo(j)), ClsRef_Class(j), Int64Ref_WriteRecodeNo(ArrayNo)) = False Then
                                GoTo ExitFunction
                            End If
                        Else
                            GoTo ExitFunction
                        End If

                    Next j

                    ' After the children pass, the range narrows to the header alone and the
                    ' header's link-ID array is filled from the children's record numbers.
                    If k = 0 AndAlso SearchEndNo = 2 Then
                        'LinkDataIDからIDを取得するよう変更
                        EndNo = 0
                        EndNo2 = 0
                        Dim LinkFieldInfo As FieldInfo = ClsRef_Class(Index).GetType.GetField(ClsPrv_FileInfo(IntVal_FileNo(Index)).LinkDataIDFieldName)
                        Dim FieldObject As Object = LinkFieldInfo.GetValue(ClsRef_Class(Index))
                        If FieldObject IsNot Nothing Then
                            ' CType yields the same array object, so zeroing and filling
                            ' SettingValue changes the header's field contents even before
                            ' SetValue.
                            Dim SettingValue() As Long = CType(FieldObject, Long())
                            If IntVal_LinkDataIDInfo IsNot Nothing Then
                                For settingCount As Integer = 0 To SettingValue.Length - 1
                                    SettingValue(settingCount) = 0
                                Next settingCount
                                For settingCount As Integer = 0 To IntVal_LinkDataIDInfo.Length - 1
                                    ' Example: link entries {0,1} fill SettingValue(1) and
                                    ' SettingValue(2) with the record numbers of slots 1 and 2,
                                    ' while slot 0 stays zero; entries outside the array are
                                    ' skipped.
                                    If IntVal_LinkDataIDInfo(settingCount) + 1 >= 0 AndAlso IntVal_LinkDataIDInfo(settingCount) + 1 <= SettingValue.Length - 1 Then
                                        Dim ArrayNo As Integer = j
                                        If IntVal_LinkDataIDInfo IsNot Nothing Then
                                            ArrayNo = IntVal_LinkDataIDInfo(settingCount) + 1
                                        End If

                                        SettingValue(IntVal_LinkDataIDInfo(settingCount) + 1) = Int64Ref_WriteRecodeNo(ArrayNo)
                                    End If
                                Next settingCount
                            Else
                                ' Without a mapping, child record numbers shift down one place:
                                ' record numbers {10,20,30} give SettingValue(0)=20 and
                                ' SettingValue(1)=30.
                                For SearchCount As Integer = 1 To Int64Ref_WriteRecodeNo.Length - 1
                                    SettingValue(SearchCount - 1) = Int64Ref_WriteRecodeNo(SearchCount)
                                Next SearchCount
                            End If

                            LinkFieldInfo.SetValue(ClsRef_Class(Index), SettingValue)
                        End If
                    End If
                Next k

                ' Reached only when every pass has written and indexed all its records.
                BlnWRFunc = True
            End If
' Every GoTo ExitFunction lands here, skipping the success flag; Finally still runs.
ExitFunction:
        Catch ex As Exception
            ' Any exception, whether from reflection, casts or file calls, reports this error
            ' number and leaves the result False.
            SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_WRITE_ONE_BLOCK_DATA2)
        Finally
            If LockFlg = True Then
                UnLock_Management(ClsPrv_FileInfo(IntVal_FileNo(Index)).FileNo)
            End If

            ' Under StartOpen_EndClose the data files stay open across calls; the management file
            ' is closed every time.
            If IntPrv_OpenStyle <> CYRIBEX_DATA_OPEN_STYLE.StartOpen_EndClose Then
                For i = 0 To IntVal_FileNo.Length - 1
                    CloseFile_DataFile(IntVal_FileNo(i))
                Next i
            End If

            CloseFile_Management()

            ' Empties the list of ID arrays before it goes out of scope.
            If DeleteWriteInfo Is Nothing = False Then
                For DeleteWriteInfoCount As Integer = 0 To DeleteWriteInfo.Count - 1
                    DeleteWriteInfo(DeleteWriteInfoCount) = Nothing
                Next DeleteWriteInfoCount
                DeleteWriteInfo.Clear()
                DeleteWriteInfo = Nothing
            End If
        End Try
        Return BlnWRFunc
    End Function

    ''' <summary>
    ''' Reads the stored record, sets one public field by name, and rewrites the record at the same
    ''' record number with both use states USE_OK. It then updates the connection data and the
    ''' search index. It neither checks nor changes the change count.
    ''' </summary>
    Public Function Write_OneFiledData(ByVal IntVal_FileNo As CYRIBEX_FILE_NO, ByVal Int64Val_ReadWriteRecodeNo As Long,
                                         ByVal ClsVal_Class As Object,
                                         ByVal StrVal_FieldName As String, ByVal ObjVal_Value As Object) As Boolean
        Dim BlnWOF As Boolean
        Dim WorkClass As Object
        Dim Int64ReadRecodeNo() As Long
        Dim int32changeCount As Integer
        Dim LockFlg As Boolean

        BlnWOF = False
        SetErrorNo(CYRIBEX_DATAFILE_ERROR_NO.ERR_SUCCESS)
        LockFlg = False

        Try
            If OpenFile_Management() = False Then Exit Try
            If OpenFile_DataFile(IntVal_FileNo) = False Then Exit Try

            If Lock_Management(ClsPrv_FileInfo(IntVal_FileNo).FileNo) = True Then
                LockFlg = True

                ' Clone is called late-bound under Option Strict Off; the read below fills
                ' WorkClass.
                WorkClass = ClsVal_Class.Clone
                Int64ReadRecodeNo = Nothing
                int32changeCount = 0
                Dim DenpyouKindNo As Integer = 0

                ' The read path depends on the table style. Slip tables are read only in the
                ' any-style form, which also yields DenpyouKindNo for building the write data.
                ' Other styles and slip sub-styles skip the read, so WorkClass keeps the cloned
                ' values and no stored IDs.
                Select Case ClsPrv_FileInfo(IntVal_FileNo).DataTableStyle
                    Case CYRIBEX_DATA_TABLE_STYLE.STYLE_DENPYOU, CYRIBEX_DATA_TABLE_STYLE.STYLE_DENPYOU_MEISAI
                        Select Case ClsPrv_FileInfo(IntVal_FileNo).DataTableDenpyouStyle
                            Case CYRIBEX_DENPYOU_DATA_STYLE.STYLE_ONE_ANY_STYLE_DATA
                                Read_AnyStyleDataFile(WorkClass, int32changeCount,
                                                      ClsPrv_FileInfo(IntVal_FileNo).FileNo,
                                                      Int64Val_ReadWriteRecodeNo,
                                                      ClsPrv_FileInfo(IntVal_FileNo).DenpyouKindFieldName, DenpyouKindNo, Int64ReadRecodeNo)
                        End Select
                    Case CYRIBEX_DATA_TABLE_STYLE.STYLE_MASTER, CYRIBEX_DATA_TABLE_STYLE.STYLE_MASTER_Sub, CYRIBEX_DATA_TABLE_STYLE.STYLE_MASTER_SOURCE
                        Read_DataFile(WorkClass, int32changeCount, ClsPrv_FileInfo(IntVal_FileNo).FileNo,
                                           Int64Val_ReadWriteRecodeNo, Int64ReadRecodeNo)
                End Select


                Dim TargetFieldInfo As FieldInfo
                ' GetField by name finds only a public field. An unknown name returns False
                ' without writing, and the error number stays ERR_SUCCESS.
                TargetFieldInfo = WorkClass.GetType.GetField(StrVal_FieldName)

                If TargetFieldInfo Is Nothing = False Then
                    Dim Value As Object
                    ' The value is passed through GetValue_SettingFieldValue with the target
                    ' field's info before assignment.
                    Value = GetValue_SettingFieldValue(TargetFieldInfo, ObjVal_Value)

                    TargetFieldInfo.SetValue(WorkClass, Value)


                    Dim KeyData As CYRIBEX_DATA_DataInfo()
                    KeyData = Write_CleateWriteData(WorkClass, ClsPrv_FileInfo(IntVal_FileNo), DenpyouKindNo)

                    ' Every key element gets the first stored ID, unlike the block write, which
                    ' maps IDs element by element.
                    If Int64ReadRecodeNo Is Nothing = False Then
                        For i As Integer = 0 To KeyData.Length - 1
                            KeyData(i).Cls_DataRecodeInfo.Int64_ID = Int64ReadRecodeNo(0)
                        Next i

                    End If
                    ' Both slots are USE_OK, so the record is written as in use whatever its
                    ' earlier state.
                    Dim DataUseState(1) As CYRIBEX_DATA_USE_KIND
                    DataUseState(0) = CYRIBEX_DATA_USE_KIND.USE_OK
                    DataUseState(1) = CYRIBEX_DATA_USE_KIND.USE_OK

                    If Write_OneDataFile(KeyData, ClsPrv_FileInfo(IntVal_FileNo), DataUseState, Int64Val_ReadWriteRecodeNo) = True Then
                        ' With OrElse, the search index is not updated when ConnectionData fails.
                        If ConnectionData(ClsPrv_FileInfo(IntVal_FileNo), KeyData, WorkClass, -1) = False OrElse AddOneSearchInfoData(ClsPrv_FileInfo(IntVal_FileNo), WorkClass, Int64Val_ReadWriteRecodeNo) = False Then
                            GoTo ExitFunction
                        End If
                    Else
                        GoTo ExitFunction
                    End If

                    BlnWOF = True
                End If
ExitFunction:
            End If
        Catch ex As Exception
        Finally
            ' The lock is released only if it was taken; an exception leaves the result False with
            ' no error number set here.
            If LockFlg = True Then
                UnLock_Management(ClsPrv_FileInfo(IntVal_FileNo).FileNo)
            End If

            ' The data file is closed here regardless of the open style, unlike in the block
            ' write.
            CloseFile_DataFile(IntVal_FileNo)

            CloseFile_Management()
        End Try
        Return BlnWOF
    End Function


End Class
