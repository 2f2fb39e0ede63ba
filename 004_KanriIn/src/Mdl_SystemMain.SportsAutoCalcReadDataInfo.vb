' Builds the per-item setup for the sports sales slip. One routine walks the flat item list of a
' CSV file info and splits it into header, detail-row and footer ranges using table field counts.
' It then attaches auto-calculation sources and operators to specific header and detail positions.
' The other routine fills a read-data item list with a name, sample text, header/footer/detail
' style and control index for every header and detail field. Both routines catch and drop any
' exception, so a failure part way leaves the items filled so far in place.
Option Explicit On

Partial Module Mdl_SystemMain

    ''' <summary>
    ''' 自動計算設定情報(スポーツ)
    ''' </summary>
    ''' <param name="ClsRef_CSV_FileInfo">[OUT]設定を行うCSV_FileInfo</param>
    ''' <param name="IntVal_CalcSet">[IN]自動計算設定区分</param>
    Public Sub Init_SetAutoCalcInfo_Sports(ByRef ClsRef_CSV_FileInfo As NSD_Denpyou_CSV_Info.NSD_CSV_FileInfo, _
                                           ByVal IntVal_CalcSet As NSD_AutoCalc_SettingInfo)
        ' Any exception is caught and ignored. A failure mid-loop leaves earlier items configured
        ' and later ones untouched, and Init_SetAutoCalcSourceIndex is then never reached.
        Try

            'CSV_fileinfo.Cls_DataChangeInfo.Cls_ItemListに初期データを入れる
            Dim DKind As NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND = _
                NSD_DenpyoDataInfo.NSD_DENPYOU_HEADER_KIND.D_Sports
            ' Passed as the second argument of all three GetTableFieldMaxCount calls below; the
            ' read setup further down passes the slip kind in that position instead.
            Dim HeaderColmunCount As Integer = 8

            Dim SystemTable_Header_1KiariCount As Integer
            Dim SystemTable_1KiariCount As Integer
            Dim SystemTable_Footer_1KiariCount As Integer

            Dim HeaderTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim MeisaiTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai
            Dim FooterTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_Unknown

            ' Header bound: item indexes 0 through this value inclusive are treated as header
            ' items in the loop below.
            SystemTable_Header_1KiariCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(HeaderTableNo, _
                                                                        HeaderColmunCount, _
                                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                        NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            ' Items per detail row. The loop uses it as the row stride, so row k, column c
            ' (1-based) sits at MSalesStartIndex + k * this + c - 1.
            SystemTable_1KiariCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(MeisaiTableNo, _
                                            HeaderColmunCount, _
                                            NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                            NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)

            SystemTable_Footer_1KiariCount = ClsPub_SystemTableWrite.GetTableFieldMaxCount(FooterTableNo, _
                                                                        HeaderColmunCount, _
                                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_TextBoxCount, _
                                                                        NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)



            ' Number of detail rows. It sizes the detail range and the number of sources summed
            ' into header item 18.
            Dim MaxMeisaiGyouCount As Integer = ClsPub_SystemTableWrite.GetMaxMeisaiCount(DKind, 0)

            Dim START_INDEX As Integer = SystemTable_Header_1KiariCount + (SystemTable_1KiariCount * MaxMeisaiGyouCount) + SystemTable_Footer_1KiariCount

            ' First detail index, one past the last header index; every detail source index below
            ' is offset from it.
            Dim MSalesStartIndex As Integer = SystemTable_Header_1KiariCount + 1
            Dim MSalesEndIndex As Integer = SystemTable_Header_1KiariCount + (SystemTable_1KiariCount * MaxMeisaiGyouCount)

            ' Sentinels for tracking the smallest and largest 1-based column number met in the
            ' detail range; any real column number replaces them on first sight.
            Dim Meisai1HeaderBasicIndex As Integer = 999999
            Dim Meisai1FooterBasicIndex As Integer = -1

            With ClsRef_CSV_FileInfo
                .IntCls_MaxMeisaiGyouCount = MaxMeisaiGyouCount
                ' Reset to the same sentinels. If the item list never reaches the detail range,
                ' these stay 999999 and -1.
                .IntCls_Meisai_1StartIndex = 999999
                .IntCls_Meisai_1EndIndex = -1
            End With


            ' Every slot of the item list is visited, so the list length, not the table counts,
            ' decides how many items are classified; anything past the detail range goes to the
            ' footer branch.
            For IntIDX As Integer = 0 To ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList.Length - 1

                ' Fills empty slots so every item can be read and configured below without a null
                ' check.
                If ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntIDX) Is Nothing Then
                    ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntIDX) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                ' JKind is the section (0 header, 1 detail, 2 footer), MeisaiNo the position
                ' within it, and WK_K the zero-based detail row.
                Dim MeisaiNo As Integer = 0
                Dim JKind As Integer = 0
                Dim WK_K As Integer = 0

                ' The header test is inclusive: with a header bound of 21, indexes 0 to 21 are
                ' header items and the detail range starts at 22.
                If SystemTable_Header_1KiariCount >= IntIDX Then
                    JKind = 0
                    MeisaiNo = IntIDX
                ElseIf SystemTable_Header_1KiariCount + (SystemTable_1KiariCount * MaxMeisaiGyouCount) >= IntIDX Then
                    JKind = 1

                    'ヘッダー部からの減算数
                    MeisaiNo = IntIDX - (MSalesStartIndex)

                    ' WK_K is the zero-based row, the offset divided by the items per row and
                    ' truncated. Example with 27 per row: offset 30 gives Fix(30 / 27) = 1, the
                    ' second row. Offset 0 gives row 0 either way.
                    If MeisaiNo = 0 Then
                        WK_K = 0
                    Else
                        WK_K = Fix(MeisaiNo / SystemTable_1KiariCount)
                    End If

                    ' Turns the offset into a 1-based column within the row: offset 30 with 27 per
                    ' row gives 30 Mod 27 + 1 = 4.
                    MeisaiNo = (MeisaiNo Mod SystemTable_1KiariCount) + 1

                    With ClsRef_CSV_FileInfo

                        ' Column 1 is first met at the first detail index and no later row goes
                        ' lower. So the start index is set once, to the first index of the first
                        ' row.
                        If MeisaiNo < Meisai1HeaderBasicIndex Then
                            Meisai1HeaderBasicIndex = MeisaiNo
                            .IntCls_Meisai_1StartIndex = IntIDX
                        End If
                        ' The maximum rises only while the first row is walked; later rows repeat
                        ' the same columns without exceeding it. The end index therefore ends as
                        ' the last index of the first row. Example: header bound 5, 3 per row, 2
                        ' rows gives start 6 and end 8.
                        If MeisaiNo > Meisai1FooterBasicIndex Then
                            Meisai1FooterBasicIndex = MeisaiNo
                            .IntCls_Meisai_1EndIndex = IntIDX
                        End If

                    End With


                Else
                    ' Footer items get a position counted from the first index after the detail
                    ' range; no case below sets up auto-calc for them.
                    JKind = 2
                    MeisaiNo = IntIDX - (SystemTable_Header_1KiariCount + (SystemTable_1KiariCount * MaxMeisaiGyouCount))
                End If


                ' Refers to the list entry's item object, so settings written through TAuto land
                ' on that entry.
                Dim TAuto As NSD_DenpyoDataInfo.NSD_DDI_DCI_Item = ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntIDX)

                ' Only header positions 18 and 20 and detail columns 13 and 18 receive auto-calc
                ' settings; every other item keeps what it already had.
                Select Case JKind

                    Case 0

                        Select Case MeisaiNo
                            ' Header item 18 is the sum of detail column 18 across every detail
                            ' row.
                            Case 18
                                ' Bln_AutoCalc is switched on only for Set_CalcInfo_Setting; with
                                ' Set_CalcInfo_CheckAndSetting it keeps its current value. The
                                ' settings after this Select apply in every mode, and the same
                                ' pattern repeats in each case below.
                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        TAuto.Bln_AutoCalc = True

                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                TAuto.Bln_SetConditions = False

                                ' Called with MaxMeisaiGyouCount - 1, one less than the row count.
                                ' The loop below takes its bound from the resulting
                                ' Int_AutoCalcItemIndex length.
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntIDX), (MaxMeisaiGyouCount - 1))

                                Dim WK As Integer

                                For IndexNo As Integer = 0 To TAuto.Int_AutoCalcItemIndex.Length - 1
                                    ' Every source except the last gets Formula_Plus; the last
                                    ' source's operator slot is not written, so the operators
                                    ' chain the sources into a running sum.
                                    Select Case IndexNo
                                        Case TAuto.Int_AutoCalcItemIndex.Length - 1

                                        Case Else
                                            TAuto.Int_AutoCalcItemFormulaNo(IndexNo) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus
                                    End Select

                                    WK = 18

                                    ' Index of column 18 in row IndexNo: 18 + start + IndexNo *
                                    ' per-row - 1. Example: start 22, 27 per row, IndexNo 2 gives
                                    ' 18 + 22 + 54 - 1 = 93, which is row 2's first index 76 plus
                                    ' 17.
                                    WK += MSalesStartIndex + ((IndexNo * SystemTable_1KiariCount) - 1)
                                    TAuto.Int_AutoCalcItemIndex(IndexNo) = WK
                                    ' The same index is stored as the sub-item source as well.
                                    TAuto.Int_AutoCalcSubItemIndex(IndexNo) = WK
                                Next

                            ' Header item 20 is header item 18 plus header item 19. Header
                            ' positions equal list indexes, so these sources need no offset.
                            Case 20

                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        TAuto.Bln_AutoCalc = True

                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                TAuto.Bln_SetConditions = False

                                Dim ColmunLoopBasic As Integer = 2

                                ' Two source slots: ColmunLoopBasic - 1 = 1 is passed.
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntIDX), (ColmunLoopBasic - 1))

                                Dim WK As Integer

                                WK = 18
                                TAuto.Int_AutoCalcItemIndex(0) = WK
                                TAuto.Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus

                                ' The second source has no operator set, matching the pattern
                                ' where only the earlier sources carry one.
                                WK = 19
                                TAuto.Int_AutoCalcItemIndex(1) = WK

                            Case Else
                        End Select

                    Case 1
                        Select Case MeisaiNo
                            ' Detail column 13 in each row is the sum of columns 6, 8, 10 and 12
                            ' of that same row. Rounding check is on here, and clearing when all
                            ' sources are empty is switched off.
                            Case 13

                                Dim ColmunLoopBasic As Integer
                                Dim WK As Integer

                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        TAuto.Bln_AutoCalc = True

                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                TAuto.Bln_SetConditions = False

                                TAuto.Bln_CheckHasuu = True

                                TAuto.Bln_CalcAllNothingClearData = False

                                ColmunLoopBasic = 4
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntIDX), (ColmunLoopBasic - 1))

                                WK = 6
                                ' Each source is column + start + row * per-row - 1, which keeps
                                ' the sum inside row WK_K. Example: start 22, 27 per row, row 1
                                ' gives column 6 at 6 + 22 + 27 - 1 = 54.
                                WK += (MSalesStartIndex + (WK_K * SystemTable_1KiariCount) - 1)
                                TAuto.Int_AutoCalcItemIndex(0) = WK
                                TAuto.Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus

                                WK = 8
                                WK += (MSalesStartIndex + (WK_K * SystemTable_1KiariCount) - 1)
                                TAuto.Int_AutoCalcItemIndex(1) = WK
                                TAuto.Int_AutoCalcItemFormulaNo(1) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus

                                WK = 10
                                WK += (MSalesStartIndex + (WK_K * SystemTable_1KiariCount) - 1)
                                TAuto.Int_AutoCalcItemIndex(2) = WK
                                TAuto.Int_AutoCalcItemFormulaNo(2) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Plus

                                WK = 12
                                WK += (MSalesStartIndex + (WK_K * SystemTable_1KiariCount) - 1)
                                TAuto.Int_AutoCalcItemIndex(3) = WK

                            ' Detail column 18 is column 13 multiplied by column 17 of the same
                            ' row, with rounding check and tax calculation both enabled.
                            Case 18 '金額

                                Select Case IntVal_CalcSet
                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_Setting
                                        TAuto.Bln_AutoCalc = True

                                    Case NSD_AutoCalc_SettingInfo.Set_CalcInfo_CheckAndSetting

                                End Select
                                TAuto.Bln_SetConditions = False

                                TAuto.Bln_CheckHasuu = True

                                TAuto.Bln_TaxCalc = True

                                Dim ColmunLoopBasic As Integer = 2
                                CreateAutoCalcBuff(ClsRef_CSV_FileInfo.Cls_DataChangeInfo.Cls_ItemList(IntIDX), (ColmunLoopBasic - 1))

                                Dim WK As Integer

                                WK = 13
                                WK += (MSalesStartIndex + (WK_K * SystemTable_1KiariCount) - 1)
                                TAuto.Int_AutoCalcItemIndex(0) = WK
                                ' The Multiplication operator sits on the first source and joins
                                ' it with the second; the second source's operator slot is not
                                ' written.
                                TAuto.Int_AutoCalcItemFormulaNo(0) = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_FormulaNo.Formula_Multiplication

                                WK = 17
                                WK += (MSalesStartIndex + (WK_K * SystemTable_1KiariCount) - 1)
                                TAuto.Int_AutoCalcItemIndex(1) = WK
                        End Select

                End Select

                ' Items that received no sources may have no index array and are skipped. For the
                ' rest, the value buffer is resized to one string slot per source, keeping
                ' existing values.
                If TAuto.Int_AutoCalcItemIndex Is Nothing = False Then
                    ReDim Preserve TAuto.Str_AutoCalcItemValue(0 To TAuto.Int_AutoCalcItemIndex.Length - 1)
                End If

            Next

            ' Runs once after every item has its sources, since it is given the whole change info
            ' rather than a single item.
            Init_SetAutoCalcSourceIndex(ClsRef_CSV_FileInfo.Cls_DataChangeInfo)

        Catch ex As Exception
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 売上伝票読み込み設定
    ''' </summary>
    ''' <param name="ClsRef_DKind">[OUT]伝票種類のNSD_CSV_READ_VER_INFO</param>
    Public Sub Init_ReadDataInfo_Sports(ByRef ClsRef_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
        ' Forwards the read-file info held by the slip-kind control info, by reference, to the
        ' overload below.
        Init_ReadDataInfo_Sports(ClsRef_DKind.Cls_Read_FileInfo)
    End Sub

    ''' <summary>
    ''' 売上伝票読み込み設定
    ''' </summary>
    ''' <param name="ClsRef_ReadFileInfo">[OUT]CSVファイルReadVer情報</param>
    Public Sub Init_ReadDataInfo_Sports(ByRef ClsRef_ReadFileInfo As NSD_Denpyo_ReadData_Info)
        ' Any exception is swallowed; entries written before the failure remain as written.
        Try
            Dim JLoop As Integer
            Dim ID As Integer

            Dim JKind As NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND
            JKind = NSD_DenpyoDataInfo.NSD_URIAGE_DENPYOU_HEADER_KIND.D_Sports


            Dim HeaderTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageDenpyou
            Dim MeisaiTableNo As NSDSystemTable.TableNo = NSDSystemTable.TableNo.Tbl_UriageMeisai

            ' Header bound: JLoop 0 through this value inclusive become header or footer entries.
            ' Unlike the auto-calc setup, the slip kind is the second argument and Style_All is
            ' requested.
            Dim Header1KiariCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount( _
                                                                       HeaderTableNo, _
                                                                        JKind, _
                                                                        NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, _
                                                                        NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)
            ' Detail bound; detail IDs run from 0 through this value inclusive.
            Dim Meisai1KiariCount As Integer = ClsPub_SystemTableWrite.GetTableFieldMaxCount( _
                                                          MeisaiTableNo, _
                                                          JKind, _
                                                          NSDSystemTableWrite.NSD_MAX_INDEX_STYLE.Style_All, _
                                                          NSDSystemTableWrite.NSD_HEADER_FOOTER_MAX_INDEX_STYLE.Style_Normal)


            Dim LoopCount As Integer '読み取り設定するコントロールの総数

            ' Total entries is the header bound + 1 plus the detail bound + 1. Example: bounds 31
            ' and 27 give LoopCount 60, with header JLoop 0–31 and detail JLoop 32–59 holding IDs
            ' 0–27.
            LoopCount = (Header1KiariCount + Meisai1KiariCount) + 2

            ' Stored as the last entry index, one less than the entry count.
            ClsRef_ReadFileInfo.Cls_Csv_Info.Int_DataChangeInfoItem_SetDispCount = LoopCount - 1

            JLoop = 0
            ID = 0
            ' LK starts at -1 and is incremented before use, so it writes list slots 0 to
            ' LoopCount - 1. A shorter list raises an exception that the Catch swallows, ending
            ' the setup there.
            Dim LK As Integer = -1
            Dim IK As Integer = -1
            Dim Smpl As String = Nothing
            Dim Name As String = Nothing
            Dim Chk As Boolean = False
            Dim CtrlStyle As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE
            CtrlStyle = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_CTRL_STYLE.Style_TextBox
            ' Running counters indexed by the control style's numeric value. Slots start as
            ' Nothing, which CInt turns into 0, so the first control of a style gets index 0.
            Dim CtrlCount(4) As Object
            Dim HdKind As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE
            HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Nothing
            Dim DispKind As NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE
            DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
            ' Runs until JLoop reaches LoopCount; Exit Sub is the only way out and passes through
            ' the empty Finally.
            While 1
                If JLoop >= LoopCount Then
                    Exit Sub
                End If

                ' DispKind, Chk and Smpl are reset on each pass, but Name and IK are not. An ID
                ' with no matching case would reuse the previous entry's name and index.
                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_Disp
                Chk = False
                Smpl = Nothing
                Select Case JLoop
                    ' The range is inclusive, so JLoop equal to the header bound is still a header
                    ' entry. The detail ID subtracts bound + 1 so the first detail entry gets ID
                    ' 0.
                    Case 0 To Header1KiariCount
                        ID = JLoop
                        HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header
                    Case Else

                        ID = JLoop - (Header1KiariCount + 1)
                        HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                End Select
                ' HdKind here is always Header or Meisai as just set; the switch to Footer happens
                ' inside this branch for some IDs.
                Select Case HdKind
                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Header, NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                        Select Case ID
                            ' IK is the index within the header group and differs from ID: IDs
                            ' 6–20 map to 7–21, and ID 21 (請求日) takes 6, between 年月日 (5) and お得意先
                            ' (7).
                            Case 0
                                Name = "自社伝票№"
                                ' Style_NotDispPerfect is applied to this ID, to ID 21 and to
                                ' every option entry from ID 22 on.
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 0
                            Case 1
                                Name = "得意先№"
                                Smpl = "99999"
                                IK = 1
                            Case 2
                                Name = "得意先名"
                                Smpl = "* -------- 得意先 -------- *"
                                IK = 2
                            Case 3
                                Name = "伝票種類"
                                IK = 3
                            Case 4
                                Name = "伝票番号"
                                Smpl = "9999999999"
                                IK = 4
                            Case 5
                                Name = "年月日"
                                Smpl = "9999/99/99"
                                IK = 5
                            Case 6
                                Name = "お得意先"
                                Smpl = "* -------- お得意先 -------- *"
                                IK = 7
                            Case 7
                                Name = "a欄のタイトル"
                                Smpl = "a-Title"
                                IK = 8
                            Case 8
                                Name = "a欄の内容"
                                Smpl = "* a欄内容 *"
                                IK = 9
                            Case 9
                                Name = "取引先コード"
                                Smpl = "9999999999"
                                IK = 10
                            Case 10
                                Name = "取引先"
                                Smpl = "* ------ 取引先 ----- *"
                                IK = 11
                            Case 11
                                Name = "送り先・備考"
                                Smpl = "* --- 送り先・備考 --- *"
                                ' IDs 11 to 21 stay in the header range of JLoop but are labelled
                                ' Style_Footer.
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 12
                            Case 12
                                Name = "運送方法"
                                Smpl = "*-運送方法-*"
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 13
                            Case 13
                                Name = "d欄"
                                Smpl = "* --d欄-- *"
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 14
                            Case 14
                                Name = "諸掛"
                                Smpl = "999999"
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 15
                            Case 15
                                Name = "個数"
                                Smpl = "999999"
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 16
                            Case 16
                                Name = "運賃"
                                Smpl = "9999999"
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 17
                            Case 17
                                Name = "運賃区分"
                                Smpl = "*-----*"
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 18
                            Case 18
                                Name = "品代合計"
                                Smpl = "999999999"
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 19
                            Case 19
                                Name = "消費税等"
                                Smpl = "99999999"
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 20
                            Case 20
                                Name = "総合計"
                                Smpl = "9999999999"
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 21
                            Case 21
                                Name = "請求日"
                                Smpl = "9999/99/99"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                HdKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Footer
                                IK = 6
                                'オプション
                            Case 22
                                Name = "原価又は訂正原価金額の外税額1"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 22
                                'オプション
                            Case 23
                                Name = "原価又は訂正原価金額の外税額2"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 23
                                'オプション
                            Case 24
                                Name = "原価又は訂正原価金額の外税額3"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 24
                                'オプション
                            Case 25
                                Name = "売価金額又は訂正売価金額の外税額1"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 25
                                'オプション
                            Case 26
                                Name = "売価金額又は訂正売価金額の外税額2"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 26
                                'オプション
                            Case 27
                                Name = "売価金額又は訂正売価金額の外税額3"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 27
                                'オプション
                            Case 28
                                Name = "発行フラグ"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 28
                                'オプション
                            Case 29
                                Name = "伝票の書き込みスタイル"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 29
                                'オプション
                            Case 30
                                Name = "明細ID"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 30
                                'オプション
                            Case 31
                                Name = "更新日"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 31
                        End Select

                    Case NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_HEADER_STYLE.Style_Meisai
                        Select Case ID
                            ' The detail group is remapped the same way: IDs 6–13 take indexes
                            ' 7–14, and 規格 (ID 14) takes 6, right after サイズ① (5).
                            Case 0
                                Name = "伝票ID"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 0
                            Case 1
                                Name = "行番号"
                                Smpl = "9"
                                IK = 1
                            Case 2
                                Name = "商品№"
                                Smpl = "99999"
                                IK = 2
                            Case 3
                                Name = "品名"
                                Smpl = "* ----- 品名 ----- *"
                                IK = 3
                            Case 4
                                Name = "品番"
                                Smpl = "* ---------- 品番 ---------- *"
                                IK = 4
                            Case 5
                                Name = "サイズ①"
                                Smpl = "*SIZE1*"
                                IK = 5
                            Case 6
                                Name = "数量①"
                                Smpl = "999999"
                                IK = 7
                            Case 7
                                Name = "サイズ②"
                                Smpl = "*SIZE2*"
                                IK = 8
                            Case 8
                                Name = "数量②"
                                Smpl = "999999"
                                IK = 9
                            Case 9
                                Name = "サイズ③"
                                Smpl = "*SIZE3*"
                                IK = 10
                            Case 10
                                Name = "数量③"
                                Smpl = "999999"
                                IK = 11
                            Case 11
                                Name = "サイズ④"
                                Smpl = "*SIZE4*"
                                IK = 12
                            Case 12
                                Name = "数量④"
                                Smpl = "999999"
                                IK = 13
                            Case 13
                                Name = "数量計"
                                Smpl = "999999"
                                IK = 14
                            Case 14
                                Name = "規格"
                                Smpl = "*規格*"
                                IK = 6
                            Case 15
                                Name = "単位"
                                Smpl = "個"
                                IK = 15
                            Case 16
                                Name = "空欄"
                                Smpl = "*\CHK0-9*"
                                IK = 16
                            Case 17
                                Name = "納入単価"
                                Smpl = "9999999"
                                IK = 17
                            Case 18
                                Name = "金額"
                                Smpl = "999999999"
                                IK = 18
                            Case 19
                                Name = "明細備考"
                                Smpl = "* - 明細備考 - *"
                                IK = 19
                            Case 20
                                Name = "原価又は訂正原価金額の外税額1"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 20
                            Case 21
                                Name = "原価又は訂正原価金額の外税額2"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 21
                            Case 22
                                Name = "原価又は訂正原価金額の外税額3"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 22
                            Case 23
                                Name = "売価金額又は訂正売価金額の外税額1"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 23
                            Case 24
                                Name = "売価金額又は訂正売価金額の外税額2"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 24
                            Case 25
                                Name = "売価金額又は訂正売価金額の外税額3"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 25
                            Case 26
                                Name = "メモ"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 26
                            Case 27
                                Name = "更新日"
                                DispKind = NSD_DenpyoDataInfo.NSD_D_DDI_ITEM_DISP_STYLE.Style_NotDispPerfect
                                IK = 27
                        End Select


                End Select

                ' The pre-increment keeps LK equal to JLoop for every entry.
                LK += 1

                ' Creates missing list entries so every slot up to LoopCount - 1 holds an item.
                If ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(LK) Is Nothing Then
                    ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(LK) = New NSD_DenpyoDataInfo.NSD_DDI_DCI_Item
                End If

                With ClsRef_ReadFileInfo.Cls_Csv_Info.Cls_DataChangeInfo.Cls_ItemList(LK)

                    .Name = Name
                    .SampleData = Smpl
                    ' ID holds the overall position JLoop, not the section-relative ID that chose
                    ' the case; the section-relative index goes into HeaderStyleCtrlIndex.
                    .ID = JLoop
                    .CtrlStyle = CtrlStyle
                    ' Every entry here uses Style_TextBox, so CtrlIndex runs 0, 1, 2 … in JLoop
                    ' order; the counter is bumped after it is read.
                    .CtrlIndex = CInt(CtrlCount(CtrlStyle))
                    .HeaderStyle = HdKind
                    .HeaderStyleCtrlIndex = IK
                    .DispStyle = DispKind

                    ' Chk is reset to False on each pass and never set True, so DataCheck is False
                    ' for every entry.
                    .DataCheck = Chk

                    CtrlCount(CtrlStyle) += 1

                End With

                JLoop += 1
            End While

        Catch ex As Exception
        Finally
        End Try
    End Sub

End Module
