' Builds index tables that relate each item position of an old slip data layout to the old layout
' set numbers it draws from, and inverts them for file conversion. GetOldAndNewDataIndex walks the
' items and asks a helper chosen by header kind (the Hyakaten01 helper is shown here) which old
' numbers feed the item's control. It stores one small Integer array per item, then writes item
' positions into the arrays found at those old numbers, relying on the arrays being shared by
' reference between the lists and the locals. The value -1 marks "no mapping" throughout, lists
' are padded with {-1} entries up to lengths set per kind, and both methods swallow every
' exception so the caller keeps whatever was built.
Option Strict Off
Option Explicit On

Imports SyneLin

Partial Public Class NSD_OLD_FILE_CONVERT
    Implements System.IDisposable

    ''' <summary>
    ''' Fills three caller-owned lists, each holding one Integer array per old-layout item: NewToOld
    ''' holds the old numbers an item reads, OldToNew the item position each old number feeds, and
    ''' OldStateToNew a parallel state table. Lists passed as Nothing are created here, but existing
    ''' lists are appended to and not cleared. Positions therefore line up with the loop index j
    ''' only when the lists start empty.
    ''' </summary>
    Private Sub GetOldAndNewDataIndex(ByVal ClsVal_Info As NSD_Denpyo_ReadData_Info, _
                                      ByVal ClsVal_OLD_AllDataLayOutType As NSD_OLD_ALL_DATA_LAYOUT_TYPE, _
                                      ByRef ClsRef_OldToNewIndex As ArrayList, _
                                      ByRef ClsRef_NewToOldIndex As ArrayList, _
                                      ByRef ClsRef_OldStateToNewIndex As ArrayList)

        ' Last index up to which the state list is padded, chosen per header kind below.
        Dim DataCheckCount As Integer
        ' Borrowed reference to an array already stored in a list, read during the inversion
        ' loops.
        Dim DataCheckIndex() As Integer
        Dim DataIndex() As Integer
        Dim NowIndex() As Integer
        Dim NowIndexList As ArrayList = Nothing
        Dim j As Integer
        Dim K As Integer
        ' Three check positions filled by the helper, addressed by the OLDDATA, MEISAI_NO and
        ' OLDDATA_NAISEN constants.
        Dim DataIndex_2() As Integer
        Dim State() As Integer
        Dim StateList() As Integer

        Try
            If ClsRef_OldToNewIndex Is Nothing Then
                ClsRef_OldToNewIndex = New ArrayList
            End If

            If ClsRef_NewToOldIndex Is Nothing Then
                ClsRef_NewToOldIndex = New ArrayList
            End If

            ' Local work list, parallel to OldStateToNew, released in Finally.
            NowIndexList = New ArrayList

            If ClsRef_OldStateToNewIndex Is Nothing Then
                ClsRef_OldStateToNewIndex = New ArrayList
            End If

            ' The bound comes from the old layout items, yet Cls_ItemList is indexed with the same
            ' j. Cls_ItemList must hold at least that many entries, or the thrown exception ends
            ' the method through the empty Catch.
            For j = 0 To ClsVal_OLD_AllDataLayOutType.Cls_Item.Length - 1
                ' New arrays are needed on every pass because each one is stored by reference in a
                ' list. Reusing one array would make every list entry show the last value written.
                ReDim DataIndex(0)
                ReDim NowIndex(0)
                ReDim State(0)
                ReDim StateList(0)
                ' ReDim(2) gives three zeroed slots. If the header kind matches no case below,
                ' they stay 0, and the fallback then maps only item 0.
                ReDim DataIndex_2(2)

                DataIndex(0) = -1
                NowIndex(0) = -1
                State(0) = -1
                StateList(0) = -1

                With ClsVal_Info.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(j)

                    ' The helper may replace NowIndex ByRef with a 2 to 4 element array. Control
                    ' indexes it leaves untouched keep NowIndex at {-1}.
                    Select Case ClsVal_Info.Cls_Csv_Info.Int_DenpyouHeaderKind
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                            GetOldAndNewDataIndex_Hyakaten01(.HeaderStyle, .HeaderStyleCtrlIndex, DataIndex_2, NowIndex)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                            GetOldAndNewDataIndex_Hyakaten02(.HeaderStyle, .HeaderStyleCtrlIndex, DataIndex_2, NowIndex)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                            GetOldAndNewDataIndex_Kagu(.HeaderStyle, .HeaderStyleCtrlIndex, DataIndex_2, NowIndex)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                            GetOldAndNewDataIndex_Kashi(.HeaderStyle, .HeaderStyleCtrlIndex, DataIndex_2, NowIndex)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                            GetOldAndNewDataIndex_Gyousai(.HeaderStyle, .HeaderStyleCtrlIndex, DataIndex_2, NowIndex)
                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                            GetOldAndNewDataIndex_TypeC(.HeaderStyle, .HeaderStyleCtrlIndex, DataIndex_2, NowIndex)

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                            GetOldAndNewDataIndex_TypeE(.HeaderStyle, .HeaderStyleCtrlIndex, DataIndex_2, NowIndex)

                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                            GetOldAndNewDataIndex_Sports(.HeaderStyle, _
                                                         ClsVal_Info.Cls_Csv_Info.Int_DenpyouStyle, _
                                                         CType(.HeaderStyleCtrlIndex, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND_STYLE_NO), _
                                                         DataIndex_2, NowIndex)

                    End Select
                    ' Fallback for items the helper did not map: an item whose own position equals
                    ' a check position maps to itself. With Hyakaten01 checks 0, 63 and 64, a
                    ' header item at j=0 with control index 0 gets {0}. A footer item at j=64 gets
                    ' {64} only when BlnCls_Footer is True, and a detail item at j=63 gets {63}.
                    If NowIndex(0) = -1 Then
                        Select Case .HeaderStyle
                            Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, _
                                NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                                ' Select Case takes the first matching case, so if both check
                                ' positions held the same value the OLDDATA branch would win and
                                ' the footer flag would not be consulted.
                                Select Case j
                                    Case DataIndex_2(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_STYLE.NSD_DEPYOU_HEADER_STYLE_OLDDATA)
                                        NowIndex(0) = j
                                    Case DataIndex_2(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_STYLE.NSD_DEPYOU_HEADER_STYLE_OLDDATA_NAISEN)
                                        If ClsVal_OLD_AllDataLayOutType.BlnCls_Footer = True Then
                                            NowIndex(0) = j
                                        End If
                                End Select

                            Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                                If j = DataIndex_2(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_STYLE.NSD_DEPYOU_HEADER_STYLE_MEISAI_NO) Then
                                    NowIndex(0) = j
                                End If
                        End Select
                    End If
                End With

                ' Holds the item's own position for now; the inversion loop below may overwrite
                ' it.
                If NowIndex(0) <> -1 Then
                    DataIndex(0) = j
                End If

                ' Appending in loop order keeps each entry's list position equal to j, which the
                ' inversion loops rely on.
                ClsRef_OldToNewIndex.Add(DataIndex)
                ClsRef_NewToOldIndex.Add(NowIndex)
                If StateList(0) <> -1 Then
                    State(0) = j
                End If

                ' One State and one StateList array are added per item, keeping OldStateToNewIndex
                ' and NowIndexList parallel with the other two lists.
                ClsRef_OldStateToNewIndex.Add(State)
                NowIndexList.Add(StateList)

            Next

            '----------------------------------------------------------------------------------
            ' 旧ファイル　-> 新ファイルのINDEX変換
            '----------------------------------------------------------------------------------
            For j = 0 To ClsRef_NewToOldIndex.Count - 1
                ' ArrayList returns Object; Option Strict Off lets it convert implicitly to
                ' Integer().
                DataCheckIndex = ClsRef_NewToOldIndex(j)
                For K = 0 To DataCheckIndex.Length - 1
                    If DataCheckIndex(K) <> -1 Then
                        ' Each old number is used as a position in OldToNew, and element 0 of the
                        ' array stored there is overwritten in place. For example, item 5 mapped
                        ' to {Hyakkaten_0, Hyakkaten_1} writes 5 into both of those entries. If
                        ' several items name the same old number, the highest j wins. An old
                        ' number at or beyond OldToNew.Count throws, leaving OldToNew partly
                        ' inverted.
                        DataIndex = ClsRef_OldToNewIndex(DataCheckIndex(K))
                        DataIndex(0) = j
                    End If
                Next
            Next

            ' 新 -> 旧

            DataCheckCount = 0

            ' Sports depends on Int_DenpyouStyle. A style other than 0 or 1, like any unlisted
            ' kind, leaves the count at 0, so the state padding adds at most one entry.
            Select Case ClsVal_Info.Cls_Csv_Info.Int_DenpyouHeaderKind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten01
                    DataCheckCount = 64
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Hyakaten02
                    DataCheckCount = 71
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kagu
                    DataCheckCount = 44
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Kashi
                    DataCheckCount = 49
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Gyousai
                    DataCheckCount = 39
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_C
                    DataCheckCount = 35
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
                    DataCheckCount = 42
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
                    Select Case ClsVal_Info.Cls_Csv_Info.Int_DenpyouStyle
                        Case 0
                            DataCheckCount = 44

                        Case 1
                            DataCheckCount = 50

                    End Select

            End Select

            ' Pads NewToOld so every index through IntCls_Meisai_1EndIndex is valid. With 40
            ' entries and an end index of 44, five {-1} arrays are appended for positions 40 to
            ' 44.
            If ClsVal_Info.Cls_Csv_Info.IntCls_Meisai_1EndIndex > ClsRef_NewToOldIndex.Count - 1 Then

                For j = ClsRef_NewToOldIndex.Count To ClsVal_Info.Cls_Csv_Info.IntCls_Meisai_1EndIndex
                    ' A separate array per appended entry, for the same by-reference reason as in
                    ' the first loop.
                    NowIndex = Nothing
                    ReDim NowIndex(0)
                    NowIndex(0) = -1
                    ClsRef_NewToOldIndex.Add(NowIndex)
                Next

            End If

            ' Pads OldStateToNew to DataCheckCount + 1 entries. For Hyakaten01 with 50 items, 15
            ' {-1} entries are appended for positions 50 to 64.
            If ClsRef_OldStateToNewIndex.Count - 1 < DataCheckCount Then
                For j = ClsRef_OldStateToNewIndex.Count To DataCheckCount
                    State = Nothing
                    ReDim State(0)
                    State(0) = -1
                    ClsRef_OldStateToNewIndex.Add(State)
                Next

            End If


            If ClsRef_OldStateToNewIndex.Count - 1 < DataCheckCount Then
                For j = ClsRef_OldStateToNewIndex.Count To DataCheckCount
                    StateList = Nothing
                    ReDim StateList(0)
                    StateList(0) = -1
                    ClsRef_OldStateToNewIndex.Add(StateList)
                Next

            End If


            '----------------------------------------------------------------------------------
            ' 旧ファイル　-> 新ファイルのINDEX変換
            '----------------------------------------------------------------------------------
            For j = 0 To NowIndexList.Count - 1
                ' Same inversion for states: each StateList value other than -1 selects the
                ' OldStateToNew entry at that position and sets its element 0 to j.
                DataCheckIndex = NowIndexList(j)
                For K = 0 To DataCheckIndex.Length - 1
                    If DataCheckIndex(K) <> -1 Then
                        StateList = ClsRef_OldStateToNewIndex(DataCheckIndex(K))
                        StateList(0) = j
                    End If
                Next
            Next

        Catch ex As Exception

        Finally
            ' Runs after normal completion and after a swallowed exception alike, so the local
            ' list is always passed to SetObjectNothing. The three ByRef lists stay with the
            ' caller.
            SetObjectNothing(NowIndexList)

        End Try
    End Sub

#Region "旧データレイアウトNoと新データレイアウトNoの変換"

    ''' <summary>
    ''' Sets the three Hyakaten01 check positions and maps a control index to old layout numbers.
    ''' When a control spans several old fields, ReDim replaces the caller's array with a new 2 to 4
    ''' element array, because a one-element array cannot take index 1. Through ByRef, the caller's
    ''' variable then refers to the new array. Empty cases and indexes outside the listed ones leave
    ''' the array as passed, so the caller's {-1} reads as no mapping.
    ''' </summary>
    Private Sub GetOldAndNewDataIndex_Hyakaten01( _
    ByVal IntVal_HMStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE, _
    ByVal IntVal_CtrlIndex As Integer, _
    ByRef IntRef_DataCheckIndex() As Integer, _
    ByRef IntRef_OldIndex() As NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo)

        Try

            ' Assigned before the style switch, so the checks 0, 63 and 64 are set even when no
            ' control case matches.
            IntRef_DataCheckIndex(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_STYLE.NSD_DEPYOU_HEADER_STYLE_OLDDATA) = 0
            IntRef_DataCheckIndex(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_STYLE.NSD_DEPYOU_HEADER_STYLE_MEISAI_NO) = 63
            IntRef_DataCheckIndex(NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_STYLE.NSD_DEPYOU_HEADER_STYLE_OLDDATA_NAISEN) = 64

            Select Case IntVal_HMStyle
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, _
                    NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer

                    Select Case IntVal_CtrlIndex
                        Case 0
                        Case 1
                        Case 2
                        Case 3
                        Case 4
                            ' Single-field cases write element 0 only, and the array keeps the
                            ' caller's length of one.
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.DenpyouNo
                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Day1
                        Case 6
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.NoukiDay
                        Case 7
                        Case 8
                            ' ReDim without Preserve zero-fills the new array, so each slot is
                            ' assigned immediately after.
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Hyakkaten_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Hyakkaten_1
                        Case 9
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.MiseBetu_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.MiseBetu_1
                        Case 10
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.HyakkatenName_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.HyakkatenName_1
                        Case 11
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.HinbetuNo_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.HinbetuNo_1
                        Case 12
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Zeisyu_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Zeisyu_1
                        Case 13
                        Case 14
                        Case 15
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.CustomerCode_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.CustomerCode_1
                        Case 16
                            ' The customer name spans three old fields, giving an array of three
                            ' old numbers.
                            ReDim IntRef_OldIndex(2)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.CustomerName_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.CustomerName_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.CustomerName_2
                        Case 17
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.NouhinBasyo_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.NouhinBasyo_1
                        Case 18
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TensyutuBasyo_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TensyutuBasyo_1
                        Case 19
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.UribaName
                        Case 20
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.NaisenNo
                        Case 21
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Tantousya
                        Case 22
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.MeisaiAName
                        Case 23
                            ' B, C and Tekiou each span four old fields, the widest mappings in
                            ' this helper.
                            ReDim IntRef_OldIndex(3)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.B_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.B_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.B_2
                            IntRef_OldIndex(3) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.B_3
                        Case 24
                            ReDim IntRef_OldIndex(3)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.C_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.C_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.C_2
                            IntRef_OldIndex(3) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.C_3
                        Case 25
                            ReDim IntRef_OldIndex(3)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Tekiou_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Tekiou_1
                            IntRef_OldIndex(2) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Tekiou_2
                            IntRef_OldIndex(3) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Tekiou_3
                        Case 26
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TotalSuu
                        Case 27
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TeiseiTotalSuu
                        Case 28
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TotalGenka
                        Case 29
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TeiseiTotalGenka
                        Case 30
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TotalBaika
                        Case 31
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TotalTeiseiBaika
                        ' Indexes 32 to 41 write nothing; they reach the caller's position-based
                        ' fallback instead.
                        Case 32
                        Case 33
                        Case 34
                        Case 35
                        Case 36
                        Case 37
                        Case 38
                        Case 39
                        Case 40
                        Case 41
                    End Select

                ' Detail controls use their own control index numbering. Indexes 0 to 2 and 17 to
                ' 24 write nothing.
                Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                    Select Case IntVal_CtrlIndex
                        Case 0
                        Case 1
                        Case 2
                        Case 3
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.MeisaiA_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.MeisaiA_1
                        Case 4
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Hinmei_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Hinmei_1
                        Case 5
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.HatyuuSuu
                        Case 6
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TeiseiNouhinSuu
                        Case 7
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.NouhinSuu
                        Case 8
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Unit
                        Case 9
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.GenkaTanka
                        Case 10
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TeiseiGenkaKin
                        Case 11
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.GenkaKin
                        Case 12
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Hikiai_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Hikiai_1
                        Case 13
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.Baikatanka
                        Case 14
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.TeiseiBaikaKin
                        Case 15
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.BaikaKin
                        Case 16
                            ReDim IntRef_OldIndex(1)
                            IntRef_OldIndex(0) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.MeisaiD_0
                            IntRef_OldIndex(1) = NSD_DataLayout_Hyakaten01.OldData_DataLayoutSetNo.MeisaiD_1
                        Case 17
                        Case 18
                        Case 19
                        Case 20
                        Case 21
                        Case 22
                        Case 23
                        Case 24
                    End Select

            End Select
        Catch ex As Exception

        Finally

        End Try
    End Sub

#End Region

End Class
