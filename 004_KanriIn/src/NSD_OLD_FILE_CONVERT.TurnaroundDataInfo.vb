' Converts one old-format form layout into the item settings of the new CSV definition held in
' ClsRef_Info. SetDataInfo walks every old item and pairs it with its new item through index maps
' from GetOldAndNewDataIndex. Old items that map to one new item are merged, with
' SetOneOldToNewData filling the first and line-break add styles carrying the rest. The results
' are grouped into up to five sort lists by data structure and header style, sorted, and written
' into the Selected*ItemInfo arrays. Fixed values, calculation flags and the conditions from the
' 2-2 layout are then set on the new item list, and the first detail row is copied to every other
' detail row.
Partial Public Class NSD_OLD_FILE_CONVERT
    Implements IDisposable

    Partial Public Class NSD_DataLayout_Turnaround
        Implements IDisposable


        ''' <summary>
        ''' Uses the layout picked by ClsVal_OLD.Int32_LayOutKind from both layout arrays and
        ''' changes ClsRef_Info in place. Returns True only when every step finishes. Any exception
        ''' is caught and gives False, and whatever was already written into ClsRef_Info stays
        ''' there.
        ''' </summary>
        Private Function SetDataInfo(ByRef ClsRef_Info As CYRIBEX_Denpyo_ReadData_Info, _
                                     ByVal ClsVal_OLD As NSD_OLD_DATA, _
                                     ByVal ClsVal_OLD_AllDataLayOutType() As NSD_OLD_ALL_DATA_LAYOUT_TYPE, _
                                     ByVal ClsVal_OLD_AllDataLayOutType2_2() As NSD_OLD_DATA_LAYOUT_TYPE_2_2) As Boolean
            ' Set to True only on the last line of the Try block, so any exception leaves the
            ' result False.
            Dim blnRet As Boolean = False

            ' Five slots, one per sort list: 0 equal-detail, 1 header(+footer) of a header/detail
            ' file, 2 header of a header/detail/footer file, 3 detail, 4 footer. Slot numbers map
            ' later to SelectedItemInfo, SelectedHeaderFooterItemInfo, SelectedHeaderItemInfo,
            ' SelectedMeisaiItemInfo and SelectedFooterItemInfo in that order. Empty slots stay
            ' Nothing and are skipped.
            Dim ObjaryData(4) As Object

            '旧ファイルのデータ順(明細が連続した項目)を保存しておくList
            Dim OldDataSortList_Equal As ArrayList = Nothing
            '旧ファイルのデータ順(ヘッダー明細)を保存しておくList
            Dim OldDataSortList_HdrMeisai As ArrayList = Nothing
            '旧ファイルのデータ順(ヘッダー明細フッダー)を保存しておくList
            Dim OldDataSortList_HdrMeisaiFtr As ArrayList = Nothing
            '旧ファイルのデータ順(ヘッダーフッダー)を保存しておくList
            Dim OldDataSortList_HdrFtr As ArrayList = Nothing
            '旧ファイルのデータ順(フッダー)を保存しておくList
            Dim OldDataSortList_Ftr As ArrayList = Nothing

            'OLDデータのデータH
            Dim OldAndNewData_DataIndex As ArrayList = Nothing
            'OLDデータのデータH
            Dim OldAndNewData_LayOutDataIndex As ArrayList = Nothing
            '2枚目データ
            'OLDデータのデータH
            Dim OldAndNewData2_DataIndex As ArrayList = Nothing

            'ストラクチャ単位の対象項目Ｈ
            Dim AryStrStructureDataH As ArrayList = Nothing

            Try
                ' OldBlnAddStart makes old start positions (Int32_StartNo) the sort key and the
                ' add-style data position. blnAddSetOld also copies old digit counts into add
                ' styles.
                Dim OldBlnAddStart As Boolean = False    'OLDデータも追加項目を含んでいるかフラグ
                Dim blnAddSetOld As Boolean = False

                '旧データスタイルを取得する(項目を連番とするスタイルかどうか等）
                Select Case ClsVal_OLD.Int32_FileKind
                    ' File kind 0 orders by start position only when Byte_Csv_DirectState is 1.
                    ' Otherwise display order and list position decide.
                    Case 0
                        If ClsVal_OLD.Byte_Csv_DirectState = 1 Then
                            OldBlnAddStart = True
                        End If
                    Case 1
                        ' File kind 1 always uses start positions and digit counts. Other kinds
                        ' leave both flags False.
                        OldBlnAddStart = True
                        blnAddSetOld = True
                End Select

                '現在のデータ、OLDデータの各Indexを取得
                Call GetOldAndNewDataIndex(ClsRef_Info, ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind), OldAndNewData_DataIndex, OldAndNewData_LayOutDataIndex, OldAndNewData2_DataIndex)

                ' Remembers the new item indexes whose multi-item structure has already been
                ' merged, so later members of the same structure are not merged again.
                AryStrStructureDataH = New ArrayList
                With ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind)
                    ' A layout with a footer always switches the new definition to the
                    ' header/detail/footer style, whatever style it had before.
                    If .BlnCls_Footer = True Then
                        ClsRef_Info.Cls_Csv_Info.Int_DataStructure = CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiFooterData
                    End If

                    ' Only the lists that the current structure style can fill are created. If the
                    ' style is none of these three, no list exists and no item is collected or
                    ' written to the Selected arrays. The code then goes straight on to the
                    ' fixed-value step.
                    Select Case ClsRef_Info.Cls_Csv_Info.Int_DataStructure
                        Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiEqualData
                            OldDataSortList_Equal = New ArrayList
                            ObjaryData(0) = OldDataSortList_Equal
                        Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiData
                            OldDataSortList_HdrMeisai = New ArrayList
                            ObjaryData(1) = OldDataSortList_HdrMeisai

                            OldDataSortList_HdrMeisaiFtr = New ArrayList
                            ObjaryData(3) = OldDataSortList_HdrMeisaiFtr
                        Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiFooterData
                            OldDataSortList_HdrFtr = New ArrayList
                            ObjaryData(2) = OldDataSortList_HdrFtr

                            OldDataSortList_HdrMeisaiFtr = New ArrayList
                            ObjaryData(3) = OldDataSortList_HdrMeisaiFtr

                            OldDataSortList_Ftr = New ArrayList
                            ObjaryData(4) = OldDataSortList_Ftr
                    End Select

                    Dim OldNo As Integer
                    ' Visits every old item in layout order. OldNo is also the key into
                    ' OldAndNewData_DataIndex and the value stored in the structure maps.
                    For OldNo = 0 To .Cls_Item.Length - 1

                        Dim blnAddSet As Boolean = False
                        ' Unused items are dropped, except in file kind 0 with the dummy check on.
                        ' There they stay as dummy entries so that column positions are kept.
                        Select Case ClsVal_OLD.Int32_FileKind
                            Case 0
                                If ClsVal_OLD.Bln_CsvNoCheckDummyOn = False Then
                                    If .Cls_Item(OldNo).Bln_Use = False Then
                                        Continue For
                                    End If

                                Else
                                    ' The item is kept but marked, and it becomes a dummy new item
                                    ' below instead of taking mapped settings.
                                    If .Cls_Item(OldNo).Bln_Use = False Then
                                        blnAddSet = True
                                    End If

                                End If
                            Case 1
                                If .Cls_Item(OldNo).Bln_Use = False Then
                                    Continue For
                                End If

                        End Select


                        Dim OldData As NSD_OLD_DATA_LAYOUT_TYPE = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(OldNo)

                        Select Case ClsVal_OLD.Int32_FileKind
                            Case 0

                            Case 1
                                ' In file kind 1 an item with zero digits carries no data. It is
                                ' kept only when it is flagged as added data.
                                If OldData.Int32_KetaSuu = 0 Then
                                    If OldData.Bln_AddData = False Then
                                        Continue For
                                    End If
                                End If
                        End Select


                        ' SortNo stays 0 when the item has no new counterpart. It may be replaced
                        ' by the start position further down.
                        Dim ClsNew_Sort As New NSD_OLD_DATA_SORT_ITEM
                        Dim SortNo As Integer = 0
                        With ClsNew_Sort
                            .IntCls_IndexNo = OldNo
                            .ObjCls_OldData = OldData

                            ' The first element is the new item index, and -1 means the old item
                            ' has no new counterpart. Such an item skips all mapping but still
                            ' gets a header style and joins a sort list.
                            Dim AryIndex() As Integer = DirectCast(OldAndNewData_DataIndex(OldNo), Integer())
                            If AryIndex(0) <> -1 Then
                                '項目データを設定する
                                Dim NewData As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                                ' Dummy entries carry only the dummy style and name and never go
                                ' through SetOneOldToNewData.
                                If blnAddSet = True Then
                                    NewData = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                                    With NewData
                                        .ItemDataStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_STYLE.Style_Dummy
                                        .Name = "ダミー"
                                    End With
                                    .ObjCls_NewData = NewData
                                Else

                                    Select Case OldNo
                                        ' Old positions 0, 77 and 78 always become data-check
                                        ' items that compare against their trimmed fixed value.
                                        ' SortNo -1 gives them a key below any non-negative
                                        ' display order unless the start position replaces it.
                                        Case 0, 77, 78
                                            NewData = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                                            With NewData
                                                .ItemDataStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_STYLE.Style_DataCheck
                                                .Name = "データ確認"
                                                .DataCheckData = Cls_String.NSDTrim(OldData.Str_FixValue)
                                                .DataCheck = True
                                            End With
                                            .ObjCls_NewData = NewData
                                            SortNo = -1
                                        Case Else

                                            ' Starts from Clone() of the mapped new item. Edits
                                            ' below go to the returned object stored in the sort
                                            ' item, and the list entry is only changed later in
                                            ' the fixed-value and condition steps.
                                            .ObjCls_NewData = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(AryIndex(0)).Clone()
                                            Select Case ClsVal_OLD.Int32_FileKind
                                                Case 0
                                                    ' Old position 23 also gets the data-check flag in
                                                    ' file kind 0 when the CSV data-check setting
                                                    ' converts to True.
                                                    If CBool2(ClsVal_OLD.Int32_CsvDenpyoDataCheck, False) = True Then
                                                        If OldNo = 23 Then
                                                            NewData = DirectCast(.ObjCls_NewData, CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item)
                                                            NewData.DataCheck = True
                                                        End If
                                                    End If
                                            End Select

                                            ' Uses the old item's display order as the sort key.
                                            ' With OldBlnAddStart it is replaced by the start
                                            ' position after the header style is set.
                                            SortNo = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(OldNo).Int16_DataNo     '項目表示順
                                    End Select
                                End If


                                Dim iRow As Integer
                                Dim iCol As Integer

                                iRow = 0
                                iCol = 0
                                ' Lists, for the new item, every old item index that feeds it,
                                ' with -1 for empty cells. A length of 1 means a plain one-to-one
                                ' mapping, and iRow then stays 0.
                                Dim AryStructureIndex() As Integer = DirectCast(OldAndNewData_LayOutDataIndex(AryIndex(0)), Integer())
                                ' iCol counts the non-empty members before OldNo, and iRow counts
                                ' the members in use. Example: {5, -1, 7, 9} with OldNo 7 and all
                                ' in use gives iCol 1 and iRow 3.
                                If AryStructureIndex.Length > 1 Then
                                    Dim blnFindSet As Boolean = False

                                    '２項目以上のストラクチャの場合それを計算する
                                    Dim iIdx As Integer
                                    For iIdx = 0 To AryStructureIndex.Length - 1
                                        If AryStructureIndex(iIdx) <> -1 Then
                                            If blnFindSet = False Then
                                                If OldNo = AryStructureIndex(iIdx) Then
                                                    blnFindSet = True
                                                Else
                                                    iCol += 1
                                                End If
                                            End If
                                            ' An unused member still moves iCol while OldNo has
                                            ' not been found, but it never adds to iRow.
                                            If ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(AryStructureIndex(iIdx)).Bln_Use = False Then
                                                Continue For
                                            End If


                                            iRow += 1
                                        End If
                                    Next
                                End If

                                Dim NewItemData As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = DirectCast(.ObjCls_NewData, CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item)
                                ' With at most one member in use there is nothing to merge. The
                                ' old item fills the new one directly at column iCol.
                                Select Case iRow
                                    Case 0, 1
                                        Call SetOneOldToNewData(ClsVal_OLD, OldNo, OldData, iCol, NewItemData, OldBlnAddStart, blnAddSetOld)
                                        GoTo tugi_setei
                                End Select


                                ' The structure was already merged when an earlier member was
                                ' visited, so this member must not merge it again.
                                Select Case ClsVal_OLD.Int32_FileKind
                                    Case 0
                                        ' File kind 0 keeps the column and gives it a dummy item
                                        ' instead of the merged settings.
                                        If AryStrStructureDataH.IndexOf(AryIndex(0)) <> -1 Then
                                            Dim newData2 As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                                            With newData2
                                                .ItemDataStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_STYLE.Style_Dummy
                                                .Name = "ダミー"
                                            End With
                                            .ObjCls_NewData = newData2

                                            GoTo tugi_setei
                                        End If

                                        '「コード」┣┫にしてある場合各項目で一度データ出力した設定を２度目以降は読まないよう修正
                                    Case 1
                                        ' File kind 1 drops the member completely. It gets no
                                        ' header style and is not added to any sort list.
                                        If AryStrStructureDataH.IndexOf(AryIndex(0)) <> -1 Then
                                            Continue For
                                        End If
                                End Select


                                ' Merges the structure. The first member in use fills the new
                                ' item, and each later member in use adds one add-style entry.
                                ' iAdd is the next add-style slot, and iSub counts unused members
                                ' skipped since the last one placed.
                                Dim blnSet As Boolean = False
                                Dim iAdd As Integer = 0
                                Dim iSub As Integer = 0
                                Dim iStruct As Integer
                                For iStruct = 0 To AryStructureIndex.Length - 1

                                    If AryStructureIndex(iStruct) <> -1 Then
                                        '設定対象か？
                                        If ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(AryStructureIndex(iStruct)).Bln_Use = False Then
                                            ' Unused members before the first one in use are
                                            ' ignored. After it, each one adds one more line break
                                            ' before the next member.
                                            If blnSet = True Then
                                                iSub += 1
                                            End If
                                            GoTo tugi_en_struct
                                        End If
                                        ' OldData2 is the first member in use, which is not always
                                        ' OldNo. Its position among the non-empty members is
                                        ' passed as the column, while OldNo is still passed as the
                                        ' item number.
                                        If blnSet = False Then
                                            Dim OldData2 As NSD_OLD_DATA_LAYOUT_TYPE = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(AryStructureIndex(iStruct))
                                            Dim blnErr3 As Boolean = False
                                            ' Counts the non-empty members before this one.
                                            ' Example: {-1, 3, 4} with member 3 gives column 0.
                                            iCol = 0
                                            Dim iCol2 As Integer
                                            For iCol2 = 0 To AryStructureIndex.Length - 1
                                                If AryStructureIndex(iCol2) <> -1 Then
                                                    If blnErr3 = False Then
                                                        If AryStructureIndex(iStruct) = AryStructureIndex(iCol2) Then
                                                            Exit For
                                                        End If
                                                        iCol += 1
                                                    End If
                                                End If
                                            Next

                                            Call SetOneOldToNewData(ClsVal_OLD, OldNo, OldData2, iCol, NewItemData, OldBlnAddStart, blnAddSetOld)

                                            blnSet = True

                                        Else
                                            Dim OldData3 As NSD_OLD_DATA_LAYOUT_TYPE = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(AryStructureIndex(iStruct))
                                            With NewItemData

                                                ' Grows the add-style array one slot at a time,
                                                ' keeping the entries already added for this item.
                                                ReDim Preserve .Cls_AddStyle(iAdd)
                                                .Cls_AddStyle(iAdd) = New CYRIBEX_DenpyoDataInfo.ItemInfo_ADDSTYLE()
                                                With .Cls_AddStyle(iAdd)
                                                    .IntCls_AddDataStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_ADD_DATA_BEFORESTYLE.Style_BeforeAdd_CrLf
                                                    ' The number of line breaks before this member's
                                                    ' data is one plus the unused members skipped just
                                                    ' before it. Example: {3, 4, 5} with 4 unused gives
                                                    ' one entry for 5 with count 2.
                                                    .IntCls_AddDataStyleCount = iSub + 1

                                                    ' With start positions the data position is the
                                                    ' zero-based start. Otherwise it is the negated old
                                                    ' index, a placeholder that is turned into a list
                                                    ' position after sorting. Example: member 9 is
                                                    ' stored as -9.
                                                    If OldBlnAddStart = True Then
                                                        .IntCls_DataStateNo = OldData3.Int32_StartNo - 1
                                                    Else
                                                        .IntCls_DataStateNo = AryStructureIndex(iStruct) * -1
                                                    End If

                                                    ' Digit counts are copied only when blnAddSetOld is
                                                    ' on, so only for file kind 1.
                                                    If blnAddSetOld = True Then
                                                        .IntCls_DataKetaSuu = OldData3.Int32_KetaSuu
                                                    End If

                                                    ' File kind 0 takes the number style and uses the
                                                    ' digit count as the number. File kind 1 converts
                                                    ' the old get style with ConvertGetStyle.
                                                    Select Case ClsVal_OLD.Int32_FileKind
                                                        Case 0
                                                            .GetNoStyle = CType(OldData3.Int16_Int_GetStyle0, CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_GET_NO_STYLE)
                                                            .GetNo = OldData3.Int32_KetaSuu
                                                        Case 1
                                                            .IntCls_GetDataStyle = ConvertGetStyle(OldData3.Int16_Int_GetStyle0)
                                                    End Select
                                                End With

                                                iAdd += 1
                                            End With

                                            ' Resets the gap count so that the next member counts
                                            ' only the gaps after this one.
                                            iSub = 0
                                        End If
                                    End If
tugi_en_struct:
                                Next

                                ' Records the new index so that later members of this structure
                                ' take the already-merged branch.
                                AryStrStructureDataH.Add(AryIndex(0))
                            End If
tugi_setei:

                            ' Every item that reaches here gets its header, detail or footer style
                            ' from its old position. That style picks its sort list.
                            .IntCls_HeaderStyle = GetOldDataHeaderStyle(OldNo)

                        End With

                        ' With start positions, the start number replaces both the display order
                        ' and the -1 given to data-check items.
                        If OldBlnAddStart = True Then
                            SortNo = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(OldNo).Int32_StartNo
                        End If

                        ' Wraps the sort item with its integer key. Only this key is used for
                        ' ordering.
                        Dim item As New CYRIBEXSort.Item_Int32Sort(SortNo, ClsNew_Sort)

                        ' The equal-detail structure collects every item in one list. The other
                        ' two split items by header style.
                        Select Case ClsRef_Info.Cls_Csv_Info.Int_DataStructure
                            Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiEqualData
                                OldDataSortList_Equal.Add(item)

                            Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiData
                                ' In the header/detail style, header and footer items share slot 1
                                ' and detail items go to slot 3. An item with any other header
                                ' style is not collected.
                                Select Case ClsNew_Sort.IntCls_HeaderStyle
                                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer, CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                                        OldDataSortList_HdrMeisai.Add(item)
                                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                                        OldDataSortList_HdrMeisaiFtr.Add(item)
                                End Select

                            Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiFooterData
                                Select Case ClsNew_Sort.IntCls_HeaderStyle
                                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                                        OldDataSortList_HdrFtr.Add(item)
                                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                                        OldDataSortList_HdrMeisaiFtr.Add(item)
                                    Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                        OldDataSortList_Ftr.Add(item)
                                End Select
                        End Select
                    Next

                    Dim I As Integer
                    ' Sorts each existing list by its integer key with ShellSort_ItemInt32Sort.
                    ' The order decides the final array positions in the sequential path.
                    For I = 0 To ObjaryData.Length - 1
                        If ObjaryData(I) Is Nothing = False Then
                            Using DataSort As New CYRIBEXSort.NSDArrayListDataSort
                                With DataSort
                                    .List = DirectCast(ObjaryData(I), ArrayList)
                                    .ShellSort_ItemInt32Sort()
                                End With
                            End Using
                        End If
                    Next

                    ' Without start positions, add styles hold negated old indexes. Each is
                    ' replaced with the position, in the same sorted list, of the item whose old
                    ' index matches. Example: -9 with old item 9 at sorted position 4 becomes 4.
                    If OldBlnAddStart = False Then
                        'ストラクチャーを追加している項目について、本来のストラクチャー番号を正しく設定する
                        For I = 0 To ObjaryData.Length - 1
                            If ObjaryData(I) Is Nothing = False Then
                                Dim LIst As ArrayList = DirectCast(ObjaryData(I), ArrayList)
                                Dim IntSortCnt1 As Integer
                                For IntSortCnt1 = 0 To LIst.Count - 1
                                    With DirectCast(LIst.Item(IntSortCnt1), CYRIBEXSort.Item_Int32Sort)

                                        Dim OldSort As NSD_OLD_DATA_SORT_ITEM = DirectCast(.Data, NSD_OLD_DATA_SORT_ITEM)
                                        If OldSort.ObjCls_NewData Is Nothing = False Then
                                            Dim newData As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = DirectCast(OldSort.ObjCls_NewData, CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item)
                                            If newData.Cls_AddStyle Is Nothing = False Then
                                                Dim IntSortCnt2 As Integer
                                                For IntSortCnt2 = 0 To newData.Cls_AddStyle.Length - 1
                                                    With newData.Cls_AddStyle(IntSortCnt2)
                                                        ' A placeholder whose old item is not in this list
                                                        ' stays negative. A placeholder of zero is not
                                                        ' negative and is left as it is.
                                                        If .IntCls_DataStateNo < 0 Then
                                                            Dim IntSortCnt3 As Integer
                                                            For IntSortCnt3 = 0 To LIst.Count - 1
                                                                Dim OldSort2 As NSD_OLD_DATA_SORT_ITEM = DirectCast(DirectCast(LIst.Item(IntSortCnt3), CYRIBEXSort.Item_Int32Sort).Data, NSD_OLD_DATA_SORT_ITEM)
                                                                If OldSort2.IntCls_IndexNo = (.IntCls_DataStateNo * -1) Then
                                                                    .IntCls_DataStateNo = IntSortCnt3

                                                                    Exit For
                                                                End If
                                                            Next

                                                        End If
                                                    End With
                                                Next
                                            End If
                                        End If
                                    End With
                                Next
                            End If
                        Next

                    End If


                    ' Direct-state CSV in file kind 0 places each item at its own DataStateNo
                    ' rather than in sort order.
                    If ClsVal_OLD.Int32_FileKind = 0 AndAlso ClsVal_OLD.Byte_Csv_DirectState = 1 Then
                        For I = 0 To ObjaryData.Length - 1

                            If ObjaryData(I) Is Nothing = False Then

                                Dim LIst As ArrayList = DirectCast(ObjaryData(I), ArrayList)
                                ' The largest DataStateNo among the items decides the array size.
                                ' If no item has new data it stays -1, and the ReDim below creates
                                ' an empty array.
                                Dim IntMaxCnt As Integer = -1
                                Dim IntSortCnt1 As Integer = 0
                                For IntSortCnt1 = 0 To LIst.Count - 1
                                    With DirectCast(LIst.Item(IntSortCnt1), CYRIBEXSort.Item_Int32Sort)
                                        Dim OldSort As NSD_OLD_DATA_SORT_ITEM = DirectCast(.Data, NSD_OLD_DATA_SORT_ITEM)

                                        Dim newData As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = DirectCast(OldSort.ObjCls_NewData, CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item)
                                        If newData Is Nothing = False Then
                                            If newData.DataStateNo > IntMaxCnt Then
                                                IntMaxCnt = newData.DataStateNo
                                            End If
                                        End If
                                    End With
                                Next
                                Dim Array() As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing
                                Select Case I
                                    Case 0
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedItemInfo(IntMaxCnt)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedItemInfo
                                    Case 1
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderFooterItemInfo(IntMaxCnt)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderFooterItemInfo
                                    Case 2
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderItemInfo(IntMaxCnt)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderItemInfo
                                    Case 3
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedMeisaiItemInfo(IntMaxCnt)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedMeisaiItemInfo
                                    Case 4
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedFooterItemInfo(IntMaxCnt)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedFooterItemInfo
                                End Select

                                For IntSortCnt1 = 0 To LIst.Count - 1
                                    With DirectCast(LIst.Item(IntSortCnt1), CYRIBEXSort.Item_Int32Sort)
                                        Dim OldSort As NSD_OLD_DATA_SORT_ITEM = DirectCast(.Data, NSD_OLD_DATA_SORT_ITEM)
                                        Dim newData As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = DirectCast(OldSort.ObjCls_NewData, CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item)
                                        If newData Is Nothing = False Then
                                            ' Out-of-range positions are skipped. When two items
                                            ' share a position, the one later in sorted order
                                            ' wins.
                                            If 0 <= newData.DataStateNo And newData.DataStateNo < Array.Length Then
                                                Array(newData.DataStateNo) = DirectCast(OldSort.ObjCls_NewData, CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item)
                                            End If
                                        End If
                                    End With
                                Next

                                ' Array内でからのデータを設定する
                                For IntSortCnt1 = 0 To Array.Length - 1
                                    ' Positions that no item claimed become dummy items, so the
                                    ' array has no Nothing entries.
                                    If Array(IntSortCnt1) Is Nothing Then
                                        Dim newData As New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                                        With newData
                                            .ItemDataStyle = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_STYLE.Style_Dummy
                                            .Name = "ダミー"
                                        End With
                                        Array(IntSortCnt1) = newData
                                    End If
                                Next
                            End If
                        Next
                    Else


                        ' Otherwise the array has exactly one entry per collected item, in sorted
                        ' order.
                        For I = 0 To ObjaryData.Length - 1
                            If ObjaryData(I) Is Nothing = False Then
                                Dim LIst As ArrayList = DirectCast(ObjaryData(I), ArrayList)
                                Dim Array() As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing
                                Select Case I
                                    Case 0
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedItemInfo(LIst.Count - 1)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedItemInfo
                                    Case 1
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderFooterItemInfo(LIst.Count - 1)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderFooterItemInfo
                                    Case 2
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderItemInfo(LIst.Count - 1)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderItemInfo
                                    Case 3
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedMeisaiItemInfo(LIst.Count - 1)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedMeisaiItemInfo
                                    Case 4
                                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedFooterItemInfo(LIst.Count - 1)
                                        Array = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedFooterItemInfo
                                End Select

                                Dim IntSortCnt As Integer = 0
                                For IntSortCnt = 0 To LIst.Count - 1
                                    With DirectCast(LIst.Item(IntSortCnt), CYRIBEXSort.Item_Int32Sort)
                                        Dim OldSort As NSD_OLD_DATA_SORT_ITEM = DirectCast(.Data, NSD_OLD_DATA_SORT_ITEM)
                                        ' Items that never got new data are written as they are,
                                        ' so entries can be Nothing here.
                                        Array(IntSortCnt) = DirectCast(OldSort.ObjCls_NewData, CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item)
                                    End With
                                Next
                            End If
                        Next
                    End If


                    '計算項目の設定
                    Dim intCol As Integer
                    ' Runs over the new items up to the end of the first detail row. Later detail
                    ' rows are filled from the first row at the end.
                    For intCol = 0 To ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1EndIndex
                        '新データに設定する

                        Dim idx() As Integer = DirectCast(OldAndNewData_LayOutDataIndex(intCol), Integer())
                        Dim blnSetdata As Boolean = False
                        Dim strData As String = Nothing
                        Dim blnCalc As Boolean = True
                        Dim blnCalcItemFlag As Boolean = False

                        Dim intRow As Integer
                        ' Joins the fixed values of all old items feeding this new item, with a
                        ' line break between them. Example: "A" and "B" give "A" CrLf "B".
                        For intRow = 0 To idx.Length - 1
                            If idx(intRow) <> -1 Then
                                Dim olddata As NSD_OLD_DATA_LAYOUT_TYPE = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(idx(intRow))

                                If blnSetdata = True Then
                                    strData &= vbCrLf
                                End If

                                strData &= Cls_String.NSDTrim(olddata.Str_FixValue)
                                ' When several members are calculation items, the last one's
                                ' Bln_Calc wins.
                                If olddata.Bln_CalcItem = True Then
                                    blnCalcItemFlag = True
                                    blnCalc = olddata.Bln_Calc
                                    '計算項目でヘッダー項目ならヘッダーを優先とする
                                    If ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).BlnCls_Footer = False Then
                                        Select Case ClsRef_Info.Cls_Csv_Info.Int_DataStructure
                                            Case CYRIBEX_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiData
                                                If IsOldDataTotalCalc(idx(intRow)) = True Then
                                                    blnCalc = True
                                                End If
                                        End Select
                                    End If
                                End If
                                blnSetdata = True
                            End If

                        Next
                        If blnSetdata = True Then
                            'CSV付加データの設定
                            Dim newData As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                            newData = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(intCol)
                            ' A joined value that is only line breaks and trimmed-away content is
                            ' stored as Nothing. Example: "" and "  " give CrLf plus two spaces,
                            ' which trims to empty.
                            If String.IsNullOrEmpty(strData) = False AndAlso String.IsNullOrEmpty(Cls_String.NSDTrim(strData.Replace(vbCrLf, ""))) = True Then
                                strData = Nothing
                            End If
                            newData.Str_FixValue = strData

                            ' This writes to the list item itself, not to the clones in the
                            ' Selected arrays. AutoCalc is set only when the item has an auto-calc
                            ' index and a calculation member was seen. SetConditions is cleared in
                            ' every case except when there is no auto-calc index but a calculation
                            ' member was seen.
                            If newData.Int_AutoCalcItemIndex Is Nothing = False Then
                                If blnCalcItemFlag = True Then
                                    newData.Bln_AutoCalc = blnCalc
                                End If
                            End If

                            'データが計算項目か?
                            If newData.Int_AutoCalcItemIndex Is Nothing = False OrElse blnCalcItemFlag = False Then
                                '計算項目の場合自動計算がOFFでデータが設定されているならOFF
                                newData.Bln_SetConditions = False
                            End If
                        End If
                    Next

                    '2-2項目ループ
                    With ClsVal_OLD_AllDataLayOutType2_2(ClsVal_OLD.Int32_LayOutKind)
                        ' Turns each 2-2 entry into conditions. When the item at Int16_DataSetNo
                        ' equals one of the listed values, the partner items get the entry's
                        ' values.
                        For intCol = 0 To .Int32_DataCount - 1

                            Dim OldData As NSD_OLD_DATA_LAYOUT_TYPE_2_1 = .Cls_LayOut2(intCol)
                            With OldData
                                If .Int16_DataSetNo <> -1 Then

                                    Dim ryouAry() As Integer = DirectCast(OldAndNewData2_DataIndex(.Int16_DataSetNo), Integer())
                                    If ryouAry(0) <> -1 Then

                                        ' Only entries whose source maps to a new item and whose
                                        ' condition string is not empty add conditions.
                                        If String.IsNullOrEmpty(.Str_JyouKen) = False Then
                                            Dim newData As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                                            newData = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ryouAry(0))
                                            ' New conditions are added after any the item already
                                            ' has.
                                            Dim intconditionCnt As Integer = 0
                                            If newData.Cls_Conditions Is Nothing = False Then
                                                intconditionCnt = newData.Cls_Conditions.Length
                                            End If

                                            ' Each non-empty comma-separated value gives up to two
                                            ' conditions, one per partner that maps to a new item.
                                            ' Example: "A,B" with both partners mapped adds A/0,
                                            ' A/1, B/0, B/1 in that order.
                                            Dim strAry() As String = Cls_String.NSDSplit(.Str_JyouKen, ",")

                                            Dim IntCnt1 As Integer
                                            For IntCnt1 = 0 To strAry.Length - 1
                                                If String.IsNullOrEmpty(strAry(IntCnt1)) = True Then
                                                    Continue For
                                                End If

                                                Dim AitiAry() As Integer = Nothing

                                                If .Int16_AiteNo_0 <> -1 Then

                                                    AitiAry = DirectCast(OldAndNewData2_DataIndex(.Int16_AiteNo_0), Integer())
                                                    If AitiAry(0) <> -1 Then

                                                        ' Grows the condition array by one, keeping the
                                                        ' earlier conditions.
                                                        ReDim Preserve newData.Cls_Conditions(intconditionCnt)

                                                        newData.Cls_Conditions(intconditionCnt) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions
                                                        With newData.Cls_Conditions(intconditionCnt)

                                                            .Str_Value = CloneStringValue(strAry(IntCnt1))
                                                            .Int_FormulaNo = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_Equal
                                                            .Int_Change_No = AitiAry(0)
                                                            ' Partner 0 receives Str_Vaule_0 and partner 1
                                                            ' receives Str_Vaule_1, compared by equality.
                                                            .Str_ChangeValue = OldData.Str_Vaule_0

                                                        End With
                                                        intconditionCnt += 1
                                                    End If
                                                End If

                                                If .Int16_AiteNo_1 <> -1 Then
                                                    AitiAry = DirectCast(OldAndNewData2_DataIndex(.Int16_AiteNo_1), Integer())
                                                    If AitiAry(0) <> -1 Then

                                                        ReDim Preserve newData.Cls_Conditions(intconditionCnt)

                                                        newData.Cls_Conditions(intconditionCnt) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions
                                                        With newData.Cls_Conditions(intconditionCnt)
                                                            .Str_Value = CloneStringValue(strAry(IntCnt1))
                                                            .Int_FormulaNo = CYRIBEX_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_Equal
                                                            .Int_Change_No = AitiAry(0)
                                                            .Str_ChangeValue = OldData.Str_Vaule_1

                                                        End With
                                                        intconditionCnt += 1
                                                    End If
                                                End If
                                            Next

                                        End If
                                    End If
                                End If

                            End With
                        Next

                    End With


                    'ストラクチャーに可変項目があったとき(「手入力」項目などを想定）、条件に設定されている内容も含め、明細のストラクチャ―すべてに条件を設定し直し
                    Dim intMeisaiMax As Integer = ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1EndIndex - ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1StartIndex + 1

                    ' intMeisaiMax is the width of one detail row. Row n of an item sits n widths
                    ' after its first-row index. Example: start 10 and end 14 give width 5.
                    Dim intNo As Integer = 0
                    ' Copies each first-row detail item onto the same column of rows 1 to
                    ' IntCls_MaxMeisaiGyouCount - 1. A count of 1 or less copies nothing.
                    For intNo = ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1StartIndex To ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1EndIndex
                        Dim items As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(intNo)
                        Dim intMeisaiNo As Integer = 1
                        For intMeisaiNo = 1 To ClsRef_Info.Cls_Csv_Info.IntCls_MaxMeisaiGyouCount - 1
                            Dim itemMeisai As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item
                            ' Example: with width 5, item 12 in row 2 is index 22.
                            itemMeisai = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList((intNo) + (intMeisaiMax * intMeisaiNo))
                            With itemMeisai
                                .Bln_AutoCalc = items.Bln_AutoCalc
                                .Str_FixValue = CloneStringValue(items.Str_FixValue)

                                .GetNoStyle = items.GetNoStyle
                                .GetNo = items.GetNo

                                .ZeroStyle = items.ZeroStyle
                                .GetDataStyle = items.GetDataStyle

                                ' Array.Clone gives the row its own array of add-style slots.
                                If items.Cls_AddStyle Is Nothing = True Then
                                    .Cls_AddStyle = Nothing
                                Else
                                    .Cls_AddStyle = CType(items.Cls_AddStyle.Clone, CYRIBEX_DenpyoDataInfo.ItemInfo_ADDSTYLE())
                                End If

                                .Bln_SetConditions = items.Bln_SetConditions

                                ' Conditions are rebuilt with the same length as the first row's,
                                ' each one a new object with cloned strings.
                                If items.Cls_Conditions Is Nothing = True Then
                                    itemMeisai.Cls_Conditions = Nothing
                                Else
                                    itemMeisai.Cls_Conditions = Nothing
                                    ReDim itemMeisai.Cls_Conditions(items.Cls_Conditions.Length - 1)
                                    Dim intCndcnt As Integer = 0

                                    For intCndcnt = 0 To .Cls_Conditions.Length - 1
                                        itemMeisai.Cls_Conditions(intCndcnt) = New CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions()

                                        With itemMeisai.Cls_Conditions(intCndcnt)
                                            .Str_Value = CloneStringValue(items.Cls_Conditions(intCndcnt).Str_Value)
                                            .Int_FormulaNo = items.Cls_Conditions(intCndcnt).Int_FormulaNo
                                            .Int_Change_No = items.Cls_Conditions(intCndcnt).Int_Change_No
                                            .Str_ChangeValue = CloneStringValue(items.Cls_Conditions(intCndcnt).Str_ChangeValue)
                                        End With

                                        ' A condition that targets a detail item is moved by the
                                        ' same row offset, so it changes the matching column of
                                        ' this row. Header and footer targets stay shared.
                                        ' Example: target 13 in row 2 becomes 23.
                                        Dim items2 As CYRIBEX_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(itemMeisai.Cls_Conditions(intCndcnt).Int_Change_No)
                                        Select Case items2.HeaderStyle
                                            Case CYRIBEX_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                                                itemMeisai.Cls_Conditions(intCndcnt).Int_Change_No += (intMeisaiMax * intMeisaiNo)
                                        End Select
                                    Next
                                End If

                            End With

                        Next

                    Next

                End With


                ' Reached only when every step above finished without an exception.
                blnRet = True
            Catch ex As Exception

            Finally
                ' Releases all working lists and maps whether the method ended normally or through
                ' the exception handler.
                Call SetObjectNothing(OldDataSortList_Equal)
                Call SetObjectNothing(OldDataSortList_HdrMeisai)
                Call SetObjectNothing(OldDataSortList_HdrFtr)
                Call SetObjectNothing(OldDataSortList_HdrMeisaiFtr)
                Call SetObjectNothing(OldDataSortList_Ftr)
                Call SetObjectNothing(OldAndNewData_DataIndex)
                Call SetObjectNothing(OldAndNewData_LayOutDataIndex)
                Call SetObjectNothing(OldAndNewData2_DataIndex)
                Call SetObjectNothing(AryStrStructureDataH)
            End Try

            ' False means the conversion stopped partway, with ClsRef_Info possibly partly
            ' updated.
            Return blnRet
        End Function

    End Class

End Class
