' Converts one old-format layout, chosen by Int32_LayOutKind, into the new slip CSV settings held
' in ClsRef_Info. Each old item is first mapped to a new item index by helper calls. It then
' becomes a dummy, data-check or template-based item, and extra old items sharing one new index
' are attached as AddStyle entries. The items are grouped by data structure and header style,
' sorted, and written into the five Selected*ItemInfo arrays. Fixed values, auto-calc flags and
' layout 2_2 equality conditions are then set on the first detail rows, and row 1 settings are
' copied to every other detail row.
Option Explicit On

Imports SyneLin
Imports KanriIn.Cls_String
Imports KanriIn.Mdl_LowLevelFunction

Partial Public Class NSD_OLD_FILE_CONVERT
    Implements System.IDisposable
#Region "変換２凾kPrivateメソッド"

    ''' <summary>
    ''' Returns True only when every step finishes; ClsRef_Info is changed in place, so a False
    ''' result can leave it partly updated.
    ''' </summary>
    Private Function SetDataInfo(ByRef ClsRef_Info As NSD_Denpyo_ReadData_Info, ByVal ClsVal_OLD As NSD_OLD_FILE_CONVERT.NSD_OLD_DATA, ByVal ClsVal_OLD_AllDataLayOutType() As NSD_OLD_ALL_DATA_LAYOUT_TYPE, ByVal ClsVal_OLD_AllDataLayOutType2_2() As NSD_OLD_DATA_LAYOUT_TYPE_2_2) As Boolean
        ' Stays False until the last statement of the Try block, so any exception on the way
        ' leaves the function returning False.
        SetDataInfo = False
        ' Five output buckets by slot: 0 single list, 1 header (or header and footer), 2 header in
        ' the footer style, 3 detail, 4 footer. Later loops rely on this slot order.
        Dim ObjAry_Item(4) As Object
        Dim List_Header As ArrayList = Nothing
        Dim List_Meisai As ArrayList = Nothing
        Dim List_Footer As ArrayList = Nothing
        Dim List_HeaderFooter As ArrayList = Nothing
        Dim List_Hyouji As ArrayList = Nothing

        ' Filled by GetOldAndNewDataIndex; each entry is an Integer array whose element 0 is the
        ' new index, or -1 when the old item has no new counterpart.
        Dim List_OldIndex_To_NewIndex As ArrayList = Nothing
        ' Indexed by new item index; each entry is an Integer array of old item indexes mapping to
        ' that new item, with -1 marking empty places.
        Dim List_DataCheckIndex As ArrayList = Nothing
        Dim List_NewIndex_To_OldIndex As ArrayList = Nothing
        ' Records new indexes whose many-to-one group has already been built, so later members of
        ' the same group are not processed twice.
        Dim List_NewIndex_To_OldMeisaiSetGouNo As ArrayList = Nothing

        Try
            Dim BlnLoc_CsvNoCheckDummyOn As Boolean
            Dim BlnLoc_CsvNoCheckOn As Boolean
            BlnLoc_CsvNoCheckOn = False
            BlnLoc_CsvNoCheckDummyOn = False

            ' FileKind 1 turns on both the position-based (StartNo) handling and the width
            ' (KetaSuu) handling; FileKind 0 and any other value leave both off.
            Select Case ClsVal_OLD.Int32_FileKind
                Case 0
                Case 1
                    BlnLoc_CsvNoCheckOn = True
                    BlnLoc_CsvNoCheckDummyOn = True
            End Select

            Dim Int_DataCheckItemIndex() As Integer = Nothing

            'データ確認チェック項目
            GetOldDataCheckIndex(ClsRef_Info, Int_DataCheckItemIndex)
            '旧番号と新設定するインデックス番号の関連付け
            GetOldAndNewDataIndex(ClsRef_Info, ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind), List_OldIndex_To_NewIndex, List_DataCheckIndex, List_NewIndex_To_OldIndex)

            ' Created here, not by a helper, so the Finally block can release it along with the
            ' others.
            List_NewIndex_To_OldMeisaiSetGouNo = New ArrayList

            With ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind)

                ' A layout with a footer always uses the header/detail/footer structure, whatever
                ' the structure value was before.
                If .BlnCls_Footer = True Then
                    ClsRef_Info.Cls_Csv_Info.Int_DataStructure = NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiFooterData
                End If

                ' Only the buckets used by the current structure are created; the others stay
                ' Nothing and are skipped by every later loop over ObjAry_Item.
                Select Case ClsRef_Info.Cls_Csv_Info.Int_DataStructure
                    Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiEqualData
                        List_Hyouji = New ArrayList
                        ObjAry_Item(0) = List_Hyouji
                    Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiData
                        List_Header = New ArrayList
                        ObjAry_Item(1) = List_Header
                        List_Meisai = New ArrayList
                        ObjAry_Item(3) = List_Meisai
                    Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiFooterData
                        List_HeaderFooter = New ArrayList
                        ObjAry_Item(2) = List_HeaderFooter
                        List_Meisai = New ArrayList
                        ObjAry_Item(3) = List_Meisai
                        List_Footer = New ArrayList
                        ObjAry_Item(4) = List_Footer
                End Select

                ' One pass per old layout item; declVar_Ct is the old item index used as the key
                ' into the index maps.
                For declVar_Ct As Integer = 0 To .Cls_Item.Length - 1
                    Dim bln_DUMMYOBJ As Boolean
                    bln_DUMMYOBJ = False

                    ' For FileKind 0, unused items are skipped unless the old data's
                    ' Bln_CsvNoCheckDummyOn is set; then they are kept and become dummy items so
                    ' that positions stay aligned.
                    Select Case ClsVal_OLD.Int32_FileKind
                        Case 0
                            If ClsVal_OLD.Bln_CsvNoCheckDummyOn = False Then
                                '「項目番号の在るもの」にだけ処理実行
                                If .Cls_Item(declVar_Ct).Bln_Use = False Then
                                    Continue For
                                End If
                            Else
                                If .Cls_Item(declVar_Ct).Bln_Use = False Then
                                    bln_DUMMYOBJ = True
                                End If
                            End If
                        Case 1
                            '「項目番号の在るもの」にだけ処理実行
                            If .Cls_Item(declVar_Ct).Bln_Use = False Then
                                Continue For
                            End If
                    End Select

                    Dim ObjLoc_OldData_Item As NSD_OLD_DATA_LAYOUT_TYPE = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(declVar_Ct)

                    Select Case ClsVal_OLD.Int32_FileKind
                        Case 0
                        ' For FileKind 1, an item with zero width that was not added is trailing
                        ' blank space in the old data and produces nothing.
                        Case 1
                            '旧データのレイアウトが 最大桁数(Int16_KetaSuu)が０かつ追加(Bln_AddData)で無い場合、処理しない（最後の空白きったデーター）
                            If ObjLoc_OldData_Item.Int16_KetaSuu = 0 AndAlso ObjLoc_OldData_Item.Bln_AddData = False Then Continue For
                    End Select

                    ' The sort item keeps the old index and old layout, so negative placeholders
                    ' can later be matched back to list positions.
                    Dim List_NewData As NSD_OLD_DATA_SORT_ITEM = New NSD_OLD_DATA_SORT_ITEM
                    ' Sort key for this item; it stays 0 for dummies unless replaced by StartNo
                    ' further down.
                    Dim Int_DataNo As Integer = 0

                    With List_NewData
                        '旧データのレイアウト
                        .IntCls_IndexNo = declVar_Ct
                        .ObjCls_OldData = ObjLoc_OldData_Item
                    End With

                    ' Element 0 of the mapping is the new index; -1 sends the item to the Else
                    ' branch, which skips it entirely.
                    Dim Int_DataSetIndex() As Integer = CType(List_OldIndex_To_NewIndex(declVar_Ct), Integer())
                    If Int_DataSetIndex(0) <> -1 Then
                        '追加された時は、登録済みならそのデーター使用
                        If bln_DUMMYOBJ = True Then
                            Dim ClsLoc_DummyItm As New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                            With ClsLoc_DummyItm
                                .ItemDataStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_STYLE.Style_Dummy
                                .Name = "ダミー"
                            End With
                            List_NewData.ObjCls_NewData = ClsLoc_DummyItm
                        Else
                            Select Case declVar_Ct
                                ' The first three data-check indexes become data-check items that
                                ' hold the trimmed fixed value of the old item.
                                Case Int_DataCheckItemIndex(0), Int_DataCheckItemIndex(1), Int_DataCheckItemIndex(2)
                                    Dim ClsLoc_CheckItm As New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                                    With ClsLoc_CheckItm
                                        .ItemDataStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_STYLE.Style_DataCheck
                                        .Name = "データ確認"
                                        .DataCheckData = Cls_String.NSDTrim(ObjLoc_OldData_Item.Str_FixValue)
                                        .DataCheck = True
                                    End With
                                    List_NewData.ObjCls_NewData = ClsLoc_CheckItm
                                    ' A key of -1 keeps data-check items apart from the real data
                                    ' numbers of ordinary items.
                                    Int_DataNo = -1   'データＮｏ０以下
                                Case Else
                                    ' Ordinary items take the Clone result of the template item at
                                    ' the mapped new index, and their old data number becomes the
                                    ' sort key.
                                    List_NewData.ObjCls_NewData = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(Int_DataSetIndex(0)).Clone

                                    Select Case ClsVal_OLD.Int32_FileKind
                                        Case 0
                                            '項目０以外のDataCheck = Trueになる不具合対応
                                            If CBool2(ClsVal_OLD.Int32_CsvDenpyoDataCheck, False) AndAlso declVar_Ct = Int_DataCheckItemIndex(3) Then

                                                'データチェックだけに変更(データ内容は旧データのまま)
                                                Dim ClsLoc_CopyItm As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = CType(List_NewData.ObjCls_NewData, NSD_DenpyoDataInfo.NSD_DDI_DCI_Item)
                                                ClsLoc_CopyItm.DataCheck = True

                                            End If
                                    End Select

                                    Int_DataNo = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(declVar_Ct).Int16_DataNo
                            End Select

                        End If

                        'データタブの該当番号にデータセット
                        Dim Int_SameDataStateIndex() As Integer
                        ' Position of this old item among the non-empty places of its group;
                        ' SetOneOldToNewData receives it as the write position.
                        Dim Int_SameDataWritePosition As Integer = 0
                        Dim Int32_SameDataCount As Integer = 0

                        ' Example: places {3, -1, 7, 9} with 3 and 7 used and 9 unused, for old
                        ' item 7: the position becomes 1 and the count becomes 2, so the
                        ' many-to-one branch runs.
                        Int_SameDataStateIndex = CType(List_DataCheckIndex(Int_DataSetIndex(0)), Integer())
                        ' A group with a single place leaves the count at 0, which is handled as
                        ' one-to-one.
                        If Int_SameDataStateIndex.Length > 1 Then
                            Dim Bln_FindData As Boolean = False
                            For declVar_Ct2 As Integer = 0 To Int_SameDataStateIndex.Length - 1
                                If Int_SameDataStateIndex(declVar_Ct2) <> -1 Then
                                    If Bln_FindData = False Then
                                        If declVar_Ct = Int_SameDataStateIndex(declVar_Ct2) Then
                                            Bln_FindData = True
                                        Else
                                            ' The position is counted before the use check, so
                                            ' unused members still move later members along.
                                            Int_SameDataWritePosition += 1
                                        End If

                                    End If
                                    ' Only used members count toward the group size; unused ones
                                    ' still reserve a position.
                                    If ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(Int_SameDataStateIndex(declVar_Ct2)).Bln_Use <> True Then
                                        Continue For
                                    End If
                                    Int32_SameDataCount += 1
                                End If
                            Next
                        End If

                        Dim ClsLoc_Itm As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = CType(List_NewData.ObjCls_NewData, NSD_DenpyoDataInfo.NSD_DDI_DCI_Item)
                        ' Zero or one used member means a direct one-to-one transfer; two or more
                        ' go to the many-to-one branch.
                        Select Case Int32_SameDataCount
                            Case 0, 1
                                '１：１
                                SetOneOldToNewData(ClsVal_OLD, declVar_Ct, ObjLoc_OldData_Item, Int_SameDataWritePosition, ClsLoc_Itm, BlnLoc_CsvNoCheckOn, BlnLoc_CsvNoCheckDummyOn, ClsRef_Info)
                            Case Else
                                '多：１
                                Select Case ClsVal_OLD.Int32_FileKind
                                    Case 0
                                        If List_NewIndex_To_OldMeisaiSetGouNo.IndexOf(Int_DataSetIndex(0)) <> -1 Then

                                            Dim ClsLoc_Itm2 As New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                                            With ClsLoc_Itm2
                                                .ItemDataStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DATA_STYLE.Style_Dummy
                                                .Name = "ダミー"
                                            End With
                                            List_NewData.ObjCls_NewData = ClsLoc_Itm2
                                            ' Jumps past the group build and the recording step,
                                            ' so the dummy still receives a header style and a
                                            ' bucket.
                                            GoTo SKIP004
                                        End If
                                    Case 1
                                        If List_NewIndex_To_OldMeisaiSetGouNo.IndexOf(Int_DataSetIndex(0)) <> -1 Then
                                            '２回目移行は処理無し
                                            Continue For
                                        End If
                                End Select

                                ' Bln_FinishFristGet marks that the main member has been written;
                                ' the two counters track the next AddStyle slot and the unused
                                ' places since the last used member.
                                Dim Bln_FinishFristGet As Boolean = False
                                Dim Int32_SameDataAddCount As Integer = 0
                                Dim Int32_SameDataAddEdbanCount As Integer = 0
                                For declVar_Ct2 As Integer = 0 To Int_SameDataStateIndex.Length - 1
                                    If Int_SameDataStateIndex(declVar_Ct2) <> -1 Then

                                        If ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(Int_SameDataStateIndex(declVar_Ct2)).Bln_Use <> True Then
                                            ' Unused places after the main member are counted so
                                            ' the next added entry records the gap in its count.
                                            If Bln_FinishFristGet = True Then
                                                Int32_SameDataAddEdbanCount += 1
                                            End If
                                            Continue For
                                        End If

                                        If Bln_FinishFristGet = False Then
                                            'メインデータ格納                  
                                            Dim ObjLoc_OldData_Item2 As NSD_OLD_DATA_LAYOUT_TYPE = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(Int_SameDataStateIndex(declVar_Ct2))
                                            '２個目以降もある場合、１回目の物は枝版無し(上書き無し)で追加
                                            Dim Bln_SKIP001 As Boolean = False

                                            ' The write position is recounted here for the main
                                            ' member rather than for declVar_Ct, by counting
                                            ' non-empty places before it.
                                            Int_SameDataWritePosition = 0

                                            For declVar_Ct3 As Integer = 0 To Int_SameDataStateIndex.Length - 1
                                                If Int_SameDataStateIndex(declVar_Ct3) = -1 Then Continue For
                                                If Bln_SKIP001 = True Then Continue For
                                                If Int_SameDataStateIndex(declVar_Ct2) = Int_SameDataStateIndex(declVar_Ct3) Then Exit For
                                                Int_SameDataWritePosition += 1
                                            Next

                                            ' The main member's old layout goes into the item
                                            ' through the one-to-one path, though declVar_Ct still
                                            ' names the current old index.
                                            SetOneOldToNewData(ClsVal_OLD, declVar_Ct, ObjLoc_OldData_Item2, Int_SameDataWritePosition, ClsLoc_Itm, BlnLoc_CsvNoCheckOn, BlnLoc_CsvNoCheckDummyOn, ClsRef_Info)

                                            Bln_FinishFristGet = True

                                        Else
                                            '枝版　上書き、又は追加(NCL)
                                            Dim ObjLoc_OldData_Item3 As NSD_OLD_DATA_LAYOUT_TYPE = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(Int_SameDataStateIndex(declVar_Ct2))
                                            '前作として追加の場場合、まだ代入先の無い項目にセット
                                            With ClsLoc_Itm
                                                ' Each further used member adds one entry to
                                                ' Cls_AddStyle, which grows by one each time.
                                                ReDim Preserve .Cls_AddStyle(Int32_SameDataAddCount)
                                                .Cls_AddStyle(Int32_SameDataAddCount) = New NSD_DenpyoDataInfo.ItemInfo_ADDSTYLE
                                                With .Cls_AddStyle(Int32_SameDataAddCount)

                                                    .IntCls_AddDataStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_ADD_DATA_BEFORESTYLE.Style_BeforeAdd_CrLf
                                                    ' Example: places {3, 5, 8} with 5 unused: 3 is
                                                    ' main, 5 raises the gap count to 1, and 8 gets
                                                    ' count 2; the gap count is reset after each entry.
                                                    .IntCls_AddDataStyleCount = Int32_SameDataAddEdbanCount + 1

                                                    ' In position mode the data position is StartNo - 1;
                                                    ' otherwise the old index is stored negated and
                                                    ' turned into a list position after sorting. Old
                                                    ' index 0 gives 0, which that later step does not
                                                    ' change.
                                                    If BlnLoc_CsvNoCheckOn = True Then
                                                        .IntCls_DataStateNo = ObjLoc_OldData_Item3.Int16_StartNo - 1
                                                    Else
                                                        'データが無いので－１
                                                        .IntCls_DataStateNo = Int_SameDataStateIndex(declVar_Ct2) * (-1)
                                                    End If

                                                    ' The width is copied only when width handling is
                                                    ' on, which happens for FileKind 1.
                                                    If BlnLoc_CsvNoCheckDummyOn = True Then
                                                        .IntCls_DataKetaSuu = ObjLoc_OldData_Item3.Int16_KetaSuu
                                                    End If

                                                    ' FileKind 0 copies the raw get style and width as
                                                    ' GetNoStyle and GetNo; FileKind 1 translates the
                                                    ' style with ConvertGetStyle.
                                                    Select Case ClsVal_OLD.Int32_FileKind
                                                        Case 0
                                                            .GetNoStyle = ObjLoc_OldData_Item3.Int16_Int_GetStyle0
                                                            .GetNo = ObjLoc_OldData_Item3.Int16_KetaSuu
                                                        Case 1
                                                            .IntCls_GetDataStyle = ConvertGetStyle(ObjLoc_OldData_Item3.Int16_Int_GetStyle0)
                                                    End Select
                                                End With
                                            End With
                                            Int32_SameDataAddCount += 1
                                            Int32_SameDataAddEdbanCount = 0
                                        End If
                                    End If
                                Next
                                ' Marks this new index as built, so the check above stops later
                                ' members of the group from rebuilding it.
                                List_NewIndex_To_OldMeisaiSetGouNo.Add(Int_DataSetIndex(0))
SKIP004:

                        End Select
                    Else
                        Continue For
                    End If

                    With List_NewData
                        ' The header style decides which bucket the item goes into below.
                        .IntCls_HeaderStyle = GetOldDataHeaderStyle(ClsRef_Info, declVar_Ct)
                    End With

                    ' In position mode the old StartNo replaces the key set above, including the
                    ' -1 of data-check items.
                    If BlnLoc_CsvNoCheckOn = True Then
                        Int_DataNo = .Cls_Item(declVar_Ct).Int16_StartNo
                    End If

                    Dim OBJ_SORT As New NSDSort.Item_Int32Sort(Int_DataNo, List_NewData)

                    ' Items whose header style does not match any case for the current structure
                    ' are left out of every bucket.
                    Select Case ClsRef_Info.Cls_Csv_Info.Int_DataStructure
                        Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiEqualData
                            List_Hyouji.Add(OBJ_SORT)
                        Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiData
                            Select Case List_NewData.IntCls_HeaderStyle
                                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                    ' In the header/detail structure, header and footer items
                                    ' share slot 1.
                                    List_Header.Add(OBJ_SORT)
                                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                                    List_Meisai.Add(OBJ_SORT)
                                Case Else
                            End Select
                        Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiFooterData
                            Select Case List_NewData.IntCls_HeaderStyle
                                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                                    List_HeaderFooter.Add(OBJ_SORT)
                                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                                    List_Meisai.Add(OBJ_SORT)
                                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                    List_Footer.Add(OBJ_SORT)
                                Case Else
                            End Select
                        Case Else
                    End Select

                Next
            End With


            '******************************
            'ソート
            '******************************

            For declVar_Ct As Integer = 0 To ObjAry_Item.Length - 1
                ' Buckets that were never created are skipped; each other bucket is sorted on the
                ' Int32 key given to Item_Int32Sort, and later steps take list positions from this
                ' sorted order.
                If ObjAry_Item(declVar_Ct) Is Nothing Then Continue For

                Using NSD_SORT As New NSDSort.NSDArrayListDataSort
                    NSD_SORT.List = CType(ObjAry_Item(declVar_Ct), ArrayList)
                    NSD_SORT.ShellSort_ItemInt32Sort()
                End Using
            Next


            ' Negative DataStateNo placeholders exist only when position mode is off, so this pass
            ' is skipped in position mode.
            If BlnLoc_CsvNoCheckOn = False Then

                For declVar_Ct As Integer = 0 To ObjAry_Item.Length - 1
                    If ObjAry_Item(declVar_Ct) Is Nothing Then Continue For

                    Dim List_OBJ As ArrayList = CType(ObjAry_Item(declVar_Ct), ArrayList)
                    For declVar_Ct2 As Integer = 0 To List_OBJ.Count - 1
                        Dim ObjLoc_SortItem As NSDSort.Item_Int32Sort = CType(List_OBJ(declVar_Ct2), NSDSort.Item_Int32Sort)
                        Dim NSD_OLD_DATA_SORT_ITEM As NSD_OLD_DATA_SORT_ITEM = CType(ObjLoc_SortItem.Data, NSD_OLD_DATA_SORT_ITEM)
                        If NSD_OLD_DATA_SORT_ITEM.ObjCls_NewData Is Nothing Then Continue For

                        Dim ClsLoc_Itm As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = CType(NSD_OLD_DATA_SORT_ITEM.ObjCls_NewData, NSD_DenpyoDataInfo.NSD_DDI_DCI_Item)
                        If ClsLoc_Itm.Cls_AddStyle Is Nothing Then Continue For

                        For declVar_Ct3 As Integer = 0 To ClsLoc_Itm.Cls_AddStyle.Length - 1
                            With ClsLoc_Itm.Cls_AddStyle(declVar_Ct3)

                                ' A negative value is a negated old index; it is replaced by the
                                ' position, within the same bucket, of the sort item with that old
                                ' index. Example: -8 and old item 8 at position 4 gives 4. When no
                                ' match is found, the negative value stays.
                                If .IntCls_DataStateNo < 0 Then

                                    For declVar_Ct4 As Integer = 0 To List_OBJ.Count - 1
                                        Dim ObjLoc_SortItem2 As NSDSort.Item_Int32Sort = CType(List_OBJ(declVar_Ct4), NSDSort.Item_Int32Sort)
                                        Dim NSD_OLD_DATA_SORT_ITEM2 As NSD_OLD_DATA_SORT_ITEM = CType(ObjLoc_SortItem2.Data, NSD_OLD_DATA_SORT_ITEM)
                                        If NSD_OLD_DATA_SORT_ITEM2.IntCls_IndexNo = .IntCls_DataStateNo * (-1) Then
                                            .IntCls_DataStateNo = declVar_Ct4
                                            Exit For
                                        End If
                                    Next

                                End If
                            End With
                        Next
                    Next
                Next
            End If

            For declVar_Ct As Integer = 0 To ObjAry_Item.Length - 1
                If ObjAry_Item(declVar_Ct) Is Nothing Then Continue For

                Dim List_OBJ As ArrayList = CType(ObjAry_Item(declVar_Ct), ArrayList)

                Dim ARY_NEWITEM() As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = Nothing

                ' Slot 1 fills the header-and-footer array and slot 2 the header array, matching
                ' what each bucket collected above.
                Select Case declVar_Ct
                    Case 0
                        ' ReDim with Count - 1 gives an empty array when the bucket has no items.
                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedItemInfo(List_OBJ.Count - 1)

                        ' ARY_NEWITEM points at the new array just assigned, so filling it fills
                        ' ClsRef_Info directly.
                        ARY_NEWITEM = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedItemInfo

                    Case 1

                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderFooterItemInfo(List_OBJ.Count - 1)

                        ARY_NEWITEM = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderFooterItemInfo
                    Case 2

                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderItemInfo(List_OBJ.Count - 1)

                        ARY_NEWITEM = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedHeaderItemInfo
                    Case 3

                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedMeisaiItemInfo(List_OBJ.Count - 1)

                        ARY_NEWITEM = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedMeisaiItemInfo
                    Case 4

                        ReDim ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedFooterItemInfo(List_OBJ.Count - 1)

                        ARY_NEWITEM = ClsRef_Info.Cls_Csv_Info.Cls_DenpyouData_SelectedFooterItemInfo

                End Select

                For declVar_Ct2 As Integer = 0 To List_OBJ.Count - 1
                    Dim ObjLoc_SortItem As NSDSort.Item_Int32Sort = CType(List_OBJ(declVar_Ct2), NSDSort.Item_Int32Sort)
                    Dim NSD_OLD_DATA_SORT_ITEM As NSD_OLD_DATA_SORT_ITEM = CType(ObjLoc_SortItem.Data, NSD_OLD_DATA_SORT_ITEM)

                    ' Entries keep the sorted order, so sort position equals array index.
                    ARY_NEWITEM(declVar_Ct2) = CType(NSD_OLD_DATA_SORT_ITEM.ObjCls_NewData, NSD_DenpyoDataInfo.NSD_DDI_DCI_Item)

                Next
            Next

            'データチェック用データ作成
            For declVar_Ct As Integer = 0 To ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1EndIndex

                ' For each new index from 0 to the end of detail row 1, the old items mapped to it
                ' are merged into a single fixed value and calc setting.
                Dim ints() As Integer = CType(List_DataCheckIndex(declVar_Ct), Integer())
                Dim BlnLoc_AddDataOK As Boolean = False
                Dim Str_DataCheckData As String = Nothing
                Dim BlnLoc_Calc As Boolean = True
                Dim BlnLoc_DataCheck As Boolean = False
                For declVar_Ct2 As Integer = 0 To ints.Length - 1
                    If ints(declVar_Ct2) <> -1 Then

                        Dim ObjOLD_LayOutItem As NSD_OLD_DATA_LAYOUT_TYPE = ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).Cls_Item(ints(declVar_Ct2))

                        If BlnLoc_AddDataOK = True Then
                            ' Fixed values of several old items are joined with CrLf, with no
                            ' separator before the first.
                            Str_DataCheckData &= vbCrLf
                        End If
                        Str_DataCheckData &= Cls_String.NSDTrim(ObjOLD_LayOutItem.Str_FixValue)
                        ' When several old items are calc items, the last one's Bln_Calc wins
                        ' unless the total-calc check below forces True.
                        If ObjOLD_LayOutItem.Bln_CalcItem = True Then
                            BlnLoc_DataCheck = True
                            BlnLoc_Calc = ObjOLD_LayOutItem.Bln_Calc
                            If ClsVal_OLD_AllDataLayOutType(ClsVal_OLD.Int32_LayOutKind).BlnCls_Footer = False Then
                                Select Case ClsRef_Info.Cls_Csv_Info.Int_DataStructure
                                    Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiEqualData
                                    Case NSD_Denpyou_CSV_Info.NSD_D_CSV_FILE_DATA_STRUCTURE_STYLE.STYLE_HeaderMeisaiData
                                        ' A layout without a footer in the header/detail structure
                                        ' has calc forced on when IsOldDataTotalCalc reports a
                                        ' total for that old item.
                                        If IsOldDataTotalCalc(ClsRef_Info, ints(declVar_Ct2)) = True Then
                                            BlnLoc_Calc = True
                                        End If
                                    Case Else
                                End Select
                            End If
                        End If
                        BlnLoc_AddDataOK = True

                    End If
                Next

                If BlnLoc_AddDataOK = True Then

                    Dim ClsLoc_dci As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(declVar_Ct)

                    ' A joined value made only of CrLf and blanks becomes Nothing. Example: " " &
                    ' CrLf & " " trims to empty and is cleared.
                    If String.IsNullOrEmpty(Str_DataCheckData) = False AndAlso String.IsNullOrEmpty(Cls_String.NSDTrim(Str_DataCheckData.Replace(vbCrLf, ""))) = True Then
                        Str_DataCheckData = Nothing
                    End If

                    ClsLoc_dci.Str_FixValue = Str_DataCheckData
                    ' Auto-calc is changed only for items that have an auto-calc index and at
                    ' least one old calc item; other items keep their template value.
                    If ClsLoc_dci.Int_AutoCalcItemIndex IsNot Nothing Then
                        If BlnLoc_DataCheck = True Then
                            ClsLoc_dci.Bln_AutoCalc = BlnLoc_Calc
                        End If
                    End If
                    ' Any item with an auto-calc index, or with no calc item among its old items,
                    ' has its conditions turned off.
                    If ClsLoc_dci.Int_AutoCalcItemIndex IsNot Nothing OrElse BlnLoc_DataCheck = False Then
                        ClsLoc_dci.Bln_SetConditions = False
                    End If

                End If

            Next

            'レイアウト2_2行目（関連）撮り込み　条件セット
            With ClsVal_OLD_AllDataLayOutType2_2(ClsVal_OLD.Int32_LayOutKind)
                ' Each relation row of layout 2_2 can add equality conditions to the new item
                ' mapped from its data-set number.
                For declVar_Ct As Integer = 0 To .Int32_DataCount - 1
                    Dim ObjLoc_RELATION_ITEM_OLD As NSD_OLD_DATA_LAYOUT_TYPE_2_1 = .Cls_LayOut2(declVar_Ct)
                    With ObjLoc_RELATION_ITEM_OLD

                        ' -1 means the row has no data-set item.
                        If .Int16_DataSetNo = -1 Then Continue For

                        Dim ints() As Integer = CType(List_OldIndex_To_NewIndex(.Int16_DataSetNo), Integer())

                        If ints(0) = -1 Then Continue For '元がダミー

                        ' A row with no condition text adds nothing.
                        If String.IsNullOrEmpty(.Str_JyouKen) = True Then Continue For

                        Dim ClsLoc_dci As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ints(0))
                        Dim Int32_ConditionsCount As Integer = 0
                        ' New conditions are appended after any already on the item, from earlier
                        ' rows or the template.
                        If ClsLoc_dci.Cls_Conditions IsNot Nothing Then
                            Int32_ConditionsCount = ClsLoc_dci.Cls_Conditions.Length

                        End If
                        ' The condition text is split on commas and empty pieces are skipped; each
                        ' piece adds one condition per partner that has a mapped new index, so at
                        ' most two.
                        Dim ARYLoc_Jyouken() As String = Cls_String.NSDSplit(.Str_JyouKen, ",")
                        For declVar_Ct2 As Integer = 0 To ARYLoc_Jyouken.Length - 1
                            If String.IsNullOrEmpty(ARYLoc_Jyouken(declVar_Ct2)) = True Then Continue For

                            Dim ints3() As Integer = Nothing
                            '** 相手１
                            If .Int16_AiteNo_0 <> -1 Then
                                ints3 = CType(List_OldIndex_To_NewIndex(.Int16_AiteNo_0), Integer())
                                ' A partner mapped to -1 has no new item, so no condition is made
                                ' for it.
                                If ints3(0) <> -1 Then

                                    ReDim Preserve ClsLoc_dci.Cls_Conditions(Int32_ConditionsCount)
                                    ClsLoc_dci.Cls_Conditions(Int32_ConditionsCount) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions
                                    With ClsLoc_dci.Cls_Conditions(Int32_ConditionsCount)
                                        .Str_Value = CloneStringValue(ARYLoc_Jyouken(declVar_Ct2))
                                        .Int_FormulaNo = NSD_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_Equal
                                        ' The condition points at the partner's new index and
                                        ' takes the partner's stored value from this row.
                                        .Int_Change_No = ints3(0)
                                        '* 名前のみの場合は值が状態名
                                        .Str_ChangeValue = ObjLoc_RELATION_ITEM_OLD.Str_Vaule_0  '相手名

                                    End With
                                    Int32_ConditionsCount += 1
                                End If
                            End If
                            '** 相手２
                            If .Int16_AiteNo_1 <> -1 Then
                                ints3 = CType(List_OldIndex_To_NewIndex(.Int16_AiteNo_1), Integer())
                                If ints3(0) <> -1 Then

                                    ReDim Preserve ClsLoc_dci.Cls_Conditions(Int32_ConditionsCount)
                                    ClsLoc_dci.Cls_Conditions(Int32_ConditionsCount) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions
                                    With ClsLoc_dci.Cls_Conditions(Int32_ConditionsCount)
                                        .Str_Value = CloneStringValue(ARYLoc_Jyouken(declVar_Ct2))
                                        .Int_FormulaNo = NSD_DenpyoDataInfo.NSD_D_DDI_FORMULA_NO.NO_Equal
                                        ' Same as for the first partner, but using the second
                                        ' partner's index and stored value.
                                        .Int_Change_No = ints3(0)
                                        '* 名前のみの場合は值が状態名	
                                        .Str_ChangeValue = ObjLoc_RELATION_ITEM_OLD.Str_Vaule_1  '相手名

                                    End With
                                    Int32_ConditionsCount += 1
                                End If
                            End If
                        Next

                    End With

                Next

            End With


            ' Number of items in one detail row. Example: start 10 and end 19 give 10, so item 12
            ' of row 1 maps to 22 in row 2 and 32 in row 3.
            Dim Int32Loc_Meisai1Max As Integer = ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1EndIndex - ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1StartIndex + 1
            '明細１コピー
            For declVar_Ct As Integer = ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1StartIndex To ClsRef_Info.Cls_Csv_Info.IntCls_Meisai_1EndIndex
                '明細元には同じデータをコピー
                Dim ClsLoc_moto As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(declVar_Ct)
                '明細サキ
                For declVar_Ct2 As Integer = 1 To ClsRef_Info.Cls_Csv_Info.IntCls_MaxMeisaiGyouCount - 1
                    ' Row 0 is the source, so copying starts at row 1 and stops before
                    ' IntCls_MaxMeisaiGyouCount.
                    Dim ClsLoc_saki As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(declVar_Ct + Int32Loc_Meisai1Max * declVar_Ct2)
                    With ClsLoc_saki
                        .Bln_AutoCalc = ClsLoc_moto.Bln_AutoCalc
                        .Str_FixValue = CloneStringValue(ClsLoc_moto.Str_FixValue)
                        .GetNoStyle = ClsLoc_moto.GetNoStyle
                        .GetNo = ClsLoc_moto.GetNo
                        .ZeroStyle = ClsLoc_moto.ZeroStyle
                        .GetDataStyle = ClsLoc_moto.GetDataStyle

                        ' Array.Clone gives each row its own array, so a later ReDim on one row
                        ' does not change the source row.
                        If ClsLoc_moto.Cls_AddStyle Is Nothing Then
                            .Cls_AddStyle = Nothing
                        Else
                            .Cls_AddStyle = CType(ClsLoc_moto.Cls_AddStyle.Clone, NSD_DenpyoDataInfo.ItemInfo_ADDSTYLE())

                        End If
                        .Bln_SetConditions = ClsLoc_moto.Bln_SetConditions
                        If ClsLoc_moto.Cls_Conditions Is Nothing Then
                            ClsLoc_saki.Cls_Conditions = Nothing
                        Else
                            ClsLoc_saki.Cls_Conditions = Nothing

                            ' Each row gets new condition objects instead of sharing the source
                            ' row's.
                            ReDim ClsLoc_saki.Cls_Conditions(ClsLoc_moto.Cls_Conditions.Length - 1)
                            For declVar_CondCt As Integer = 0 To ClsLoc_moto.Cls_Conditions.Length - 1
                                ClsLoc_saki.Cls_Conditions(declVar_CondCt) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item_Conditions
                                With ClsLoc_saki.Cls_Conditions(declVar_CondCt)

                                    .Str_Value = CloneStringValue(ClsLoc_moto.Cls_Conditions(declVar_CondCt).Str_Value)
                                    .Int_FormulaNo = ClsLoc_moto.Cls_Conditions(declVar_CondCt).Int_FormulaNo
                                    .Int_Change_No = ClsLoc_moto.Cls_Conditions(declVar_CondCt).Int_Change_No
                                    .Str_ChangeValue = CloneStringValue(ClsLoc_moto.Cls_Conditions(declVar_CondCt).Str_ChangeValue)

                                    Dim ClsLoc_HeaderMoto As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsRef_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(ClsLoc_saki.Cls_Conditions(declVar_CondCt).Int_Change_No)
                                    ' Conditions that point at a detail item are moved to the same
                                    ' item in the target row; those pointing at header or footer
                                    ' items stay unchanged. Example: target 15 in row 2 becomes
                                    ' 25.
                                    Select Case ClsLoc_HeaderMoto.HeaderStyle
                                        Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                                            ClsLoc_saki.Cls_Conditions(declVar_CondCt).Int_Change_No += Int32Loc_Meisai1Max * declVar_Ct2
                                        Case Else
                                    End Select

                                End With
                            Next
                        End If


                    End With
                Next

            Next
            ' Reached only when every step succeeds; the Catch block discards any exception, so
            ' the caller sees only False.
            SetDataInfo = True
        Catch ex As Exception

        Finally
            ' Runs on success and failure alike, releasing every working list through
            ' SetObjectNothing.
            SetObjectNothing(List_Header)
            SetObjectNothing(List_Meisai)
            SetObjectNothing(List_Footer)
            SetObjectNothing(List_HeaderFooter)
            SetObjectNothing(List_Hyouji)

            SetObjectNothing(List_NewIndex_To_OldIndex)
            SetObjectNothing(List_OldIndex_To_NewIndex)
            SetObjectNothing(List_DataCheckIndex)
            SetObjectNothing(List_NewIndex_To_OldMeisaiSetGouNo)

        End Try

    End Function

#End Region

End Class
