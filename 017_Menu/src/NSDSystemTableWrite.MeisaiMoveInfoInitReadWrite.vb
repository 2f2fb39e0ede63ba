' Builds, caches and persists the per-field cursor movement tables used for slip header,
' detail-row and footer fields, and reads or writes those tables and table input settings as XML
' files. Init_DenpyouMeisaiMoveInfo is the entry point. For each data style of a slip kind, it
' either loads a saved move-info file and re-indexes it, or generates a fresh table from the
' header and detail field definitions. It stores the result in the shared
' Cls_DenpyouMeisaiMoveInfoList grid, keyed by style number and reissue style.
' GetMaxDataStyleCount decides how many style slots exist, and GetDenpyouDataStyleNo picks the
' field-count variant for each slot. The Read_/Write_ overload pairs route an object's own
' FileName to the overload that does the XML work.
Imports Menu.Mdl_Common


Partial Public Class NSDSystemTableWrite
    Implements IDisposable

    ''' <summary>
    ''' 伝票明細の移動情報等を初期化
    ''' </summary>
    ''' <param name="IntVal_DenpyouKind">伝票種類</param>
    ''' <param name="IntVal_SaikeStyle">再掲区分</param>
    ''' <param name="IntVal_DenpyouHeaderTableNo">伝票ヘッダテーブルNo</param>
    ''' <param name="IntVal_DenpyouMeisaiTableNo">伝票明細テーブルNo</param>
    ''' <param name="StrVal_Folder">項目名称及び項目移動情報の保存されているフォルダ（省略可能）</param>
    ''' <param name="IntVal_DataStyleNo">データスタイルNo(省略可)</param>
    Public Function Init_DenpyouMeisaiMoveInfo( _
                                            ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO, _
                                            ByVal IntVal_SaikeStyle As NSD_DENPYOU_SAIKEN_STYLE, _
                                            ByVal IntVal_DenpyouHeaderTableNo As NSDSystemTable.TableNo, _
                                            ByVal IntVal_DenpyouMeisaiTableNo As NSDSystemTable.TableNo, _
                                            Optional ByVal StrVal_Folder As String = Nothing, _
                                            Optional ByVal IntVal_DataStyleNo As Integer = -1) As Boolean
        ' The result stays False unless the whole rebuild finishes. It also stays False when the
        ' system data folder is empty, because then nothing is done. Any exception is swallowed by
        ' the outer Catch, so a failure part way leaves earlier slots already replaced and still
        ' returns False.
        Init_DenpyouMeisaiMoveInfo = False

        Try
            ' Nothing is built or read unless the program-wide system data folder is set, even
            ' when StrVal_Folder is supplied.
            If String.IsNullOrEmpty(ClsPub_PgInfo.Str_SystemDataFolder) = False Then
                Dim StrLoc_Folder As String = StrVal_Folder
                ' An omitted or empty folder argument falls back to the system data folder.
                If String.IsNullOrEmpty(StrLoc_Folder) = True Then
                    StrLoc_Folder = ClsPub_PgInfo.Str_SystemDataFolder
                End If
                ' The trailing separator is required because file names are appended to this
                ' folder string directly, with no Path.Combine.
                If StrLoc_Folder.EndsWith(System.IO.Path.DirectorySeparatorChar) = False Then

                    StrLoc_Folder &= System.IO.Path.DirectorySeparatorChar

                End If

                ' The style number is the first index of the cache grid and is part of the file
                ' name for sales and purchase styles.
                Dim IntLoc_StyleNo As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO = IntVal_DenpyouKind
                Select Case IntVal_SaikeStyle
                    Case NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin, NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                        '入金、支払の場合はStyleNo=0固定
                        IntLoc_StyleNo = NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Unknown
                End Select

                Const StrLoc_Period As String = "."
                Const StrLoc_Ext As String = "NSD"

                ' Galdenex returns 1 here because no type is passed.
                Dim IntLoc_Max As Integer = GetMaxDataStyleCount(IntLoc_StyleNo, IntVal_DenpyouHeaderTableNo)
                ' 領域がない場合
                If Cls_DenpyouMeisaiMoveInfoList(CType(IntLoc_StyleNo, Integer), CType(IntVal_SaikeStyle, Integer)) Is Nothing Then
                    ' Create the slot list the first time this style and reissue-style pair is
                    ' used. It holds one empty entry per data style; for example, D_Hyakaten on
                    ' the sales slip table gets 2 slots. An existing list keeps its own count,
                    ' even if GetMaxDataStyleCount would now return a different number.
                    Cls_DenpyouMeisaiMoveInfoList(CType(IntLoc_StyleNo, Integer), CType(IntVal_SaikeStyle, Integer)) = New ArrayList
                    For i As Integer = 0 To IntLoc_Max - 1
                        Cls_DenpyouMeisaiMoveInfoList(CType(IntLoc_StyleNo, Integer), CType(IntVal_SaikeStyle, Integer)).Add(Nothing)
                    Next
                End If

                ' The header table's data file name supplies the base name for every move-info
                ' file built below.
                Dim FileInfo As NSDDataFile.NSD_DataFileInfo = ClsPub_DataFile.GetFileInfo(IntVal_DenpyouHeaderTableNo)

                ' 明細の移動情報を読み込む
                For intLoc_Ct As Integer = 0 To Cls_DenpyouMeisaiMoveInfoList(CType(IntLoc_StyleNo, Integer), CType(IntVal_SaikeStyle, Integer)).Count - 1


                    ' -1 means rebuild every data-style slot. Any other value rebuilds only that
                    ' slot index and leaves the others untouched.
                    If IntVal_DataStyleNo = -1 OrElse IntVal_DataStyleNo = intLoc_Ct Then

                        ' The number of detail rows decides how many times the detail field block
                        ' repeats in the flat move list.
                        Dim meisaiCount As Integer = GetMaxMeisaiCount(IntVal_DenpyouKind, IntVal_SaikeStyle, intLoc_Ct)
                        Dim strLoc_FileName As String = StrLoc_Folder.Clone()
                        ' Payment-style names carry no style number, while sales and purchase
                        ' names insert the integer style number before the slot index. For
                        ' example, reissue style Nyukin, slot 1 gives folder + base +
                        ' "_MoveInfo_1.NSD". A reissue style outside these four cases leaves the
                        ' name as the bare folder path.
                        Select Case IntVal_SaikeStyle
                            Case NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin, NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                strLoc_FileName &= GetFileNameOnly(FileInfo.FileName) & "_MoveInfo_" & intLoc_Ct.ToString & StrLoc_Period & StrLoc_Ext
                            Case NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage, NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                strLoc_FileName &= GetFileNameOnly(FileInfo.FileName) & CType(IntLoc_StyleNo, Integer).ToString & "_MoveInfo_" & intLoc_Ct.ToString & StrLoc_Period & StrLoc_Ext
                        End Select
                        ' 領域の初期化
                        If Cls_DenpyouMeisaiMoveInfoList(CType(IntLoc_StyleNo, Integer), CType(IntVal_SaikeStyle, Integer))(intLoc_Ct) Is Nothing = False Then
                            ' Release the previously cached list before it is rebuilt, so the slot
                            ' never holds both the old and the new table.
                            Dim ClsLoc_Info As NSDControlMove.NSD_CM_MoveInfo_List = DirectCast(Cls_DenpyouMeisaiMoveInfoList(CType(IntLoc_StyleNo, Integer), CType(IntVal_SaikeStyle, Integer))(intLoc_Ct), NSDControlMove.NSD_CM_MoveInfo_List)

                            For intLoc_Ct2 As Integer = 0 To ClsLoc_Info.List.Length - 1
                                ClsLoc_Info.List(intLoc_Ct2) = Nothing
                            Next
                            ClsLoc_Info.List = Nothing
                            ClsLoc_Info = Nothing
                            Cls_DenpyouMeisaiMoveInfoList(CType(IntLoc_StyleNo, Integer), CType(IntVal_SaikeStyle, Integer))(intLoc_Ct) = Nothing
                        End If


                        ' Maps the slip kind and slot index to the data-style number used when
                        ' asking for the maximum field counts.
                        Dim intLoc_DataStyleNo As Integer = GetDenpyouDataStyleNo(IntVal_DenpyouKind, intLoc_Ct)

                        ' The header and detail counts are highest field indexes, so each table
                        ' contributes count + 1 fields.
                        Dim intLoc_HeaderFieldCount As Integer = GetTableFieldMaxCount(IntVal_DenpyouHeaderTableNo, intLoc_DataStyleNo, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                        Dim intLoc_MeisaiFieldCount As Integer = GetTableFieldMaxCount(IntVal_DenpyouMeisaiTableNo, intLoc_DataStyleNo, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                        Dim intLoc_FooterFieldCount As Integer = GetTableFieldMaxCount(IntVal_DenpyouHeaderTableNo, intLoc_DataStyleNo, NSD_MAX_INDEX_STYLE.Style_All, NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
                        ' The flat list holds every header/footer field once plus a full detail
                        ' block per row. For example, header 9 and detail 4 with 3 rows gives
                        ' (9+1) + (4+1)*3 - 1 = 24, so ReDim List(24) makes 25 slots.
                        Dim itemCount As Integer = (intLoc_HeaderFieldCount + 1) + ((intLoc_MeisaiFieldCount + 1) * meisaiCount) - 1
                        Dim ClsLoc_MoveInfo As New NSDControlMove.NSD_CM_MoveInfo_List
                        ReDim ClsLoc_MoveInfo.List(itemCount)

                        Dim BlnLoc_Create As Boolean = False
                        ' A saved file is consulted only for a full rebuild; rebuilding a single
                        ' slot always regenerates it from field definitions.
                        If IntVal_DataStyleNo = -1 Then
                            ' IsFile is checked first so that a missing file goes straight to
                            ' generation instead of attempting an XML read.
                            If IsFile(strLoc_FileName) AndAlso Read_DenpyouMoveInfo(strLoc_FileName, ClsLoc_MoveInfo) Then

                                ' The re-indexed copy is sized to the number of entries read from
                                ' the file, not to itemCount.
                                Dim ClsLoc_MoveInfoTmp As NSDControlMove.NSD_CM_MoveInfo_List = New NSDControlMove.NSD_CM_MoveInfo_List
                                ReDim ClsLoc_MoveInfoTmp.List(ClsLoc_MoveInfo.List.Length - 1)
                                Dim idx As Integer = 0
                                ' 移動情報列インデックスを設定
                                For iLoc_Ct1 As Integer = 0 To ClsLoc_MoveInfo.List.Length - 1

                                    ' Each entry is placed at its own MoveStateNo position, not at
                                    ' its position in the file.
                                    Dim moveStateNo As Integer = ClsLoc_MoveInfo.List(iLoc_Ct1).IntCls_MoveStateNo
                                    Select Case ClsLoc_MoveInfo.List(iLoc_Ct1).IntCls_HeaderMeisaiStyle
                                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                                            Select Case ClsLoc_MoveInfo.List(iLoc_Ct1).IntCls_MeisaiGyouNo
                                                Case 1
                                                    '１行目は位置をずらさない
                                                Case Else
                                                    ' Detail rows after the first are shifted by one
                                                    ' detail block per extra row. For example, with
                                                    ' detail field count 4, a row-3 entry with state 12
                                                    ' lands at 12 + (3-1)*5 = 22.
                                                    moveStateNo += ((ClsLoc_MoveInfo.List(iLoc_Ct1).IntCls_MeisaiGyouNo - 1) * (intLoc_MeisaiFieldCount + 1))
                                                    idx += 1
                                            End Select
                                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Header
                                        Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Footer
                                    End Select
                                    ' Entries are cloned, so the cached list does not share
                                    ' objects with the deserialized one.
                                    ClsLoc_MoveInfoTmp.List(moveStateNo) = ClsLoc_MoveInfo.List(iLoc_Ct1).Clone()
                                Next

                                ' The file-based table replaces the empty list, and the generation
                                ' branch below is skipped.
                                ClsLoc_MoveInfo = ClsLoc_MoveInfoTmp
                                BlnLoc_Create = True
                            End If
                        End If

                        ' The file name is stamped on both loaded and generated tables, so the
                        ' single-argument read and write overloads can find it later.
                        ClsLoc_MoveInfo.FileName = strLoc_FileName

                        ' Generation path: used when no file was read, the read failed, or only
                        ' one slot was requested.
                        If BlnLoc_Create = False Then

                            ' These locals carry state across fields in layout order. They track
                            ' the last movable slot, its header/detail style, how many non-movable
                            ' slots follow it, the next slot to fill, and the count including
                            ' repeated detail copies.
                            Dim _afterUpCount As Integer = 0
                            Dim beforeUpStartIndex As Integer = -1
                            Dim headerMeisaiStyle As Integer = -1
                            Dim itemCount_Meisai As Integer = 0
                            Dim itemCount_All As Integer = 0

                            Dim clsLoc_HeaderMeisaiMoveInfoList() As ArrayList = Nothing
                            Try
                                ' Four buckets, indexed by each field's Int_HeaderMeisaiStyle.
                                ' Bucket 2 is treated as detail and bucket 3 as footer further
                                ' down.
                                ReDim clsLoc_HeaderMeisaiMoveInfoList(3)
                                For StyleCt As Integer = 0 To clsLoc_HeaderMeisaiMoveInfoList.Length - 1
                                    clsLoc_HeaderMeisaiMoveInfoList(StyleCt) = New ArrayList
                                Next

                                '伝票ヘッダ
                                '伝票明細
                                For DenpyouCt As Integer = 0 To 1

                                    ' Pass 0 reads the header table and pass 1 the detail table.
                                    ' Footer fields come from whichever table marks them with the
                                    ' footer style.
                                    Dim maxCount As Integer = 0
                                    Dim tableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
                                    ' The default style number is slot + 1 for kinds not listed
                                    ' below. For example, D_Manifest slot 2 uses 3 here, whereas
                                    ' GetDenpyouDataStyleNo returns 0 for that kind.
                                    Dim IntLoc_DenpyouStyleNo As Integer = intLoc_Ct + 1
                                    Select Case DenpyouCt
                                        Case 0
                                            maxCount = intLoc_HeaderFieldCount
                                            tableNo = IntVal_DenpyouHeaderTableNo
                                            Select Case IntVal_DenpyouKind
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                                                    Select Case intLoc_Ct
                                                        Case 0
                                                            IntLoc_DenpyouStyleNo = 1
                                                        Case 1
                                                            IntLoc_DenpyouStyleNo = 2
                                                    End Select
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                                                    IntLoc_DenpyouStyleNo = 3
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                                                    IntLoc_DenpyouStyleNo = 4
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                                    IntLoc_DenpyouStyleNo = 5
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                                                    IntLoc_DenpyouStyleNo = 6
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                                                    IntLoc_DenpyouStyleNo = 7
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                                                    IntLoc_DenpyouStyleNo = 8
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                                                    IntLoc_DenpyouStyleNo = 9
                                            End Select
                                        Case 1
                                            maxCount = intLoc_MeisaiFieldCount
                                            tableNo = IntVal_DenpyouMeisaiTableNo
                                            Select Case IntVal_DenpyouKind
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                                                    Select Case intLoc_Ct
                                                        Case 0
                                                            IntLoc_DenpyouStyleNo = 1
                                                        Case 1
                                                            IntLoc_DenpyouStyleNo = 2
                                                    End Select
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                                                    IntLoc_DenpyouStyleNo = 3
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                                                    IntLoc_DenpyouStyleNo = 4
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                                                    IntLoc_DenpyouStyleNo = 5
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                                                    IntLoc_DenpyouStyleNo = 6
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                                                    IntLoc_DenpyouStyleNo = 7
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                                                    IntLoc_DenpyouStyleNo = 8
                                                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                                                    IntLoc_DenpyouStyleNo = 9
                                            End Select
                                    End Select
                                    ' Inclusive upper bound: maxCount is the highest field index,
                                    ' so maxCount + 1 fields are read.
                                    For FieldCt As Integer = 0 To maxCount
                                        Dim ClsLoc_FieldInfo As NSD_PG_TableFieldInfo = Nothing
                                        GetTableFieldName(tableNo, FieldCt, ClsLoc_FieldInfo, IntLoc_DenpyouStyleNo)
                                        ' The field's own style decides its bucket, which lets
                                        ' header-table fields end up in the footer bucket and be
                                        ' laid out after all detail rows.
                                        clsLoc_HeaderMeisaiMoveInfoList(ClsLoc_FieldInfo.Int_HeaderMeisaiStyle).Add(ClsLoc_FieldInfo)
                                    Next
                                Next

                                ' footerCount becomes 1 on entering the footer bucket and 2 after
                                ' its first field, so only the first footer field gets the special
                                ' jump values.
                                Dim footerCount As Integer = 0
                                For DataStyleCt As Integer = 0 To clsLoc_HeaderMeisaiMoveInfoList.Length - 1

                                    Dim IntLoc_CtrlDataInputCount As Integer = 0
                                    Select Case DataStyleCt
                                        Case 3
                                            ' Jump past every detail row's copies so the footer
                                            ' starts after the last row. For example, with 3
                                            ' header slots, 2 detail fields and 3 rows, copies
                                            ' fill slots 3–8 and itemCount_All is 9, so the footer
                                            ' starts at slot 9.
                                            itemCount_Meisai = itemCount_All
                                            footerCount += 1
                                    End Select
                                    For FieldCt As Integer = 0 To clsLoc_HeaderMeisaiMoveInfoList(DataStyleCt).Count - 1

                                        Dim ClsLoc_FieldInfo As NSD_PG_TableFieldInfo = DirectCast(clsLoc_HeaderMeisaiMoveInfoList(DataStyleCt)(FieldCt), NSD_PG_TableFieldInfo)
                                        ' Every field gets a fresh entry at the next free slot,
                                        ' replacing anything already there.
                                        ClsLoc_MoveInfo.List(itemCount_Meisai) = New NSDControlMove.NSD_CM_MoveInfo
                                        If ClsLoc_FieldInfo.Bln_Move = True Then

                                            ' A movable field closes the run that began at the
                                            ' previous movable field. The earlier slot learns how
                                            ' far forward the next movable slot is, but only if at
                                            ' least one non-movable slot came between them.
                                            If beforeUpStartIndex <> -1 AndAlso _afterUpCount > 0 Then

                                                ' For a detail field, the same distance is written
                                                ' into its slot in every row, because each row
                                                ' repeats the block at a fixed stride.
                                                Select Case headerMeisaiStyle
                                                    Case NSDControlMove.NSD_CM_HEADER_MEISAI_STYLE.Style_Meisai
                                                        For meisaiCt As Integer = 0 To meisaiCount - 1

                                                            Dim idx As Integer = beforeUpStartIndex + ((intLoc_MeisaiFieldCount + 1) * meisaiCt)
                                                            If ClsLoc_MoveInfo.List(idx) Is Nothing = True Then
                                                                ClsLoc_MoveInfo.List(idx) = New NSDControlMove.NSD_CM_MoveInfo
                                                            End If
                                                            ClsLoc_MoveInfo.List(idx).IntCls_AfterMoveCount = _afterUpCount
                                                        Next
                                                    Case Else
                                                        ClsLoc_MoveInfo.List(beforeUpStartIndex).IntCls_AfterMoveCount = _afterUpCount
                                                End Select
                                            End If

                                            ' This field becomes the start of the next run; a run
                                            ' left open by the last movable field is never closed.
                                            headerMeisaiStyle = ClsLoc_FieldInfo.Int_HeaderMeisaiStyle
                                            beforeUpStartIndex = itemCount_Meisai
                                            _afterUpCount = 0
                                        Else

                                            If beforeUpStartIndex <> -1 Then

                                                ' The first non-movable slot sets the distance to 2
                                                ' and each further one adds 1. For example, movable
                                                ' at 5, non-movable at 6 and 7, then movable at 8
                                                ' gives slot 5 an AfterMoveCount of 3, the distance
                                                ' from 5 to 8.
                                                If _afterUpCount = 0 Then
                                                    _afterUpCount = 2
                                                Else
                                                    _afterUpCount += 1
                                                End If
                                            End If
                                        End If

                                        ' MoveStateNo is the entry's own index in the flat list.
                                        ' The file-reading path relies on this to put entries back
                                        ' in place.
                                        With ClsLoc_MoveInfo.List(itemCount_Meisai)
                                            .IntCls_MoveStateNo = itemCount_Meisai
                                            .IntCls_IndexNo = ClsLoc_FieldInfo.Int_FieldNo
                                            .BlnCls_Move = ClsLoc_FieldInfo.Bln_Move
                                            .BlnCls_NothingMove = ClsLoc_FieldInfo.Bln_NothingMove
                                            .IntCls_HeaderMeisaiStyle = ClsLoc_FieldInfo.Int_HeaderMeisaiStyle
                                            ' Only the detail bucket stamps a row number; header
                                            ' and footer entries keep the default.
                                            If DataStyleCt = 2 Then
                                                '明細
                                                .IntCls_MeisaiGyouNo = 1
                                            End If
                                        End With
                                        ' Detail fields are copied into rows 2..n, and the first
                                        ' footer field gets the jump-back values.
                                        Select Case DataStyleCt
                                            Case 2
                                                '明細
                                                For meisaiCt As Integer = 1 To meisaiCount - 1

                                                    ' Every copy counts toward itemCount_All, which
                                                    ' later positions the footer after all rows.
                                                    itemCount_All += 1

                                                    ' Row k's copy sits one detail block per row after
                                                    ' the row-1 slot. For example, the row-1 slot 3 with
                                                    ' detail count 1 gives copies at 5 and 7 for three
                                                    ' rows.
                                                    Dim idxAll As Integer = itemCount_Meisai + ((intLoc_MeisaiFieldCount + 1) * meisaiCt)

                                                    If ClsLoc_MoveInfo.List(idxAll) Is Nothing = True Then
                                                        ClsLoc_MoveInfo.List(idxAll) = New NSDControlMove.NSD_CM_MoveInfo
                                                    End If
                                                    With ClsLoc_MoveInfo.List(idxAll)
                                                        ' The copy keeps row 1's state number; the detail
                                                        ' row number is what tells rows apart.
                                                        ' AfterMoveCount here is only the value known so
                                                        ' far, and the run-closing code above overwrites it
                                                        ' in every row.
                                                        .IntCls_MoveStateNo = ClsLoc_MoveInfo.List(itemCount_Meisai).IntCls_MoveStateNo
                                                        .IntCls_IndexNo = ClsLoc_MoveInfo.List(itemCount_Meisai).IntCls_IndexNo
                                                        .BlnCls_Move = ClsLoc_MoveInfo.List(itemCount_Meisai).BlnCls_Move
                                                        .BlnCls_NothingMove = ClsLoc_MoveInfo.List(itemCount_Meisai).BlnCls_NothingMove
                                                        .IntCls_AfterMoveCount = ClsLoc_MoveInfo.List(itemCount_Meisai).IntCls_AfterMoveCount
                                                        .IntCls_HeaderMeisaiStyle = ClsLoc_MoveInfo.List(itemCount_Meisai).IntCls_HeaderMeisaiStyle
                                                        .IntCls_MeisaiGyouNo = meisaiCt + 1
                                                        ' Only the first visible data-input detail field in
                                                        ' this bucket gets up/down jumps. Moving up steps
                                                        ' back one detail block, and moving down steps
                                                        ' forward by the detail count, or one less on the
                                                        ' last row.
                                                        If IntLoc_CtrlDataInputCount = 0 AndAlso _
                                                            ClsLoc_FieldInfo.Bln_CtrlDataInput AndAlso ClsLoc_FieldInfo.Bln_InputPgVisible Then
                                                            Select Case meisaiCt
                                                                Case 1
                                                                    .IntCls_BeforeUpCount = intLoc_MeisaiFieldCount + 1
                                                                    .IntCls_AfterDownCount = If(meisaiCount = 2, intLoc_MeisaiFieldCount - 1, intLoc_MeisaiFieldCount)
                                                                    ClsLoc_MoveInfo.List(itemCount_Meisai).IntCls_AfterDownCount = intLoc_MeisaiFieldCount
                                                                ' Select Case takes the first match. With exactly
                                                                ' two rows, row 2 falls under Case 1, which gives it
                                                                ' the last-row meisai count - 1 itself.
                                                                Case (meisaiCount - 1)
                                                                    .IntCls_BeforeUpCount = intLoc_MeisaiFieldCount + 1
                                                                    .IntCls_AfterDownCount = intLoc_MeisaiFieldCount - 1
                                                                Case Else
                                                                    .IntCls_BeforeUpCount = intLoc_MeisaiFieldCount + 1
                                                                    .IntCls_AfterDownCount = intLoc_MeisaiFieldCount
                                                            End Select
                                                        End If
                                                    End With
                                                Next
                                                ' Counted after all rows are filled, so every row of
                                                ' this first qualifying field gets the jump values
                                                ' and later fields in the bucket get none.
                                                If IntLoc_CtrlDataInputCount = 0 AndAlso _
                                                    ClsLoc_FieldInfo.Bln_CtrlDataInput AndAlso ClsLoc_FieldInfo.Bln_InputPgVisible Then
                                                    IntLoc_CtrlDataInputCount += 1
                                                End If
                                            Case 3
                                                '伝票フッター
                                                If footerCount = 1 Then
                                                    ' The first footer field jumps back into the detail
                                                    ' area and skips one detail block when moving
                                                    ' backward.
                                                    ClsLoc_MoveInfo.List(itemCount_Meisai).IntCls_BeforeUpCount = intLoc_MeisaiFieldCount - 1
                                                    ClsLoc_MoveInfo.List(itemCount_Meisai).IntCls_BeforeMoveSkipCount = intLoc_MeisaiFieldCount + 1
                                                    footerCount += 1
                                                End If
                                        End Select
                                        ' Both counters advance once per field; itemCount_All has
                                        ' already advanced for each detail copy.
                                        itemCount_Meisai += 1
                                        itemCount_All += 1
                                    Next
                                Next
                            Catch ex As Exception
                            Finally
                                ' The Finally clears the temporary buckets whether generation
                                ' finished or threw. An exception there is swallowed, so a partly
                                ' filled table is still cached below.
                                If clsLoc_HeaderMeisaiMoveInfoList IsNot Nothing Then
                                    For StyleCt As Integer = 0 To clsLoc_HeaderMeisaiMoveInfoList.Length - 1
                                        If clsLoc_HeaderMeisaiMoveInfoList(StyleCt) IsNot Nothing Then
                                            clsLoc_HeaderMeisaiMoveInfoList(StyleCt).Clear()
                                            clsLoc_HeaderMeisaiMoveInfoList(StyleCt) = Nothing
                                        End If
                                    Next
                                    clsLoc_HeaderMeisaiMoveInfoList = Nothing
                                End If
                            End Try
                        End If
                        ' The loaded or generated table replaces the slot in the shared cache.
                        Cls_DenpyouMeisaiMoveInfoList(CType(IntLoc_StyleNo, Integer), CType(IntVal_SaikeStyle, Integer))(intLoc_Ct) = ClsLoc_MoveInfo

                    End If

                Next
                ' True is reached only when the folder was set and every requested slot was
                ' processed without an exception.
                Init_DenpyouMeisaiMoveInfo = True
            End If

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' 伝票データスタイルNoを設定
    ''' </summary>
    ''' <param name="IntVal_DenpyouKind">　伝票種類</param>
    ''' <param name="IntVal_StyleNo">　伝票スタイルNo</param>
    Private Function GetDenpyouDataStyleNo(ByVal IntVal_DenpyouKind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO, _
                                           ByVal IntVal_StyleNo As Integer) As Integer
        ' Returns 0 for kinds with no fixed data style, and for D_Hyakaten with a slot other than
        ' 0 or 1.
        Dim intDenpyouTypeNo As Integer = 0
        Try
            ' D_Hyakaten has two data styles selected by slot index; each other listed kind has
            ' one fixed style number, from 3 to 9.
            Select Case IntVal_DenpyouKind
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                    Select Case IntVal_StyleNo
                        Case 0
                            intDenpyouTypeNo = 1
                        Case 1
                            intDenpyouTypeNo = 2
                    End Select
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                    intDenpyouTypeNo = 3
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                    intDenpyouTypeNo = 4
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                    intDenpyouTypeNo = 5
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                    intDenpyouTypeNo = 6
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                    intDenpyouTypeNo = 7
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                    intDenpyouTypeNo = 8
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                    intDenpyouTypeNo = 9
                ' The kinds from here down, and any unlisted kind, leave the result at 0.
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
                Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList
            End Select
        Catch ex As Exception

        End Try
        ' The Try cannot change the result; any path returns 0 or the mapped number.
        Return intDenpyouTypeNo
    End Function

    ''' <summary>
    ''' データスタイルの最大数を取得する
    ''' </summary>
    ''' <param name="IntVal_Kind">
    ''' 全体の場合は Unknown
    ''' その他：各種伝票種類
    ''' </param>
    ''' <param name="IntVal_Type">指定データスタイル番号：全体の場合は-1</param>
    Private Function GetMaxDataStyleCount(ByVal IntVal_Kind As NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO, _
                                          ByVal IntVal_TableNo As NSDSystemTable.TableNo, _
                                          Optional ByVal IntVal_Type As Integer = -1) As Integer
        ' Defaults to 1, so unknown kinds, the other listed tables and exceptions all yield a
        ' single data style.
        GetMaxDataStyleCount = 1
        Try
            ' Only the sales slip table distinguishes kinds. The other listed tables, including
            ' payment and purchase, fall back to the default of 1.
            Select Case IntVal_TableNo
                Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    ' For example, D_Sagawa gives 6 slots and D_Seinou 7; D_Unknown is unlisted
                    ' and stays at 1.
                    Select Case IntVal_Kind
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Hyakaten
                            GetMaxDataStyleCount = 2
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kagu
                            GetMaxDataStyleCount = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Kashi
                            GetMaxDataStyleCount = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Gyousai
                            GetMaxDataStyleCount = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_C
                            GetMaxDataStyleCount = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Type_E
                            GetMaxDataStyleCount = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sports
                            GetMaxDataStyleCount = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Turnaround
                            GetMaxDataStyleCount = 1
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Manifest
                            GetMaxDataStyleCount = 4
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Galdenex
                            ' Only type 0 gives 3 and type 1 gives 1; the default -1 matches
                            ' neither and keeps the initial 1.
                            Select Case IntVal_Type
                                Case 0
                                    GetMaxDataStyleCount = 3
                                Case 1
                                    GetMaxDataStyleCount = 1
                            End Select
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Sagawa
                            GetMaxDataStyleCount = 6
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Seinou
                            GetMaxDataStyleCount = 7
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_Yupack
                            GetMaxDataStyleCount = 2
                        Case NSD_DenpyoDataInfo.NSD_EXCLUSIVE_DENPYOU_LARGE_KIND_NO.D_OtodokeList
                            GetMaxDataStyleCount = 1
                    End Select
                Case NSDSystemTable.TableNo.Tbl_NyukinDenpyou
                Case NSDSystemTable.TableNo.Tbl_UriageMeisai
                Case NSDSystemTable.TableNo.Tbl_SiireDenpyou
                Case NSDSystemTable.TableNo.Tbl_SiireMeisai
                Case NSDSystemTable.TableNo.Tbl_SiharaiDenpyou
            End Select
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' 任意フォルダにある入力情報を読み込む
    ''' </summary>
    ''' <param name="ClsRef_Info">入力情報(フォルダも設定すること)</param>
    ''' <returns>True:正常終了、False:異常終了</returns>
    Public Function Read_TableInputInfo( _
                                                ByRef ClsRef_Info As NSDTableItemInputInfo) As Boolean
        ' Defaults to False, so a Nothing argument or an exception reports failure.
        Read_TableInputInfo = False

        Try
            If ClsRef_Info Is Nothing = False Then
                ' Reuses the object's own FileName as the path, so the caller must set it before
                ' calling.
                Read_TableInputInfo = Read_TableInputInfo(ClsRef_Info.FileName, ClsRef_Info)
            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' 任意フォルダにある入力情報を読み込む
    ''' </summary>
    ''' <param name="StrVal_InfoFileName">入力情報ファイル名(フォルダも設定すること)</param>
    ''' <param name="ClsRef_Info">入力情報(格納先)</param>
    ''' <returns>True:正常終了、False:異常終了</returns>
    Public Function Read_TableInputInfo( _
                                                ByVal StrVal_InfoFileName As String, _
                                                ByRef ClsRef_Info As NSDTableItemInputInfo) As Boolean
        ' Failure, including a missing file or a deserialization error caught below, returns
        ' False.
        Read_TableInputInfo = False

        Try
            Using ClsLoc_XmlAccess As New NSDFile.NSDXmlFile

                ' ClsRef_Info is passed ByRef, so the reader may replace the caller's object with
                ' the deserialized one.
                Read_TableInputInfo = ClsLoc_XmlAccess.ReadXmlFile(StrVal_InfoFileName, GetType(NSDTableItemInputInfo), ClsRef_Info)
                If Read_TableInputInfo = True Then
                    ' The path is stamped only on success, so a later single-argument write goes
                    ' back to the same file.
                    ClsRef_Info.FileName = StrVal_InfoFileName
                End If


            End Using
        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' 伝票の移動情報を読み込む
    ''' </summary>
    ''' <param name="ClsRef_Info">入力情報(フォルダも設定すること)</param>
    ''' <returns>True:正常終了、False:異常終了</returns>
    Public Function Read_DenpyouMoveInfo( _
                                                ByRef ClsRef_Info As NSDControlMove.NSD_CM_MoveInfo_List) As Boolean
        ' Defaults to False, so a Nothing argument or an exception reports failure.
        Read_DenpyouMoveInfo = False

        Try
            If ClsRef_Info Is Nothing = False Then
                ' Uses the list's own FileName, which Init_DenpyouMeisaiMoveInfo sets for every
                ' table it builds.
                Read_DenpyouMoveInfo = Read_DenpyouMoveInfo(ClsRef_Info.FileName, ClsRef_Info)
            End If

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' 伝票の移動情報を読み込む
    ''' </summary>
    ''' <param name="StrVal_InfoFileName">入力情報ファイル名(フォルダも設定すること)</param>
    ''' <param name="ClsRef_Info">入力情報(格納先)</param>
    ''' <returns>True:正常終了、False:異常終了</returns>
    Public Function Read_DenpyouMoveInfo( _
                                                ByVal StrVal_InfoFileName As String, _
                                                ByRef ClsRef_Info As NSDControlMove.NSD_CM_MoveInfo_List) As Boolean
        ' Returns the reader's success flag; exceptions leave it False.
        Read_DenpyouMoveInfo = False

        Try
            Using ClsLoc_XmlAccess As New NSDFile.NSDXmlFile

                ' Unlike Read_TableInputInfo, this overload does not stamp FileName.
                ' Init_DenpyouMeisaiMoveInfo sets it on the list afterwards.
                Read_DenpyouMoveInfo = ClsLoc_XmlAccess.ReadXmlFile(StrVal_InfoFileName, GetType(NSDControlMove.NSD_CM_MoveInfo_List), ClsRef_Info)

            End Using
        Catch ex As Exception

        End Try

    End Function



    ''' <summary>
    ''' 任意フォルダにある入力情報を書き込む
    ''' </summary>
    ''' <param name="ClsVal_Info">入力情報(フォルダも設定すること)</param>
    Public Sub Write_TableInputInfo( _
                                                ByVal ClsVal_Info As NSDTableItemInputInfo)
        ' A Nothing argument is ignored and any error is swallowed, so callers get no success
        ' signal.
        Try
            If ClsVal_Info Is Nothing = False Then
                ' Writes to the object's own FileName, normally the path stamped by a successful
                ' read.
                Call Write_TableInputInfo(ClsVal_Info.FileName, ClsVal_Info)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 任意フォルダにある入力情報を書き込む
    ''' </summary>
    ''' <param name="StrVal_InfoFileName">入力情報ファイル名(フォルダも設定すること)</param>
    ''' <param name="ClsVal_Info">入力情報を書き込む(格納元)</param>
    Public Sub Write_TableInputInfo( _
                                                ByVal StrVal_InfoFileName As String, _
                                                ByVal ClsVal_Info As NSDTableItemInputInfo)

        ' Errors from the XML write are swallowed; the Using block still disposes the accessor.
        Try
            Using ClsLoc_XmlAccess As New NSDFile.NSDXmlFile

                ' The object is written as the NSDTableItemInputInfo type, the same type the
                ' reader expects.
                Call ClsLoc_XmlAccess.WriteXmlFile(StrVal_InfoFileName, GetType(NSDTableItemInputInfo), ClsVal_Info)

            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 移動情報を書き込む
    ''' </summary>
    ''' <param name="ClsVal_Info">入力情報(フォルダも設定すること)</param>
    Public Sub Write_DenpyouMoveInfo( _
                                                ByVal ClsVal_Info As NSDControlMove.NSD_CM_MoveInfo_List)
        ' A Nothing argument is ignored and exceptions are swallowed, so callers get no success
        ' signal.
        Try
            If ClsVal_Info Is Nothing = False Then
                ' Writes to the list's own FileName, which Init_DenpyouMeisaiMoveInfo sets for
                ' loaded and generated tables.
                Call Write_DenpyouMoveInfo(ClsVal_Info.FileName, ClsVal_Info)
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
