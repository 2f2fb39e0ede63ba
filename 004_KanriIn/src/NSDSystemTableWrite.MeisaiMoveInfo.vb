' Builds and caches, for each slip kind, slip style and data style, an array of per-field movement
' entries that covers the header fields, every detail row and the trailing group.
' Init_DenpyouMeisaiMoveInfo first tries a saved ".NSD" file through Read_DenpyouMoveInfo. If
' there is none, it builds the entries from table field definitions, using counts from
' GetMaxDataStyleCount, GetDenpyouDataStyleNo, GetMaxMeisaiCount and GetTableFieldMaxCount. The
' result goes into the shared Cls_DenpyouMeisaiMoveInfoList slot for that kind and style. The
' remaining methods wrap XML reading and writing of table input info and move info, and each
' method here catches and discards exceptions, reporting only through its return value.
Imports System.IO

Partial Public Class NSDSystemTableWrite
    Implements IDisposable


    'データ移動情報

#Region "移動情報取得（書き込み系）"
    ''' <summary>
    ''' 伝票明細行移動情報をセット
    ''' </summary>
    ''' <param name="IntVal_DenpyouKind"></param>
    ''' <param name="IntVal_DenpyouHeaderTableNo"></param>
    ''' <param name="IntVal_DenpyouMeisaiTableNo"></param>
    Public Function Init_DenpyouMeisaiMoveInfo(ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO _
                                               , ByVal IntVal_SaikeStyle As NSD_DENPYOU_SAIKEN_STYLE _
                                               , ByVal IntVal_DenpyouHeaderTableNo As NSDSystemTable.TableNo _
                                               , ByVal IntVal_DenpyouMeisaiTableNo As NSDSystemTable.TableNo _
                                               , Optional ByVal StrVal_Folder As String = Nothing _
                                               , Optional ByVal IntVal_DataStyleNo As Integer = -1 _
                                               ) As Boolean
        ' Stays False unless the loop over data styles runs to the end; the early exit and any
        ' exception caught by the outer Try both give False.
        Dim RtnBln As Boolean = False


        Try

            ' The shared system data folder must be set even when the caller passes StrVal_Folder,
            ' otherwise nothing is built and the function returns False.
            If String.IsNullOrEmpty(Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder) = True Then
                Exit Try
            End If

            Dim StrLoc_SystemDataFolder As String = StrVal_Folder
            If String.IsNullOrEmpty(StrLoc_SystemDataFolder) = True Then
                StrLoc_SystemDataFolder = Mdl_Common.ClsPub_PgInfo.Str_SystemDataFolder
            End If
            ' A trailing separator is ensured so the file name below can be joined by plain
            ' concatenation.
            If StrLoc_SystemDataFolder.EndsWith(Path.DirectorySeparatorChar) = False Then
                StrLoc_SystemDataFolder &= Path.DirectorySeparatorChar
            End If
            Dim IntLoc_DenpyouKind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = IntVal_DenpyouKind
            ' For deposit and payment styles, the cache key and the data style count use
            ' D_Unknown, so every slip kind shares one slot and one set of files there.
            ' GetMaxMeisaiCount and GetDenpyouDataStyleNo still receive the caller's kind.
            Select Case IntVal_SaikeStyle
                Case NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin _
                    , NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                    IntLoc_DenpyouKind = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
            End Select

            ' Together these two strings form the ".NSD" extension of each move info file name.
            Dim StrLoc_BunKugiri As String = "."
            Dim StrLoc_Kuniyou As String = "NSD"

            ' Only the sales slip header table yields more than one data style (for example
            ' D_Hyakaten gives 2). Deposit and payment styles get 1 because their kind is
            ' D_Unknown here.
            Dim IntLoc_DataStyleCount As Integer = GetMaxDataStyleCount(IntLoc_DenpyouKind, IntVal_DenpyouHeaderTableNo)

            ' The slot is created once, holding one Nothing placeholder per data style; an
            ' existing slot keeps its length, so later calls loop over the count fixed at its
            ' creation.
            If Cls_DenpyouMeisaiMoveInfoList(IntLoc_DenpyouKind, IntVal_SaikeStyle) Is Nothing = True Then
                Cls_DenpyouMeisaiMoveInfoList(IntLoc_DenpyouKind, IntVal_SaikeStyle) = New ArrayList
                For IntLoc_Count As Integer = 0 To IntLoc_DataStyleCount - 1
                    Cls_DenpyouMeisaiMoveInfoList(IntLoc_DenpyouKind, IntVal_SaikeStyle).Add(Nothing)
                Next
            End If

            'DBファイル情報
            Dim DataFileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(IntVal_DenpyouHeaderTableNo)

            For IntLoc_DataStyleNo As Integer = 0 To Cls_DenpyouMeisaiMoveInfoList(IntLoc_DenpyouKind, IntVal_SaikeStyle).Count - 1

                ' A value of -1 rebuilds every data style and lets saved files be read; a specific
                ' number rebuilds only that style, always from the field definitions, and a number
                ' past the count processes nothing yet still returns True.
                If IntVal_DataStyleNo = -1 OrElse IntLoc_DataStyleNo = IntVal_DataStyleNo Then
                    '伝票明細データが何件分ある情報で処理

                    'データ数（取得したい項目の明細数を取得）
                    Dim IntLoc_MeisaiGyouCount As Integer = GetMaxMeisaiCount(IntVal_DenpyouKind, IntVal_SaikeStyle, IntLoc_DataStyleNo)

                    Dim StrLoc_InfoFileName As String = StrLoc_SystemDataFolder.Clone
                    ' Example: for a sales style with kind value 3 and data style 0, the name is
                    ' the folder, then the header file's name part, then "3_MoveInfo_0.NSD".
                    ' Deposit and payment styles leave out the kind number.
                    Select Case IntVal_SaikeStyle
                        Case NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin _
                            , NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                            StrLoc_InfoFileName = String.Concat(StrLoc_InfoFileName _
                                                            , GetFileNameOnly(DataFileInfo.FileName) _
                                                            , "_MoveInfo_" _
                                                            , IntLoc_DataStyleNo.ToString _
                                                            , StrLoc_BunKugiri _
                                                            , StrLoc_Kuniyou _
                                                            )
                        Case NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage _
                            , NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                            StrLoc_InfoFileName = String.Concat(StrLoc_InfoFileName _
                                                            , GetFileNameOnly(DataFileInfo.FileName) _
                                                            , CInt(IntLoc_DenpyouKind).ToString _
                                                            , "_MoveInfo_" _
                                                            , IntLoc_DataStyleNo.ToString _
                                                            , StrLoc_BunKugiri _
                                                            , StrLoc_Kuniyou _
                                                            )
                    End Select
                    ' The previous list is emptied and the slot set to Nothing before rebuilding,
                    ' so if anything below throws, the slot holds Nothing rather than the old
                    ' list.
                    If Cls_DenpyouMeisaiMoveInfoList(IntLoc_DenpyouKind, IntVal_SaikeStyle)(IntLoc_DataStyleNo) IsNot Nothing Then
                        Dim LocCls_OldInfo As NSDControlMove.NSD_CM_MoveInfo_List = Cls_DenpyouMeisaiMoveInfoList(IntLoc_DenpyouKind, IntVal_SaikeStyle)(IntLoc_DataStyleNo)
                        For IntLoc_Count As Integer = 0 To LocCls_OldInfo.List.Length - 1
                            LocCls_OldInfo.List(IntLoc_Count) = Nothing
                        Next
                        LocCls_OldInfo.List = Nothing
                        LocCls_OldInfo = Nothing
                        Cls_DenpyouMeisaiMoveInfoList(IntLoc_DenpyouKind, IntVal_SaikeStyle)(IntLoc_DataStyleNo) = Nothing
                    End If


                    ' Data style number used for the field count lookups: D_Hyakaten maps 0 and 1
                    ' to 1 and 2, the other listed kinds map to fixed numbers 3 through 9, and any
                    ' other kind gives 0.
                    Dim IntLoc_HeaderDataStyleNo As Integer = GetDenpyouDataStyleNo(IntVal_DenpyouKind, IntLoc_DataStyleNo)

                    ' Each count is used as the highest field index, because the build loop runs
                    ' from 0 to this value inclusive and so takes count + 1 fields from the table.
                    Dim IntLoc_HeaderFieldCount As Integer = GetTableFieldMaxCount(IntVal_DenpyouHeaderTableNo, IntLoc_HeaderDataStyleNo _
                                                                                               , NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                    Dim IntLoc_MeisaiFieldCount As Integer = GetTableFieldMaxCount(IntVal_DenpyouMeisaiTableNo, IntLoc_HeaderDataStyleNo _
                                                                                               , NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                    Dim IntLoc_HeaderFieldCount_Nyukin As Integer = GetTableFieldMaxCount(IntVal_DenpyouHeaderTableNo, IntLoc_HeaderDataStyleNo _
                                                                                               , NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

                    ' This is the array's upper bound, not its length. Example: header 10, detail
                    ' 5, rows 3 gives 10 + 1 + 6 * 3 - 1 = 28, so 29 slots: 11 header slots and 6
                    ' slots for each of the 3 rows. The stride of detail + 1 (6 here) separates
                    ' the same field in consecutive rows and drives every row calculation below.
                    Dim IntLoc_MoveArrCount As Integer = IntLoc_HeaderFieldCount + 1 + (IntLoc_MeisaiFieldCount + 1) * IntLoc_MeisaiGyouCount - 1

                    Dim LocCls_Info As New NSDControlMove.NSD_CM_MoveInfo_List
                    LocCls_Info.List = New NSDControlMove.NSD_CM_MoveInfo(IntLoc_MoveArrCount) {}

                    ' Becomes True only after a saved file has been read and remapped; otherwise
                    ' the list is built from the field definitions.
                    Dim BlnLoc_Read As Boolean = False
                    ' Saved files are read only when all data styles are being initialized.
                    If IntVal_DataStyleNo = -1 Then
                        If IsFile(StrLoc_InfoFileName) = True Then
                            '読み込み
                            If Read_DenpyouMoveInfo(StrLoc_InfoFileName, LocCls_Info) = False _
                            OrElse LocCls_Info Is Nothing OrElse LocCls_Info.List Is Nothing Then
                                ' A failed or empty read falls back to a fresh empty array of the
                                ' computed size, and the list is then built as if no file existed.
                                LocCls_Info = New NSDControlMove.NSD_CM_MoveInfo_List
                                LocCls_Info.List = New NSDControlMove.NSD_CM_MoveInfo(IntLoc_MoveArrCount) {}
                            Else

                            '古い物
                            Dim LocCls_DefInfo As New NSDControlMove.NSD_CM_MoveInfo_List
                            ' The remapped array takes the saved file's length, not the size
                            ' computed above.
                            LocCls_DefInfo.List = New NSDControlMove.NSD_CM_MoveInfo(LocCls_Info.List.Length - 1) {}
                            Dim IntLoc_Offset As Integer = 0
                            For IntLoc_FieldCount As Integer = 0 To LocCls_Info.List.Length - 1
                                ' Entries saved for rows after the first carry the first row's
                                ' MoveStateNo, because the build copies it. Their slot is
                                ' recovered by adding the row stride. Example: detail 5 and
                                ' MoveStateNo 12 on row 3 gives 12 + 2 * 6 = 24. Header, footer
                                ' and row 1 entries go straight to their MoveStateNo.
                                Dim IntLoc_Move_No As Integer = LocCls_Info.List(IntLoc_FieldCount).IntCls_MoveStateNo
                                Select Case LocCls_Info.List(IntLoc_FieldCount).IntCls_HeaderMeisaiStyle
                                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                                        Select Case LocCls_Info.List(IntLoc_FieldCount).IntCls_MeisaiGyouNo
                                            Case 1
                                            Case Else
                                                IntLoc_Move_No = IntLoc_Move_No + (LocCls_Info.List(IntLoc_FieldCount).IntCls_MeisaiGyouNo - 1) * (IntLoc_MeisaiFieldCount + 1)
                                                IntLoc_Offset = IntLoc_Offset + 1
                                        End Select
                                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                                End Select
                                ' Each saved entry is cloned into its slot. A computed position
                                ' beyond the saved length throws, and the outer Catch then returns
                                ' False with the slot left Nothing.
                                LocCls_DefInfo.List(IntLoc_Move_No) = LocCls_Info.List(IntLoc_FieldCount).Clone
                            Next
                            LocCls_Info = LocCls_DefInfo
                            BlnLoc_Read = True
                            End If
                        End If
                    End If

                    ' Read_DenpyouMoveInfo does not set FileName, so it is set here for both the
                    ' read list and the built list.
                    LocCls_Info.FileName = StrLoc_InfoFileName

                    If BlnLoc_Read = False Then
                        '無かったら作成

                        Dim IntLoc_FieldMovePassRunCount As Integer = 0
                        Dim IntLoc_MeisaiDataNo As Integer = 0

                        ' Values of -1 mean that no movable field has been seen yet. The third
                        ' variable holds the bucket of the last movable field.
                        Dim IntLoc_FieldNoneMoveRunCount As Integer = -1
                        Dim IntLoc_FieldMoveRunCount As Integer = -1
                        Dim IntLoc_HeaderMeisaiIndexNo As Integer = -1

                        ' FieldNo is the slot being written. RunCount also counts the detail row
                        ' copies, so at bucket 3 it points past all of them.
                        Dim IntLoc_FieldNo As Integer = 0
                        Dim IntLoc_FieldNo_RunCount As Integer = 0

                        ' Set to 0 before bucket 3, becomes 1 on entering it, and becomes 2 once
                        ' bucket 3's first entry has been handled.
                        Dim IntLoc_GokeiRunCount As Integer

                        Dim AryLst_TableFieldInfo() As ArrayList = Nothing
                        Try
                            ' There are four buckets, indexed by each field's
                            ' Int_HeaderMeisaiStyle. A value outside 0 to 3 throws, and the inner
                            ' Catch then ends building with the list partly filled.
                            ReDim AryLst_TableFieldInfo(3)

                            For IntLoc_Count_ArList As Integer = 0 To AryLst_TableFieldInfo.Length - 1
                                AryLst_TableFieldInfo(IntLoc_Count_ArList) = New ArrayList
                            Next


                            Dim IntLoc_TableNoDimNo As Integer = 0
                            Do

                                Dim IntLoc_TableFieldMax As Integer = 0
                                Dim StrLoc_TableName As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

                                ' Defaults to the data style plus one. The listed kinds below
                                ' override it with the same numbers GetDenpyouDataStyleNo returns,
                                ' and unlisted kinds keep the default.
                                Dim IntLoc_DataStyleNo_Temp As Integer = IntLoc_DataStyleNo + 1

                                ' Pass 0 reads the header table and pass 1 the detail table, using
                                ' the same data style number.
                                Select Case IntLoc_TableNoDimNo
                                    Case 0
                                        IntLoc_TableFieldMax = IntLoc_HeaderFieldCount
                                        StrLoc_TableName = IntVal_DenpyouHeaderTableNo
                                        Select Case IntVal_DenpyouKind
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                                                Select Case IntLoc_DataStyleNo
                                                    Case 0
                                                        IntLoc_DataStyleNo_Temp = 1
                                                    Case 1
                                                        IntLoc_DataStyleNo_Temp = 2
                                                End Select
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                                                IntLoc_DataStyleNo_Temp = 3
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                                                IntLoc_DataStyleNo_Temp = 4
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                                IntLoc_DataStyleNo_Temp = 5
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                                                IntLoc_DataStyleNo_Temp = 6
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                                                IntLoc_DataStyleNo_Temp = 7
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                                                IntLoc_DataStyleNo_Temp = 8
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                                                IntLoc_DataStyleNo_Temp = 9
                                        End Select
                                    Case 1
                                        IntLoc_TableFieldMax = IntLoc_MeisaiFieldCount
                                        StrLoc_TableName = IntVal_DenpyouMeisaiTableNo
                                        Select Case IntVal_DenpyouKind
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                                                Select Case IntLoc_DataStyleNo
                                                    Case 0
                                                        IntLoc_DataStyleNo_Temp = 1
                                                    Case 1
                                                        IntLoc_DataStyleNo_Temp = 2
                                                End Select
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                                                IntLoc_DataStyleNo_Temp = 3
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                                                IntLoc_DataStyleNo_Temp = 4
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                                IntLoc_DataStyleNo_Temp = 5
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                                                IntLoc_DataStyleNo_Temp = 6
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                                                IntLoc_DataStyleNo_Temp = 7
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                                                IntLoc_DataStyleNo_Temp = 8
                                            Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                                                IntLoc_DataStyleNo_Temp = 9
                                        End Select
                                End Select
                                For IntLoc_TableFieldCount As Integer = 0 To IntLoc_TableFieldMax

                                    Dim Cls_TableFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = Nothing
                                    ' GetTableFieldName fills Cls_TableFieldInfo. Fields are
                                    ' grouped by their style, so within each bucket the header
                                    ' table's fields come before the detail table's.
                                    GetTableFieldName(StrLoc_TableName, IntLoc_TableFieldCount, Cls_TableFieldInfo, IntLoc_DataStyleNo_Temp)
                                    AryLst_TableFieldInfo(Cls_TableFieldInfo.Int_HeaderMeisaiStyle).Add(Cls_TableFieldInfo)
                                Next

                                IntLoc_TableNoDimNo = IntLoc_TableNoDimNo + 1
                            Loop While (IntLoc_TableNoDimNo <= 1)
                            IntLoc_GokeiRunCount = 0

                            ' Buckets are written in order 0 to 3, so the list is ordered by
                            ' bucket first and by table second.
                            For IntLoc_TableFieldDimCount As Integer = 0 To AryLst_TableFieldInfo.Length - 1

                                Dim IntLoc_Offset As Integer = 0

                                ' Only bucket 3 moves the write position: FieldNo jumps to
                                ' RunCount, past every row copy that bucket 2 placed.
                                Select Case IntLoc_TableFieldDimCount
                                    Case 0
                                    Case 1
                                    Case 2
                                    Case 3
                                        IntLoc_FieldNo = IntLoc_FieldNo_RunCount
                                        IntLoc_GokeiRunCount = IntLoc_GokeiRunCount + 1
                                End Select

                                For IntLoc_ArData_RunCount As Integer = 0 To AryLst_TableFieldInfo(IntLoc_TableFieldDimCount).Count - 1

                                    Dim Cls_TableFieldInfo As NSDSystemTableWrite.NSD_PG_TableFieldInfo = AryLst_TableFieldInfo(IntLoc_TableFieldDimCount)(IntLoc_ArData_RunCount)

                                    ' A new entry always replaces whatever object already sits at
                                    ' this slot.
                                    LocCls_Info.List(IntLoc_FieldNo) = New NSDControlMove.NSD_CM_MoveInfo

                                    If Cls_TableFieldInfo.Bln_Move = True Then
                                        If IntLoc_FieldMoveRunCount <> -1 Then
                                            If IntLoc_FieldMovePassRunCount > 0 Then
                                                ' When the previous movable field was a detail
                                                ' field, its row copies already exist and were made
                                                ' before this count was known, so the count is
                                                ' written into each copy as well.
                                                Select Case IntLoc_HeaderMeisaiIndexNo
                                                    Case 2
                                                        IntLoc_MeisaiDataNo = IntLoc_FieldMovePassRunCount
                                                        For IntLoc_CopyCount As Integer = 0 To IntLoc_MeisaiGyouCount - 1
                                                            Dim IntLoc_Def_FieldNo As Integer = IntLoc_FieldMoveRunCount + (IntLoc_MeisaiFieldCount + 1) * IntLoc_CopyCount
                                                            If LocCls_Info.List(IntLoc_Def_FieldNo) Is Nothing = True Then
                                                                LocCls_Info.List(IntLoc_Def_FieldNo) = New NSDControlMove.NSD_CM_MoveInfo
                                                            End If
                                                            With LocCls_Info.List(IntLoc_Def_FieldNo)
                                                                .IntCls_AfterMoveCount = IntLoc_FieldMovePassRunCount
                                                            End With
                                                        Next
                                                    ' A header or footer field has a single slot, so
                                                    ' only that slot gets the count.
                                                    Case Else
                                                        LocCls_Info.List(IntLoc_FieldMoveRunCount).IntCls_AfterMoveCount = IntLoc_FieldMovePassRunCount
                                                End Select
                                            End If
                                        End If

                                        ' Records the bucket and position of this movable field so
                                        ' the next movable field can complete its count.
                                        IntLoc_HeaderMeisaiIndexNo = Cls_TableFieldInfo.Int_HeaderMeisaiStyle

                                        '移動不可項目・移動済み項目カウント初期化

                                        IntLoc_FieldMoveRunCount = IntLoc_FieldNo
                                        IntLoc_FieldMovePassRunCount = 0
                                    Else
                                        ' Steps taken before the first movable field are ignored.
                                        ' The count goes 0 to 2 and then up by 1, so it equals the
                                        ' distance to the next movable field. Example: movable at
                                        ' 4, non-movable at 5 and 6, movable at 7 gives 2 then 3,
                                        ' so slot 4 gets 3. Adjacent movable fields leave 0 and
                                        ' record nothing, and the last movable field never gets a
                                        ' value.
                                        If IntLoc_FieldMoveRunCount <> -1 Then
                                            Select Case IntLoc_FieldMovePassRunCount
                                                Case 0
                                                    IntLoc_FieldMovePassRunCount = 2
                                                Case Else
                                                    IntLoc_FieldMovePassRunCount = IntLoc_FieldMovePassRunCount + 1
                                            End Select
                                        End If
                                    End If

                                    ' MoveStateNo stores the slot position; the read path relies
                                    ' on it to place saved entries.
                                    With LocCls_Info.List(IntLoc_FieldNo)
                                        .IntCls_MoveStateNo = IntLoc_FieldNo
                                        .IntCls_IndexNo = Cls_TableFieldInfo.Int_FieldNo

                                        .BlnCls_Move = Cls_TableFieldInfo.Bln_Move
                                        .BlnCls_NothingMove = Cls_TableFieldInfo.Bln_NothingMove

                                        .IntCls_HeaderMeisaiStyle = Cls_TableFieldInfo.Int_HeaderMeisaiStyle

                                        ' Bucket 2 entries written here form the first detail row.
                                        Select Case IntLoc_TableFieldDimCount
                                            Case 2
                                                .IntCls_MeisaiGyouNo = 1
                                        End Select
                                    End With

                                    Select Case IntLoc_TableFieldDimCount
                                        Case 2
                                            '設置場所を変える
                                            For IntLoc_Count_Seikyuu As Integer = 1 To IntLoc_MeisaiGyouCount - 1
                                                ' Each copy advances RunCount so that bucket 3
                                                ' starts after all rows.
                                                IntLoc_FieldNo_RunCount = IntLoc_FieldNo_RunCount + 1
                                                Dim IntLoc_FieldNo_Temp As Integer = IntLoc_FieldNo + (IntLoc_MeisaiFieldCount + 1) * IntLoc_Count_Seikyuu
                                                If LocCls_Info.List(IntLoc_FieldNo_Temp) Is Nothing = True Then
                                                    LocCls_Info.List(IntLoc_FieldNo_Temp) = New NSDControlMove.NSD_CM_MoveInfo
                                                End If
                                                With LocCls_Info.List(IntLoc_FieldNo_Temp)
                                                    .IntCls_MoveStateNo = LocCls_Info.List(IntLoc_FieldNo).IntCls_MoveStateNo
                                                    .IntCls_IndexNo = LocCls_Info.List(IntLoc_FieldNo).IntCls_IndexNo

                                                    .BlnCls_Move = LocCls_Info.List(IntLoc_FieldNo).BlnCls_Move
                                                    .BlnCls_NothingMove = LocCls_Info.List(IntLoc_FieldNo).BlnCls_NothingMove
                                                    ' The copied AfterMoveCount may be updated later,
                                                    ' when the next movable field writes the count into
                                                    ' every row.
                                                    .IntCls_AfterMoveCount = LocCls_Info.List(IntLoc_FieldNo).IntCls_AfterMoveCount

                                                    .IntCls_HeaderMeisaiStyle = LocCls_Info.List(IntLoc_FieldNo).IntCls_HeaderMeisaiStyle

                                                    .IntCls_MeisaiGyouNo = IntLoc_Count_Seikyuu + 1

                                                    ' Only the first detail field that is both
                                                    ' input-capable and visible gets the up and down
                                                    ' counts; the other fields are copied without them.
                                                    If IntLoc_Offset = 0 _
                                                    AndAlso Cls_TableFieldInfo.Bln_CtrlDataInput = True _
                                                    AndAlso Cls_TableFieldInfo.Bln_InputPgVisible = True Then
                                                        ' With exactly two rows, Case 1 matches first and
                                                        ' itself gives row 2 the last-row value
                                                        ' (MeisaiFieldCount - 1). Example: detail max 5
                                                        ' gives up 6, down 5, and down 4 on the last row.
                                                        Select Case IntLoc_Count_Seikyuu
                                                            Case 1
                                                                ' The up count equals the row stride, which leads
                                                                ' back to the same field on the row above.
                                                                .IntCls_BeforeUpCount = IntLoc_MeisaiFieldCount + 1
                                                                .IntCls_AfterDownCount = If(IntLoc_MeisaiGyouCount = 2, IntLoc_MeisaiFieldCount - 1, IntLoc_MeisaiFieldCount)

                                                                ' Row 1 of this field gets its down count here, when
                                                                ' the first copy is made.
                                                                LocCls_Info.List(IntLoc_FieldNo).IntCls_AfterDownCount = IntLoc_MeisaiFieldCount
                                                            ' A non-constant Case: the last row gets detail - 1
                                                            ' as its down count, and middle rows get detail.
                                                            Case IntLoc_MeisaiGyouCount - 1
                                                                .IntCls_BeforeUpCount = IntLoc_MeisaiFieldCount + 1
                                                                .IntCls_AfterDownCount = IntLoc_MeisaiFieldCount - 1
                                                            Case Else
                                                                .IntCls_BeforeUpCount = IntLoc_MeisaiFieldCount + 1
                                                                .IntCls_AfterDownCount = IntLoc_MeisaiFieldCount
                                                        End Select
                                                    End If
                                                End With
                                            Next

                                            ' Offset is set after the first qualifying field even
                                            ' when there is only one row, so no later field
                                            ' qualifies.
                                            If IntLoc_Offset = 0 _
                                            AndAlso Cls_TableFieldInfo.Bln_CtrlDataInput = True _
                                            AndAlso Cls_TableFieldInfo.Bln_InputPgVisible = True Then
                                                IntLoc_Offset = IntLoc_Offset + 1
                                            End If

                                    End Select

                                    Select Case IntLoc_TableFieldDimCount
                                        Case 3
                                            ' Only the first bucket-3 entry is set. Example:
                                            ' detail 5 gives an up count of 4 and a skip count of
                                            ' 6.
                                            If IntLoc_GokeiRunCount = 1 Then
                                                LocCls_Info.List(IntLoc_FieldNo).IntCls_BeforeUpCount = IntLoc_MeisaiFieldCount - 1
                                                LocCls_Info.List(IntLoc_FieldNo).IntCls_BeforeMoveSkipCount = IntLoc_MeisaiFieldCount + 1

                                                IntLoc_GokeiRunCount = IntLoc_GokeiRunCount + 1
                                            End If
                                        Case Else
                                    End Select

                                    ' Both positions advance together; only bucket 2 copies
                                    ' advance RunCount alone.
                                    IntLoc_FieldNo = IntLoc_FieldNo + 1
                                    IntLoc_FieldNo_RunCount = IntLoc_FieldNo_RunCount + 1
                                Next
                            Next

                        Catch ex As Exception

                        Finally
                            ' The buckets are cleared whether building finished or failed; a
                            ' partly built list is still stored below.
                            If AryLst_TableFieldInfo Is Nothing = False Then
                                For IntLoc_Count As Integer = 0 To AryLst_TableFieldInfo.Length - 1
                                    If AryLst_TableFieldInfo(IntLoc_Count) Is Nothing = False Then
                                        AryLst_TableFieldInfo(IntLoc_Count).Clear()
                                        AryLst_TableFieldInfo(IntLoc_Count) = Nothing
                                    End If
                                Next
                                AryLst_TableFieldInfo = Nothing
                            End If
                        End Try

                    End If

                    ' The new list, whether read, built, or partly built after an inner exception,
                    ' becomes the cached entry for this data style.
                    Cls_DenpyouMeisaiMoveInfoList(IntLoc_DenpyouKind, IntVal_SaikeStyle)(IntLoc_DataStyleNo) = LocCls_Info

                End If

            Next

            RtnBln = True


        Catch ex As Exception

        End Try


        Return RtnBln
    End Function

    ''' <summary>
    ''' Maps a slip kind and data style to the data style number used for field lookups; kinds with
    ''' no number of their own, including the delivery kinds listed last, return 0.
    ''' </summary>
    Private Function GetDenpyouDataStyleNo(ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO _
                                           , ByVal IntVal_StyleNo As Integer) As Integer
        Dim RtnInt As Integer = 0


        Try

            Select Case IntVal_DenpyouKind
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                    Select Case IntVal_StyleNo
                        Case 0
                            RtnInt = 1
                        Case 1
                            RtnInt = 2
                    End Select
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                    RtnInt = 3
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                    RtnInt = 4
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                    RtnInt = 5
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                    RtnInt = 6
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                    RtnInt = 7
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                    RtnInt = 8
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                    RtnInt = 9
                ' These kinds match but assign nothing, so they return 0 like any kind not listed.
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest _
                    , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex _
                    , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa _
                    , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou _
                    , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack _
                    , NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList
            End Select
        Catch ex As Exception

        End Try


        Return RtnInt
    End Function

    ''' <summary>
    ''' Defaults to 1; only the sales slip header table gives other counts. For D_Galdenex,
    ''' IntVal_Type 0 gives 3, and 1 or the default -1 gives 1.
    ''' </summary>
    Private Function GetMaxDataStyleCount(ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO _
                                          , ByVal IntVal_TableNo As NSDSystemTable.TableNo _
                                          , Optional ByVal IntVal_Type As Integer = -1 _
                                          ) As Integer
        ' Init_DenpyouMeisaiMoveInfo calls this without a type, so the default -1 applies there.
        Dim RtnInt As Integer = 1

        Try
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Select Case IntVal_Kind
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                            RtnInt = 2
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                            RtnInt = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                            RtnInt = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                            RtnInt = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                            RtnInt = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                            RtnInt = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                            RtnInt = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                            RtnInt = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest
                            RtnInt = 4
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                            Select Case IntVal_Type
                                Case 0
                                    RtnInt = 3
                                Case 1
                                    RtnInt = 1
                            End Select
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                            RtnInt = 6
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                            RtnInt = 7
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
                            RtnInt = 2
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList
                            RtnInt = 1
                    End Select
                ' All of these tables keep the default count of 1.
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                Case NSDSystemTable.TableNo.Tbl_SiireDenpyou
                Case NSDSystemTable.TableNo.Tbl_NyukinMeisai
                Case NSDSystemTable.TableNo.Tbl_Saiken
                Case NSDSystemTable.TableNo.Tbl_Tanka
                Case NSDSystemTable.TableNo.Tbl_Bunrui
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                Case NSDSystemTable.TableNo.Tbl_SiireMeisai
                Case NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
            End Select
        Catch ex As Exception

        End Try

        Return RtnInt
    End Function

#End Region




#Region "スキーマデータ情報"
    ''' <summary>
    ''' テーブル入力情報を読み込み
    ''' </summary>
    ''' <param name="ClsRef_Info">入出力クラス</param>
    ''' <returns>成功(True) 失敗(False)</returns>
    ''' <remarks></remarks>
    Public Function Read_TableInputInfo(ByRef ClsRef_Info As NSDTableItemInputInfo) As Boolean
        Dim RtnBln As Boolean = False
        Try
            ' A Nothing argument returns False without reading anything; otherwise the object's
            ' own FileName is used.
            If Not ClsRef_Info Is Nothing Then
                RtnBln = Read_TableInputInfo(ClsRef_Info.FileName, ClsRef_Info)
            End If
        Catch ex As Exception

        End Try

        Return RtnBln
    End Function

    ''' <summary>
    ''' テーブル入力情報を読み込み
    ''' </summary>
    ''' <param name="StrVal_InfoFileName">読み込みファイル名</param>
    ''' <param name="ClsRef_Info">入出力クラス</param>
    ''' <returns>成功(True) 失敗(False)</returns>
    ''' <remarks></remarks>
    Public Function Read_TableInputInfo(ByVal StrVal_InfoFileName As String, ByRef ClsRef_Info As NSDTableItemInputInfo) As Boolean
        Dim RtnBln As Boolean = False

        Try

            ' The XML helper is disposed by Using once the read finishes.
            Using XmlData As New NSDFile.NSDXmlFile

                ' The deserialized result lands in ClsRef_Info; success or failure comes only from
                ' the helper's return value.
                RtnBln = XmlData.ReadXmlFile(StrVal_InfoFileName, GetType(NSDTableItemInputInfo), ClsRef_Info)
                If RtnBln = True Then
                    ' FileName is set only on success, so the single-argument overloads can later
                    ' reach the same file through the object.
                    ClsRef_Info.FileName = StrVal_InfoFileName
                End If
            End Using

        Catch ex As Exception

        End Try

        Return RtnBln
    End Function

    Public Function Read_DenpyouMoveInfo(ByRef ClsRef_Info As NSDControlMove.NSD_CM_MoveInfo_List) As Boolean
        Dim RtnBln As Boolean = False
        Try
            ' A Nothing argument returns False; otherwise the list's own FileName is read.
            If Not ClsRef_Info Is Nothing Then
                RtnBln = Read_DenpyouMoveInfo(ClsRef_Info.FileName, ClsRef_Info)
            End If
        Catch ex As Exception

        End Try

        Return RtnBln
    End Function
    Public Function Read_DenpyouMoveInfo(ByVal StrVal_InfoFileName As String, ByRef ClsRef_Info As NSDControlMove.NSD_CM_MoveInfo_List) As Boolean
        Dim RtnBln As Boolean = False

        Try
            Using XmlData As New NSDFile.NSDXmlFile
                ' Unlike the table input reader, this leaves FileName unset;
                ' Init_DenpyouMeisaiMoveInfo assigns it after reading.
                RtnBln = XmlData.ReadXmlFile(StrVal_InfoFileName, GetType(NSDControlMove.NSD_CM_MoveInfo_List), ClsRef_Info)
            End Using
        Catch ex As Exception

        End Try

        Return RtnBln
    End Function

    ''' <summary>
    ''' テーブル入力情報を書き込み
    ''' </summary>
    ''' <param name="ClsVal_Info">入出力クラス</param>
    ''' <remarks></remarks>
    Public Sub Write_TableInputInfo(ByVal ClsVal_Info As NSDTableItemInputInfo)
        Try
            ' A Nothing argument writes nothing; otherwise the object's own FileName is the
            ' target, and any exception is swallowed.
            If Not ClsVal_Info Is Nothing Then
                Write_TableInputInfo(ClsVal_Info.FileName, ClsVal_Info)
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
