' Builds the read and CSV settings for the type E slip and marks which of its items are computed
' automatically from other items. Each item sits at one flat position: header fields first, then
' the fields of every detail line one after another, then header-footer fields, with the column
' count fixed at 7. Init_TypeE_ReadData_Info works out the total number of positions, passes it to
' Init_CSVInfo, and then calls Init_SetAutoCalcInfo_TypeE. Init_SetAutoCalcInfo_TypeE recomputes
' the same counts by itself, so both methods must use the same tables, column count and
' detail-line maximum or their positions will not line up.
Partial Module Mdl_SystemMain

  ''' <summary>
  ''' Sizes the CSV info from the table field counts, picks an optional slip name by style index,
  ''' and then turns on auto-calculation in Set mode.
  ''' </summary>
  Public Sub Init_TypeE_ReadData_Info(ByRef ClsRef_Read_FileInfo As NSD_Denpyo_ReadData_Info _
                                      , ByVal IntVal_DenpyouStyle As Integer)
    ' The Catch is empty, so any exception is dropped and ClsRef_Read_FileInfo may be left only
    ' partly initialised, with no signal to the caller.
    Try
      Dim Cls_DInfo As New NSD_DenpyoDataInfo
      ' The same column count of 7 is used in Init_SetAutoCalcInfo_TypeE; changing one without the
      ' other shifts every computed position.
      Dim IntDynamicMaxCol As Integer = 7
      Dim DkindInfo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
      Dim TblNo_Header As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
      Dim TblNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
      Dim TblNo_HeaderFooter As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
      Dim Int_HeaderItemCount As Integer _
              = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo_Header _
                                                              , IntDynamicMaxCol _
                                                              , NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount _
                                                              , NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                              )
      Dim Int_MeisaiGyouItemCount As Integer _
              = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo_Meisai _
                                                              , IntDynamicMaxCol _
                                                              , NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount _
                                                              , NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                              )
      Dim Int_HeaderFooterItemCount As Integer _
              = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo_HeaderFooter _
                                                              , IntDynamicMaxCol _
                                                              , NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount _
                                                              , NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                              )
      ' Maximum number of detail lines for type E, which multiplies the detail field count below.
      Dim Int_MeisaiGyouMaxCount As Integer _
              = ClsPub_SystemTableWrite.GetMaxMeisaiCount(DkindInfo, 0)
      ' Total flat positions: for example 20 header fields, 10 fields per detail line, 5 lines and
      ' 0 header-footer fields give 20 + 50 + 0 = 70.
      Dim IntDynamicMaxRow As Integer _
            = (Int_HeaderItemCount _
               + (Int_MeisaiGyouItemCount * Int_MeisaiGyouMaxCount) _
               + Int_HeaderFooterItemCount _
               )
      Dim aryList As ArrayList = Cls_DInfo.GetDenpyouExclusiveName(DkindInfo, False)
      Dim Str_OptionDenpyouName As String = Nothing
      ' A style index at or beyond the list count leaves the name as Nothing. A negative index
      ' passes this test, then throws in Item, and the empty Catch skips both Init calls.
      If aryList.Count > IntVal_DenpyouStyle Then
        Str_OptionDenpyouName &= aryList.Item(IntVal_DenpyouStyle)
      End If
      ' CSV info is initialised first, and the auto-calc step then works on the Cls_Csv_Info of
      ' the same object.
      Call Init_CSVInfo(ClsRef_Read_FileInfo, IntDynamicMaxCol, IntDynamicMaxRow, Str_OptionDenpyouName)
      ' Set_CalcInfo_Setting makes the targeted items set Bln_AutoCalc to True as well as receive
      ' their formulas.
      Call Init_SetAutoCalcInfo_TypeE(ClsRef_Read_FileInfo.Cls_Csv_Info, NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting)
    Catch ex As Exception
    Finally
    End Try
  End Sub

  ''' <summary>
  ''' Walks every entry of Cls_ItemList and converts its flat position into a section (0 header, 1
  ''' detail, 2 header-footer) and an index within that section. It then fills auto-calc formulas
  ''' for header items 18 and 19 and detail field 9. In CheckAndSetting mode, Bln_AutoCalc is left
  ''' unchanged, but the sources and formulas are still written.
  ''' </summary>
  Public Sub Init_SetAutoCalcInfo_TypeE(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo _
                                        , ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo _
                                        )
    ' Exceptions are swallowed here too, so a failure can leave some items configured and others
    ' not.
    Try
      Dim DkindInfo As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Type_E
      Dim IntDynamicMaxCol As Integer = 7
      Dim TblNo_Header As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
      Dim TblNo_Meisai As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
      Dim TblNo_HeaderFooter As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown
      Dim Int_HeaderItemCount As Integer _
            = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo_Header _
                                                            , IntDynamicMaxCol _
                                                            , NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount _
                                                            , NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                            )
      Dim Int_MeisaiGyouItemCount As Integer _
            = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo_Meisai _
                                                            , IntDynamicMaxCol _
                                                            , NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount _
                                                            , NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                            )
      Dim Int_HeaderFooterItemCount As Integer _
              = ClsPub_SystemTableWrite.GetTableFieldMaxCount(TblNo_HeaderFooter _
                                                              , IntDynamicMaxCol _
                                                              , NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount _
                                                              , NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal _
                                                              )
      Dim Int_MeisaiGyouMaxCount As Integer _
            = ClsPub_SystemTableWrite.GetMaxMeisaiCount(DkindInfo, 0)
      Dim IntDynamicMaxRow As Integer _
            = (Int_HeaderItemCount _
               + (Int_MeisaiGyouItemCount * Int_MeisaiGyouMaxCount) _
               + Int_HeaderFooterItemCount _
               )
      ' Detail positions run from HeaderCount+1 to HeaderCount+fields×lines; with 20, 10 and 5
      ' this is 21 to 70.
      Dim Int_MeisaiStartIndex As Integer = (Int_HeaderItemCount + 1)
      Dim Int_MeisaiEndIndex As Integer = (Int_HeaderItemCount + (Int_MeisaiGyouItemCount * Int_MeisaiGyouMaxCount))
      ' These sentinels track the smallest and largest within-line field number seen. Because the
      ' comparisons are strict, only the first detail line updates them, so Meisai_1Start/End end
      ' up at 21 and 30 in the example. With no detail positions they stay at 999999 and -1.
      Dim IntM_MeisaiStartIndex As Integer = 999999
      Dim IntM_MeisaiEndIndex As Integer = -1
      With ClsRef_CSV_FileInfo
        .IntCls_MaxMeisaiGyouCount = Int_MeisaiGyouMaxCount
        .IntCls_Meisai_1StartIndex = 999999
        .IntCls_Meisai_1EndIndex = -1
      End With

      ' The loop follows the length of Cls_ItemList rather than the computed row total, and fills
      ' any empty slot so the later With block never meets Nothing.
      For IntCnt As Integer = 0 To (ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1)
        If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCnt) Is Nothing Then
          ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCnt) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
        End If
        Dim IntTargetSection As Integer = 0
        Dim IntTargetIndex As Integer = 0
        Dim Int_MeisaiGyou As Integer = 0
        ' The test uses >=, so positions 0 to HeaderCount are all treated as header, and the
        ' header index equals the flat position.
        If Int_HeaderItemCount >= IntCnt Then
          IntTargetSection = 0
          IntTargetIndex = IntCnt
        ElseIf Int_MeisaiEndIndex >= IntCnt Then
          IntTargetSection = 1
          IntTargetIndex = (IntCnt - Int_MeisaiStartIndex)
          If IntTargetIndex = 0 Then
            Int_MeisaiGyou = 0
          Else
            Int_MeisaiGyou = CInt(Fix(IntTargetIndex / Int_MeisaiGyouItemCount))
          End If
          ' Field numbers within a line are 1-based: offset 14 gives 14 mod 10 + 1 = 5.
          IntTargetIndex = (IntTargetIndex Mod Int_MeisaiGyouItemCount) + 1
          With ClsRef_CSV_FileInfo
            If IntTargetIndex < IntM_MeisaiStartIndex Then
              IntM_MeisaiStartIndex = IntTargetIndex
              .IntCls_Meisai_1StartIndex = IntCnt
            End If
            If IntTargetIndex > IntM_MeisaiEndIndex Then
              IntM_MeisaiEndIndex = IntTargetIndex
              .IntCls_Meisai_1EndIndex = IntCnt
            End If
          End With
        Else
          IntTargetSection = 2
          ' Header-footer indices start at 1, because the first position after the detail block is
          ' EndIndex+1.
          IntTargetIndex = (IntCnt - Int_MeisaiEndIndex)
        End If
        With ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCnt)
          Select Case IntTargetSection
            Case 0
              Select Case IntTargetIndex
                ' Header item 18 becomes the sum of detail field 7 over every detail line.
                Case 18
                  Select Case IntVal_CalcSet
                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                      .Bln_AutoCalc = True
                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                      ' 何もしない
                  End Select
                  .Bln_SetConditions = False
                  ' The buffers are sized from MaxCount-1, and the loop below covers whatever
                  ' length results.
                  Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCnt) _
                                          , (Int_MeisaiGyouMaxCount - 1))
                  For IntLoopCnt_Calc As Integer = 0 To (.Int_AutoCalcItemIndex.Length - 1)
                    ' Each slot except the last gets Formula_Plus, which chains the terms into one
                    ' sum. The last slot's formula is not set here.
                    If (IntLoopCnt_Calc <> (.Int_AutoCalcItemIndex.Length - 1)) Then
                      .Int_AutoCalcItemFormulaNo(IntLoopCnt_Calc) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                    End If
                    Dim Int_SourceIndex As Integer = 7
                    Int_SourceIndex += Int_MeisaiStartIndex + ((IntLoopCnt_Calc * Int_MeisaiGyouItemCount) - 1)
                    .Int_AutoCalcItemIndex(IntLoopCnt_Calc) = Int_SourceIndex
                    .Int_AutoCalcSubItemIndex(IntLoopCnt_Calc) = Int_SourceIndex
                  Next IntLoopCnt_Calc
                ' Header item 19 is built the same way as item 18, but sums detail field 9, which
                ' is itself computed per line below.
                Case 19
                  Select Case IntVal_CalcSet
                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                      .Bln_AutoCalc = True
                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                      ' 何もしない
                  End Select
                  .Bln_SetConditions = False
                  Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCnt) _
                                          , (Int_MeisaiGyouMaxCount - 1))
                  For IntLoopCnt_Calc As Integer = 0 To (.Int_AutoCalcItemIndex.Length - 1)
                    If (IntLoopCnt_Calc <> (.Int_AutoCalcItemIndex.Length - 1)) Then
                      .Int_AutoCalcItemFormulaNo(IntLoopCnt_Calc) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                    End If
                    Dim Int_SourceIndex As Integer = 9
                    Int_SourceIndex += Int_MeisaiStartIndex + ((IntLoopCnt_Calc * Int_MeisaiGyouItemCount) - 1)
                    .Int_AutoCalcItemIndex(IntLoopCnt_Calc) = Int_SourceIndex
                    .Int_AutoCalcSubItemIndex(IntLoopCnt_Calc) = Int_SourceIndex
                  Next IntLoopCnt_Calc
              End Select
            Case 1
              Select Case IntTargetIndex
                ' On each detail line, field 9 becomes field 7 multiplied by field 8 of that same
                ' line. Bln_CheckHasuu is also set.
                Case 9
                  Select Case IntVal_CalcSet
                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                      .Bln_AutoCalc = True
                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting
                      ' 何もしない
                  End Select
                  .Bln_SetConditions = False
                  .Bln_CheckHasuu = True
                  ' Two operands are used, and the single formula in slot 0 joins slot 0 to slot
                  ' 1.
                  Dim Int_CalcCount As Integer = 2
                  Call CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntCnt) _
                                              , (Int_CalcCount - 1) _
                                              )
                  Dim Int_SourceIndex As Integer = 7
                  Int_SourceIndex += Int_MeisaiStartIndex + ((Int_MeisaiGyou * Int_MeisaiGyouItemCount) - 1)
                  .Int_AutoCalcItemIndex(0) = Int_SourceIndex
                  .Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                  Int_SourceIndex = 8
                  Int_SourceIndex += Int_MeisaiStartIndex + ((Int_MeisaiGyou * Int_MeisaiGyouItemCount) - 1)
                  .Int_AutoCalcItemIndex(1) = Int_SourceIndex
              End Select
            Case Else
              ' 何もしない
          End Select
          ' Sizes the value array to match the source count for every item that has sources,
          ' keeping any values already stored there.
          If .Int_AutoCalcItemIndex IsNot Nothing Then
            ReDim Preserve .Str_AutoCalcItemValue(.Int_AutoCalcItemIndex.Length - 1)
          End If
        End With
      Next IntCnt
      ' Runs once, after every item has its source positions, over the whole DataChangeInfo.
      Call Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Hands the read-file info held by ClsRef_DKind to Init_ReadDataInfo_TypeE.
  ''' </summary>
  Public Sub Init_ReadDataInfo_TypeE(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
    Call Init_ReadDataInfo_TypeE(ClsRef_DKind.Cls_Read_FileInfo)
  End Sub

End Module
