' Exports the grouped sales-summary results in Cls_GroupTotalList to a new Excel worksheet. The
' same file also handles the search-stop prompts, the wait animation and the menu commands of this
' form. OutSearchDataToExcel drives the export: it counts the items, starts Excel through
' NSDExcel, names the sheet with GetOutName and writes the header row with SetOutTitle. It then
' pastes each group as one block through OutPasteDataToExcel, which advances a shared start-row
' counter so the groups stack below row 1. When RB_Ornament02 is checked, OutKeisen draws per-cell
' borders for each group and OutOrning adds the frame, the header fill and the print title row.
' IsStop() is polled between steps, and the Finally blocks close the workbook and end Excel with
' different flags for a stop, a failure and a success.
Option Explicit On

Imports SyneLin

Partial Public Class SFrm_UriagesyuukeiMain
    Inherits System.Windows.Forms.Form

#Region "変数群"

    '====================================================================================================
    '   SFrm_UriagesyuukeiMain
    '   変数群
    '====================================================================================================

    '====================================================================================================
    '   SFrm_UriagesyuukeiMain
    '   変数群
    '====================================================================================================

    '====================================================================================================
    '   検索結果用
    '   SFrm_UriagesyuukeiMain
    '   変数群
    '====================================================================================================

#End Region


    ''' <summary>
    ''' Returns True only when the sheet name, SetOutTitle, every non-empty group's paste, OutOrning
    ''' (when decoration is on), AutoFit and Visible all complete without failing. Any exception is
    ''' swallowed and leaves the result False.
    ''' </summary>
    Private Function OutSearchDataToExcel() As Boolean

        OutSearchDataToExcel = False
        '----------------------------------
        Dim BlnLocal_FuncRet As Boolean
        BlnLocal_FuncRet = False
        Dim datecheck As NSDDate.NSDDateCheck = Nothing
        Try
            Dim IntLocal_i As Integer
            Dim IntLocal_j As Integer
            Dim IntLocal_GroupNo As Integer
            ' The book and sheet are filled in by CreateWorkBook and handed back to NSDExcel.Close
            ' in the inner Finally.
            Dim ObjLocal_Book As Object
            Dim ObjLocal_Sheet As Object
            Dim StrLocal_OutName As String
            ' Holds one row per item and one column per NSDColumnsNo value; it is resized again
            ' for each group before use.
            Dim ObjLocal_RangeData(,) As Object
            Dim IntLocal_Line As Integer
            Dim IntLocal_TotalLine As Integer
            Dim IntLocal_DataLine As Integer
            ' Last sheet row already written; OutPasteDataToExcel advances it through its ByRef
            ' parameter.
            Dim IntLocal_StartLine As Integer
            Dim ClsLocal_Info As NSD_PG_UriageSyuukeiInfo
            Dim DgvLocal_Row As DataGridViewRow
            Dim ClsLocal_StringItemSort As NSDSort.Item_StringSort
            Dim EnmLocal_Columns As NSDColumnsNo
            IntLocal_DataLine = 0
            IntLocal_GroupNo = 0
            IntLocal_TotalLine = 0
            datecheck = New NSDDate.NSDDateCheck
            '総件数を取得する
            IntLocal_Line = 0

            ' This first pass only counts the items across all groups, and Nothing or empty groups
            ' add nothing. E.g. groups of 3, Nothing and 2 give IntLocal_Line = 5.
            For IntLocal_i = 0 To Cls_GroupTotalList.Length - 1
                '中止された場合は処理しない
                If IsStop() = True Then
                    ' Leaving here still runs the outer Finally, so the status bar is reset and
                    ' False is returned without Excel ever being started.
                    Exit Function
                End If

                If Cls_GroupTotalList(IntLocal_i) IsNot Nothing Then
                    If 0 < Cls_GroupTotalList(IntLocal_i).Count Then
                        IntLocal_Line = IntLocal_Line + Cls_GroupTotalList(IntLocal_i).Count
                    End If
                End If
            Next

            ' The Using block disposes the NSDExcel wrapper only after the inner Finally blocks
            ' have closed the workbook and ended Excel.
            Using ClsLocal_Excel As New NSDExcel

            With ClsLocal_Excel
                ObjLocal_Book = Nothing
                ObjLocal_Sheet = Nothing

                StrLocal_OutName = Nothing

                ObjLocal_RangeData = Nothing
                Try
                    ' 出力名称を取得
                    GetOutName(StrLocal_OutName)

                    'エクセル起動
                    Call SetStatusLabel("Excel起動中...")
                    ' Each setup step shows a message and uses Exit Try on failure. This jumps to
                    ' the middle Finally with the result still False, so Excel is ended with the
                    ' failure flag.
                    If Not .LoadExcel() Then
                        Call NSDMsgBox("Excelの起動に失敗しました。", MessageBoxButtons.OK _
                                        , , MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1 _
                                        , Me)
                        Exit Try
                    End If
                    '中止された場合は処理しない
                    If IsStop() = True Then
                        Exit Try
                    End If

                    '新規ワークブック作成
                    Call SetStatusLabel("ワークブックの作成中...")
                    ' A failure here, or a stop, goes straight to ExcelEnd; the inner Close is not
                    ' reached because the inner Try has not started yet.
                    If Not .CreateWorkBook(ObjLocal_Book, ObjLocal_Sheet, NSDExcel.XlWBATemplate.xlWBATWorksheet) Then
                        Call NSDMsgBox("ワークブックの作成に失敗しました。", MessageBoxButtons.OK _
                                        , , MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1 _
                                        , Me)
                        Exit Try
                    End If

                    '中止された場合は処理しない
                    If IsStop() = True Then
                        Exit Try
                    End If

                    ' Inside this Try, any Exit Try, exception or normal finish runs the inner
                    ' Finally, which closes the workbook before the outer Finally ends Excel.
                    Try
                        'シート名を設定
                        ObjLocal_Sheet.Name = StrLocal_OutName 'シート名の設定
                        'タイトルの設定
                        Call SetStatusLabel("タイトルの設定中...")
                        ' The title row is written before any data, so row 1 is taken and pasting
                        ' has to start below it.
                        If Not SetOutTitle(ClsLocal_Excel, ObjLocal_Sheet) Then
                            Call NSDMsgBox("出力項目のタイトルが設定できません。", MessageBoxButtons.OK _
                                            , , MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1 _
                                            , Me)
                            Exit Try
                        End If

                        '中止された場合は処理しない
                        If IsStop() = True Then
                            Exit Try
                        End If

                        'データ配列の作成
                        ReDim ObjLocal_RangeData(IntLocal_Line - 1, NSDColumnsNo.MaxColumnInfoCount - 1)

                        IntLocal_TotalLine = 0
                        IntLocal_Line = 0
                        ' Starting the counter at 1, the title row, makes the first group land on
                        ' row 2.
                        IntLocal_StartLine = 1

                        'データの設定.
                        Call SetStatusLabel("データの設定中...")
                        'グループ数
                        For IntLocal_i = 0 To Cls_GroupTotalList.Length - 1
                            If Cls_GroupTotalList(IntLocal_i) IsNot Nothing Then
                                If 0 < Cls_GroupTotalList(IntLocal_i).Count Then
                                    ' The array is resized to exactly this group's item count by
                                    ' the full column count, so each paste covers only the group's
                                    ' own rows.
                                    ReDim ObjLocal_RangeData(Cls_GroupTotalList(IntLocal_i).Count - 1, NSDColumnsNo.MaxColumnInfoCount - 1)


                                    IntLocal_DataLine = 0
                                    IntLocal_Line = 0

                                    'グループ内データ数
                                    For IntLocal_j = 0 To Cls_GroupTotalList(IntLocal_i).Count - 1
                                        ' A stop inside the item loop leaves the inner Try, and
                                        ' the inner Finally then closes the workbook with the stop
                                        ' flags.
                                        If IsStop() = True Then
                                            Exit Try
                                        End If

                                        ' Each list item carries the row's
                                        ' NSD_PG_UriageSyuukeiInfo in its Data property; any other
                                        ' type throws and ends the export as a failure.
                                        ClsLocal_StringItemSort = CType(Cls_GroupTotalList(IntLocal_i).Item(IntLocal_j), NSDSort.Item_StringSort)
                                        ClsLocal_Info = CType(ClsLocal_StringItemSort.Data, NSD_PG_UriageSyuukeiInfo)

                                        '出力データ作成
                                        DgvLocal_Row = New DataGridViewRow
                                        ' Array column positions follow the NSDColumnsNo values,
                                        ' and each cell receives that column's prepared text
                                        ' StrCls_OutData.
                                        For EnmLocal_Columns = NSDColumnsNo.Columns_GroupName To NSDColumnsNo.MaxColumnInfoCount - 1
                                            ObjLocal_RangeData(IntLocal_DataLine, EnmLocal_Columns) = ClsLocal_Info.Cls_OutData(EnmLocal_Columns).StrCls_OutData
                                        Next
                                        IntLocal_DataLine = IntLocal_DataLine + 1

                                        IntLocal_Line = IntLocal_Line + 1

                                    Next

                                    ' The start row is saved before the paste because
                                    ' OutPasteDataToExcel moves IntLocal_StartLine past the group;
                                    ' the saved value plus 1 is the group's first data row. E.g.
                                    ' start 1 with 3 items fills rows 2 to 4, the counter becomes
                                    ' 4, and OutKeisen starts at row 2.
                                    IntLocal_j = IntLocal_StartLine
                                    If Not OutPasteDataToExcel(ClsLocal_Excel, ObjLocal_Sheet, _
                                                            IntLocal_StartLine, IntLocal_Line, ObjLocal_RangeData) Then
                                        Call NSDMsgBox("データの設定に失敗しました。", MessageBoxButtons.OK _
                                                        , , MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1 _
                                                        , Me)
                                        Exit Try
                                    End If

                                    '中止された場合は処理しない
                                    If IsStop() = True Then
                                        Exit Try
                                    End If

                                    ' Borders are drawn group by group right after each paste.
                                    ' OutKeisen's return value is not checked, so a False from it
                                    ' does not change the export result.
                                    If Me.RB_Ornament02.Checked = True Then
                                        '罫線
                                        Call OutKeisen(ClsLocal_Excel, ObjLocal_Sheet, IntLocal_j + 1 _
                                                       , Cls_GroupTotalList(IntLocal_i))
                                    End If
                                End If
                            End If

                        Next

                        ' OutOrning runs once after all groups, when UsedRange covers the title
                        ' and every pasted row.
                        If Me.RB_Ornament02.Checked = True Then

                            '装飾処理
                            Call SetStatusLabel("装飾処理中...")

                            If Not OutOrning(ClsLocal_Excel, ObjLocal_Sheet) Then
                                Call NSDMsgBox("装飾処理に失敗しました。", MessageBoxButtons.OK _
                                                , , MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1 _
                                                , Me)
                                Exit Try
                            End If
                        End If
                        '幅の自動調整
                        Call .AutoFit(ObjLocal_Sheet, NSDExcel.AUTOFIT_STYLE.COL)

                        '操作状態を解除する
                        Call .Visible(True)

                        'ファンクション戻り値設定
                        BlnLocal_FuncRet = True

                    Catch ex As Exception
                        '処理を行わない
                    Finally
                        ' On a stop, both Close flags are True. Otherwise the first flag carries
                        ' the success result and the second is False, so success and failure reach
                        ' Close differently.
                        If IsStop() Then
                            .Close(ObjLocal_Book, ObjLocal_Sheet, True, True)
                        Else
                            .Close(ObjLocal_Book, ObjLocal_Sheet, BlnLocal_FuncRet, False)
                        End If
                    End Try

                    ' Reached after the inner Try ends by any path; BlnLocal_FuncRet is True only
                    ' if that block's last step ran.
                    OutSearchDataToExcel = BlnLocal_FuncRet
                Catch ex As Exception
                    '処理を行わない
                Finally
                    ' On a stop, ExcelEnd gets True for all three flags. Otherwise its first flag
                    ' is True exactly when the export failed.
                    If IsStop() Then
                        .ExcelEnd(True, True, True)
                    Else
                        .ExcelEnd(Not (OutSearchDataToExcel), True, False)
                    End If

                End Try
            End With

            End Using
        Catch ex As Exception
            '処理を行わない
        Finally
            datecheck = Nothing

            ' Runs on every path, including the early exit before Excel started, and leaves the
            ' status label empty and the progress bar at its minimum.
            ToolStripStatusLabel1.Text = ""
            PBar_Out.Value = PBar_Out.Minimum
        End Try
    End Function


    '----------------------------------------------------------------------------------------------------------------------------------------------
    ' 関数名        ：GetOutName
    ' 機能　　　　　：出力名称を取得
    ' 返り値        ：無し
    ' 機能説明      ：
    ' 備考          ：
    '----------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub GetOutName(ByRef StrRef_Name As String)
        Dim DateLocal_Date As NSDDate
        Try
            '出力名称の設定
            StrRef_Name = "売上集計表"
            'シート名の設定
            DateLocal_Date = New NSDDate
            Try
                ' The name becomes the fixed prefix plus a 14-digit timestamp from DateFormat(Now,
                ' "yyyyMMddHHmmss"). If formatting throws, the caller still gets the prefix alone,
                ' and either result is used as the sheet name.
                StrRef_Name = StrRef_Name & DateLocal_Date.DateFormat(Now, "yyyyMMddHHmmss")
            Catch ex As Exception

            Finally
                DateLocal_Date = Nothing
            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''----------------------------=------------------------------------------------------------------------------------------------------------------
    '' 関数名      ：SetOutTitle
    '' 機能        ：タイトルの設定
    '' 返り値      ：True:成功、False:失敗
    '' 機能説明    ：
    '' 備考        ：
    ''----------------------------=------------------------------------------------------------------------------------------------------------------
    Private Function SetOutTitle(ByRef ClsRef_Excel As NSDExcel, ByRef ObjRef_Sheet As Object) As Boolean
        SetOutTitle = False

        Try
            Dim EnmLocal_Columns As UriageSyukei.Dialog_UriagesyuukeiOutData.CYRIBEXColumnsNo
            Dim StrLocal_Title As String
            Dim BlnLocal_Seikyu As Boolean
            Dim StrLocal_NumberFormatLocal As String
            Dim XLHAlignment As NSDExcel.XlHAlign
            Dim XLVAlignment As NSDExcel.XlVAlign
            Dim BlnLocal_TitleDataSet As Boolean
            Dim StrLocal_Coord As String

            ' Header columns come from the CYRIBEXColumnsNo enum of Dialog_UriagesyuukeiOutData;
            ' enum value i goes to sheet column i + 1 on row 1.
            For EnmLocal_Columns = Dialog_UriagesyuukeiOutData.CYRIBEXColumnsNo.Columns_GroupName To Dialog_UriagesyuukeiOutData.CYRIBEXColumnsNo.MaxColumnInfoCount - 1

                ' The defaults are reset for every column: no title, no number format, left and
                ' centre alignment, and a title still to be derived.
                StrLocal_Title = Nothing
                BlnLocal_Seikyu = False
                StrLocal_NumberFormatLocal = Nothing
                XLHAlignment = NSDExcel.XlHAlign.xlHAlignLeft
                XLVAlignment = NSDExcel.XlVAlign.xlVAlignCenter
                BlnLocal_TitleDataSet = False

                Select Case EnmLocal_Columns
                    Case Dialog_UriagesyuukeiOutData.CYRIBEXColumnsNo.Columns_GroupName
                        StrLocal_Title = "グループ名"
                        BlnLocal_TitleDataSet = True
                    ' Cmb_Pattern picks which of the two columns is the closing-day column. Index
                    ' 0 marks the SeikyuDay column and index 1 marks the CustomerName column, and
                    ' the other one of the pair falls through to the customer-style title.
                    Case Dialog_UriagesyuukeiOutData.CYRIBEXColumnsNo.Columns_SeikyuDay
                        Select Case Cmb_Pattern.SelectedIndex
                            Case 0
                                BlnLocal_Seikyu = True
                            Case 1
                        End Select
                    Case Dialog_UriagesyuukeiOutData.CYRIBEXColumnsNo.Columns_CustomerName
                        Select Case Cmb_Pattern.SelectedIndex
                            Case 0
                            Case 1
                                BlnLocal_Seikyu = True
                        End Select
                    Case Dialog_UriagesyuukeiOutData.CYRIBEXColumnsNo.Columns_Money
                        StrLocal_Title = "金額"
                        ' '@' is Excel's text number format. It is applied while the titles are
                        ' set, which is before any amounts are pasted.
                        StrLocal_NumberFormatLocal = "@"
                        XLHAlignment = NSDExcel.XlHAlign.xlHAlignRight
                        BlnLocal_TitleDataSet = True
                End Select


                ' A column without a fixed title gets 〆日 when marked, otherwise the label for
                ' IntCls_CustomerTotalStyle. A style that is not listed leaves the title Nothing,
                ' so the cell is written empty. E.g. pattern 0 with Style_Chain gives 〆日 on
                ' SeikyuDay and チェーン店 on CustomerName.
                If BlnLocal_TitleDataSet = False Then
                    If BlnLocal_Seikyu = True Then
                        StrLocal_Title = "〆日"
                    Else
                        Select Case Me.IntCls_CustomerTotalStyle
                            Case NSD_PG_CustomerTotalStyle.Style_Tokuisaki
                                StrLocal_Title = "得意先"
                            Case NSD_PG_CustomerTotalStyle.Style_Seikyusaki
                                StrLocal_Title = "一次店"
                            Case NSD_PG_CustomerTotalStyle.Style_3Jiten
                                StrLocal_Title = "三次店"
                            Case NSD_PG_CustomerTotalStyle.Style_Otodoke
                                StrLocal_Title = "お届先"
                            Case NSD_PG_CustomerTotalStyle.Style_Chain
                                StrLocal_Title = "チェーン店"
                        End Select

                    End If
                End If

                StrLocal_Coord = ClsRef_Excel.A1CoordString(EnmLocal_Columns + 1, 1, 0, 0)

                '値の設定
                ObjRef_Sheet.Range(ClsRef_Excel.A1CoordString(EnmLocal_Columns + 1, 1, 0, 0)).Value = StrLocal_Title

                'フォーマットの設定.
                If StrLocal_NumberFormatLocal <> "" Then
                    ' The number format and both alignments target the column with both row
                    ' arguments 0, not the single title cell at row 1.
                    ObjRef_Sheet.Range(ClsRef_Excel.A1CoordString(EnmLocal_Columns + 1, 0, EnmLocal_Columns + 1, 0)).NumberFormatLocal = StrLocal_NumberFormatLocal
                End If

                'セルの書式を設定する.
                ObjRef_Sheet.Range(ClsRef_Excel.A1CoordString(EnmLocal_Columns + 1, 0, EnmLocal_Columns + 1, 0)).HorizontalAlignment = XLHAlignment
                ObjRef_Sheet.Range(ClsRef_Excel.A1CoordString(EnmLocal_Columns + 1, 0, EnmLocal_Columns + 1, 0)).VerticalAlignment = XLVAlignment
            Next

            ' Reached only after every column's header was written; any COM error along the way
            ' returns False.
            SetOutTitle = True
            Exit Function
        Catch ex As Exception

        End Try
    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     データの貼り付けを行います。 </summary>
    ''' <param name="ClsRefExcel">
    '''     (NSDExcel/ByRef)NSDExcel. </param>
    ''' <param name="ObjRef_Sheet">
    '''     (Object/ByRef)シートオブジェクト. </param>
    ''' <param name="IntRef_StartLine">
    '''     (Integer/ByRef)貼付開始行. </param>
    ''' <param name="IntVal_DataCount">
    '''     (Integer)貼り付け行数. </param>
    ''' <param name="ObjVal_Data">
    '''     (Object)貼り付け対象オブジェクト. </param>
    ''' <returns>
    '''     (Boolean)True:成功、False:失敗. </returns>
    Private Function OutPasteDataToExcel(ByRef ClsRefExcel As NSDExcel, _
                                         ByRef ObjRef_Sheet As Object, _
                                         ByRef IntRef_StartLine As Integer, _
                                         ByVal IntVal_DataCount As Integer, _
                                         ByVal ObjVal_Data(,) As Object) As Boolean
        ' ----------------------------------------------------- Proc.
        OutPasteDataToExcel = False

        Try

            ' Seet Rapped Valiable.
            With ClsRefExcel
                ' The target spans columns 1 to UBound(data, 2) + 1 and rows StartLine + 1 to
                ' StartLine + count, so the array's shape must match that block. E.g. start 4,
                ' count 2 and 5 columns write rows 5 and 6 in columns 1 to 5.
                ObjRef_Sheet.Range(.A1CoordString(1, IntRef_StartLine + 1, UBound(ObjVal_Data, 2) + 1, IntRef_StartLine + IntVal_DataCount)).Value = ObjVal_Data
                ' Advancing the ByRef start row lets the caller paste the next group directly
                ' beneath this one. If the assignment above throws, the row is left unchanged and
                ' False is returned.
                IntRef_StartLine = IntRef_StartLine + IntVal_DataCount

                OutPasteDataToExcel = True
            End With
            Exit Function
        Catch ex As Exception

        End Try
    End Function

    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     罫線出力を行います。 </summary>
    ''' <param name="ClsRefExcel">
    '''     (NSDExcel/ByRef)NSDExcel. </param>
    ''' <param name="ObjRef_Sheet">
    '''     (Object/ByRef)ワークシートオブジェクト. </param>
    ''' <param name="IntVal_StartLine">
    '''     (Integer)貼付開始行(貼付開始行＋１). </param>
    ''' <param name="ClsVal_List">
    '''     (ArrayList)グループ内のデータ. </param>
    ''' <returns>
    '''     (Boolean)True:成功、False:失敗. </returns>
    Private Function OutKeisen(ByRef ClsRefExcel As NSDExcel, _
                            ByRef ObjRef_Sheet As Object, _
                            ByVal IntVal_StartLine As Integer, _
                            ByVal ClsVal_List As ArrayList) As Boolean
        ''' ---------------------------------------- Define Variable
        Dim ObjLocal_BorderNo As NSDExcel.XlBordersIndex
        Dim IntLocal_BorderCount As NSDOutPg.NSD_Out_BorderStyle
        Dim EnmLocal_LineStyle As NSDExcel.XlLineStyle
        Dim EnmLocal_LineThick As NSDExcel.XlBorderWeight
        Dim IntLocal_Color As Integer
        ' ------------------------------------------------- End

        ' ------------------------------------------ Proc
        OutKeisen = False
        Dim ObjLocal_Border As Object = Nothing

        Try

            ' 罫線入力行ールループ.
            EnmLocal_LineThick = NSDExcel.XlBorderWeight.xlMedium
            IntLocal_Color = 0

            Dim IntLocal_Row As Integer
            Dim IntLocal_Side As Integer

            Dim ClsLocal_Info As NSD_PG_UriageSyuukeiInfo
            Dim DgvLocal_Row As DataGridViewRow
            Dim ClsLocal_StringItemSort As NSDSort.Item_StringSort
            Dim EnmLocal_Columns As NSDColumnsNo

            ' For each item in the group, each output column and each of the four edges, the
            ' edge's stored style is mapped to an Excel line and drawn on that single cell at row
            ' IntVal_StartLine + item index.
            For IntLocal_Row = 0 To ClsVal_List.Count - 1

                ' A stop noticed in the edge loop only leaves that innermost loop. The remaining
                ' columns are still visited, and this check then ends the row loop.
                If IsStop() = True Then
                    Exit For
                End If

                ClsLocal_StringItemSort = CType(ClsVal_List(IntLocal_Row), NSDSort.Item_StringSort)
                ClsLocal_Info = CType(ClsLocal_StringItemSort.Data, NSD_PG_UriageSyuukeiInfo)

                '出力データ作成
                DgvLocal_Row = New DataGridViewRow

                For EnmLocal_Columns = NSDColumnsNo.Columns_GroupName To NSDColumnsNo.MaxColumnInfoCount - 1
                    For IntLocal_Side = 0 To 3 ' 0=Top 1=Left 2=Right 3=Bottom
                        '中止された場合は処理しない
                        If IsStop() = True Then
                            Exit For
                        End If


                        ' 罫線指定か.
                        Select Case IntLocal_Side
                            Case 0
                                ObjLocal_BorderNo = NSDExcel.XlBordersIndex.xlEdgeTop
                                IntLocal_BorderCount = ClsLocal_Info.Cls_OutData(EnmLocal_Columns).Int_Boder_Top
                            Case 1
                                ObjLocal_BorderNo = NSDExcel.XlBordersIndex.xlEdgeLeft
                                IntLocal_BorderCount = ClsLocal_Info.Cls_OutData(EnmLocal_Columns).Int_Boder_Left
                            Case 2
                                ObjLocal_BorderNo = NSDExcel.XlBordersIndex.xlEdgeRight
                                IntLocal_BorderCount = ClsLocal_Info.Cls_OutData(EnmLocal_Columns).Int_Boder_Right
                            Case 3
                                ObjLocal_BorderNo = NSDExcel.XlBordersIndex.xlEdgeBottom
                                IntLocal_BorderCount = ClsLocal_Info.Cls_OutData(EnmLocal_Columns).Int_Boder_Bottom
                        End Select

                        ' Style_None gives no line and weight 0, Style_Line a thin continuous
                        ' line, and Style_HalfLine a thin dotted line. Any other value keeps the
                        ' style and weight of the previous edge.
                        Select Case IntLocal_BorderCount

                            Case NSDOutPg.NSD_Out_BorderStyle.Style_None '無罫線
                                EnmLocal_LineStyle = NSDExcel.XlLineStyle.xlLineStyleNone
                                EnmLocal_LineThick = 0
                            Case NSDOutPg.NSD_Out_BorderStyle.Style_Line '実線
                                EnmLocal_LineStyle = NSDExcel.XlLineStyle.xlContinuous
                                EnmLocal_LineThick = NSDExcel.XlBorderWeight.xlThin
                                ' IntLocal_Color starts at 0 and is only ever set to RGB(0, 0, 0),
                                ' which is also 0, so every drawn edge uses color 0.
                                IntLocal_Color = RGB(0, 0, 0)
                            Case NSDOutPg.NSD_Out_BorderStyle.Style_HalfLine '点線
                                EnmLocal_LineStyle = NSDExcel.XlLineStyle.xlDot
                                EnmLocal_LineThick = NSDExcel.XlBorderWeight.xlThin
                        End Select

                        ' 罫線指定か.
                        If Not EnmLocal_LineStyle = NSDExcel.XlLineStyle.xlLineStyleNone Then '無罫出ない場合()
                            ' Edges mapped to no line are skipped rather than drawn, so whatever
                            ' border those edges already have is left as it is.
                            ClsRefExcel.Line(ObjRef_Sheet, EnmLocal_Columns + 1, IntLocal_Row + IntVal_StartLine, EnmLocal_Columns + 1, IntLocal_Row + IntVal_StartLine, ObjLocal_BorderNo, EnmLocal_LineStyle, EnmLocal_LineThick, IntLocal_Color)
                        End If
                    Next
                Next

            Next

            ' Returns True after the loops even when a stop ended them early.
            OutKeisen = True
        Catch ex As Exception

        Finally
            If Not ObjLocal_Border Is Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ObjLocal_Border)
            End If
            ObjLocal_Border = Nothing
        End Try
        ' ------------------------------------------------- End
    End Function


    ''' -------------------------------------------------------------------------
    ''' <summary>
    '''     装飾処理を行います。 </summary>
    ''' <param name="ClsRefExcel">
    '''     (NSDExcel/ByRef)NSDExcel. </param>
    ''' <param name="ObjRef_Sheet">
    '''     (Object/ByRef)ワークシートオブジェクト. </param>
    ''' <returns>
    '''     (Boolean)True:成功、False:失敗. </returns>
    Private Function OutOrning(ByRef ClsRefExcel As NSDExcel, _
                                  ByRef ObjRef_Sheet As Object) As Boolean
        ' --------------------------------------------- Proc
        OutOrning = False
        Dim ObjLocal_Use As Object = Nothing
        Try

            ' UsedRange spans the title row and every pasted row, so BorderAround frames the whole
            ' table.
            ObjLocal_Use = ObjRef_Sheet.UsedRange
            ObjLocal_Use.BorderAround(NSDExcel.XlLineStyle.xlContinuous, NSDExcel.XlBorderWeight.xlThin)

            ' 罫線を描画.
            With ObjRef_Sheet.Range(ClsRefExcel.A1CoordString(1, 1, ObjLocal_Use.Columns.Count, 2)).Borders(NSDExcel.XlBordersIndex.xlInsideHorizontal)
                ' The range covers columns 1 to the used column count over rows 1 and 2, so its
                ' only inside horizontal edge is the line between the title row and the first data
                ' row.
                .LineStyle = NSDExcel.XlLineStyle.xlContinuous       '実線
                .Weight = NSDExcel.XlBorderWeight.xlThin
            End With
            ' タイトルの背景色.
            ObjRef_Sheet.Range(ClsRefExcel.A1CoordString(1, 1, ObjLocal_Use.Columns.Count, 1)).Interior.Color = &HD9D9D9
            ' ヘッダー行.
            ObjRef_Sheet.PageSetup.PrintTitleRows = ObjRef_Sheet.Rows(1).Address

            ' Reached only when the frame, the divider, the title fill and row 1 as the repeated
            ' print title were all set.
            OutOrning = True
        Catch ex As Exception

        Finally
            ' The UsedRange COM reference is released here on success or failure; the sheet itself
            ' stays with the caller, which closes it.
            If Not ObjLocal_Use Is Nothing Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ObjLocal_Use)
            End If
            ObjLocal_Use = Nothing
        End Try
        ' ------------------------------------------------------- End
    End Function

    ''-----------------------------------------------------------------------------------------------
    '' 関数名        ：SetProgressBar
    '' 機能　　　　　：プログレスバー設定
    '' 返り値        ：無し
    '' 機能説明      ：
    '' 備考          ：
    ''-----------------------------------------------------------------------------------------------
    Private Overloads Sub SetProgressBar(ByVal IntVal_Value As Integer, Optional ByVal IntVal_Maximum As Integer = -1)

        Try

            ' -1, the default, means only move the bar to IntVal_Value. Any other maximum resets
            ' the bar to 0 over the range 0 to that maximum and ignores IntVal_Value. A value
            ' outside the current range throws and is swallowed.
            If IntVal_Maximum = -1 Then
                '指定なし
                PBar_Out.Value = IntVal_Value
            Else
                '指定あり
                With PBar_Out
                    .Value = 0
                    .Minimum = 0
                    .Maximum = IntVal_Maximum
                End With
            End If

            '画面書き換え

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub


#Region "NSDデータファイルイベント受信関数"
    '****************************************************************************************************
    '   検索一件毎判定イベント発生通知処理
    '****************************************************************************************************
    Private Sub SearchOneDataCheckEventHandler(ByRef sender As Object _
                                               , ByRef ObjRef_SearchOneDataCheckInfo As NSDDataFile.NSD_SEARCH_ONE_DATA_CHECK_INFO)
        ' DoEvents runs first so pending user input is handled before the stop flags below are
        ' read.
        Try

            '操作を有効にする

            System.Windows.Forms.Application.DoEvents()

            ' The prompt appears only while no stop has been confirmed and BlnCls_SearchStopCheck
            ' is set; the animation timer is paused while the dialog is open.
            If BlnCls_SearchStop = False Then
                '中止されていない場合
                If BlnCls_SearchStopCheck = True Then
                    '検索中止チェック中の場合

                    '操作を無効にする
                    Call SetWaiteAnimeStop(False)

                    ' Yes sets the data file's SearchStop, the form flag, and Bln_Stop on the info
                    ' passed ByRef by the raiser. No restarts the animation timer and clears the
                    ' check flag, so the question is not asked again until that flag is set again.
                    If NSDMsgBox("検索を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo _
                                    , , MessageBoxIcon.Question, MessageBoxDefaultButton.Button1 _
                                    , Me) = Windows.Forms.DialogResult.Yes Then
                        '中止でＯＫの場合
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                        '中止理由を設定
                        ObjRef_SearchOneDataCheckInfo.Bln_Stop = True
                    Else
                        '中止でない場合
                        '操作を有効にする
                        Call SetWaiteAnimeStop(True)
                        BlnCls_SearchStopCheck = False
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   検索一件毎処理中イベント発生通知処理
    '****************************************************************************************************
    Private Sub SearchGetOneDataEventHandler(ByRef sender As Object _
                                             , ByRef ObjRef_SearchKeyInfo As NSDDataFile.NSD_DATA_SearchKeyInfo)
        Try
            ' Uses the same confirmation as the per-record check handler, but without DoEvents,
            ' without the animation pause and without marking the passed key info.
            If BlnCls_SearchStop = False Then
                '中止されていない場合
                If BlnCls_SearchStopCheck = True Then
                    '検索中止チェック中の場合
                    If NSDMsgBox("検索を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo _
                                    , , MessageBoxIcon.Question, MessageBoxDefaultButton.Button1 _
                                    , Me) = Windows.Forms.DialogResult.Yes Then
                        '中止でＯＫの場合
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                    Else
                        '中止でない場合
                        BlnCls_SearchStopCheck = False
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Has the same body as SearchGetOneDataEventHandler, here for the customer search's per-record
    ''' event.
    ''' </summary>
    Private Sub SearchGetCustomerOneDataEventHandler(ByRef sender As Object _
                                             , ByRef ObjRef_SearchKeyInfo As NSDDataFile.NSD_DATA_SearchKeyInfo)
        Try
            If BlnCls_SearchStop = False Then
                '中止されていない場合
                If BlnCls_SearchStopCheck = True Then
                    '検索中止チェック中の場合
                    If NSDMsgBox("検索を中止します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo _
                                    , , MessageBoxIcon.Question, MessageBoxDefaultButton.Button1 _
                                    , Me) = Windows.Forms.DialogResult.Yes Then
                        '中止でＯＫの場合
                        ClsPub_DataFile.SearchStop = True
                        BlnCls_SearchStop = True
                    Else
                        '中止でない場合
                        BlnCls_SearchStopCheck = False
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

    '****************************************************************************************************
    '   ウェイトアニメーションをコントロール
    '****************************************************************************************************
    Private Sub SetWaiteAnime(ByVal BlnVal_OnOff As Boolean)

        Try

            ' One flag switches the control's enabled state, timer and visibility together.
            ' Refresh and DoEvents make the change appear before the caller continues.
            WA_01.Enabled = BlnVal_OnOff ' ウェイトアニメーション作動中
            WA_01.TimerEnabled = BlnVal_OnOff
            WA_01.Visible = BlnVal_OnOff
            WA_01.PaintEllipseStyle = WA_01.PaintEllipseStyle
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception

        End Try
    End Sub
    '****************************************************************************************************
    '   ウェイトアニメーションをストップ
    '****************************************************************************************************
    Private Sub SetWaiteAnimeStop(ByVal BlnVal_OnOff As Boolean)
        Try

            ' Only the timer is switched, so the control stays visible with its timer stopped
            ' while a dialog is open, and True restarts it.
            WA_01.TimerEnabled = BlnVal_OnOff
        Catch ex As Exception

        End Try

    End Sub

    '****************************************************************************************************
    '   出力ボタン押下
    '****************************************************************************************************
    Private Sub TSMI_Out_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles TSMI_PrintOut.Click


        ' The TSMI_PrintOut menu item shares the output path of Btn_PrintOut_Click_Sub; any
        ' exception from it is swallowed here.
        Try
            '出力（統一）
            Call Btn_PrintOut_Click_Sub()

        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   終了ボタン押下
    '****************************************************************************************************
    Private Sub TSMI_End_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles TSMI_End.Click

        Try
            '画面を閉じる
            Call PgEnd()

        Catch ex As Exception

        End Try
    End Sub

    '****************************************************************************************************
    '   画面終了処理
    '****************************************************************************************************
    Private Sub PgEnd()
        Try
            ' Me.Close raises the form's closing events; an exception from them is swallowed, so
            ' the menu command never fails visibly.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
