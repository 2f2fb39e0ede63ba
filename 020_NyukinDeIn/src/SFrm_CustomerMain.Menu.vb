' Handles the menu items and buttons of the customer main form and builds the per-table sub-forms
' and dialogs they open. Menu handlers mostly hand off to form methods such as WriteData,
' ClearData and PgEnd inside an empty Catch, so their failures stay silent. The two size menus
' share one pattern: read the program ini into ClsPub_PgInfo, change one setting, write it back,
' then apply it either live (input text size) or after a restart (display size).
' SetOtherFormInfo(True) fills Cls_OtherForm, which FromShow_Button_Click reads, so related-screen
' buttons do nothing until it has run. GetLastNo scans the data file for the highest number across
' three use kinds.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Nyukin_DeIn.Enum_Mdl_Common
Imports Nyukin_DeIn.Structure_Mdl_Common
Imports Nyukin_DeIn.Mdl_Common
Imports Nyukin_DeIn.Mdl_NSDSystemCommon
Imports Nyukin_DeIn.Mdl_Msg
Imports Nyukin_DeIn.Mdl_Function
Imports Nyukin_DeIn.Mdl_SystemMain
Imports Nyukin_DeIn.Mdl_NSDSystemCommonInformation
Imports NSDHelpNyukinDeIn
Imports NSDOpening

Partial Public Class SFrm_CustomerMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Last No取得関数
    ''' </summary>
    ''' <returns>Last No</returns>
    ''' <remarks>初期表示時のLast Noを取得する</remarks>
    Private Function GetLastNo() As Decimal
        ' Returned unchanged when nothing is found. An exception is passed to the caller.
        Dim Ret As Decimal = 0

        Try
            Dim TempUseKind As NSDDataFile.NSD_DATA_USE_KIND = Nothing
            Dim TempOrFlgCount As Integer = 0
            Dim LoopCnt1 As Integer = 0
            Dim LoopCnt2 As Integer = 0
            Dim LoopCnt3 As Integer = 0
            Dim TepNameInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Nothing
            Dim TempGetStyle() As NSDDataFile.NSD_SEARCH_GET_STYLE = Nothing
            Dim BlnRet_SearchKeyData As Boolean = False
            Dim TempWrite_SearchKeyInfo() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO = Nothing
            Dim TempArgumentInfo As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO = Nothing
            Dim CdlSearchKeyInfo() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
            Dim TempArgumentValue_Start As Integer = 0
            Dim TempPramArray() As Object = Nothing
            Dim TempStr_SearchKey() As String = Nothing
            Dim SearchKeyloopCnt1 As Integer = 0
            Dim SearchKeyloopCnt2 As Integer = 0
            Dim TempSearchLinkID() As Long = Nothing
            Dim TempClassObj As Object = Nothing
            Dim TempDataDimArray() As Object = Nothing   '取得データ値保存変数
            Dim strDate As String = Nothing

            ' Only search definition 0 is queried, and the number of field names in that
            ' definition sets how many key fields each search bound carries.
            TempOrFlgCount = 0
            LoopCnt2 = 0
            ' This Try wraps the whole loop, so an exception in one kind skips the kinds after it.
            ' It is passed to the caller, so no partial maximum is returned.
            Try
                TepNameInfo = Cls_FileInfo.SearchInfo(LoopCnt2)

                TempArgumentValue_Start = 0
                TempOrFlgCount = Cls_FileInfo.SearchInfo(LoopCnt2).FieldNames.Length
                ' Every key field is searched with the GET_LT style, one style entry per field
                ' name of the definition.
                ReDim TempGetStyle(TempOrFlgCount - 1)
                For LoopCnt3 = 0 To TempGetStyle.Length - 1
                    TempGetStyle(LoopCnt3) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT
                Next

                ' Each of the three use kinds (USE_OK, USE_STOP, USE_DELETE) is searched
                ' separately, and the results are merged by keeping the largest number.
                For LoopCnt1 = 0 To 2
                    Select Case LoopCnt1
                        Case 0
                            TempUseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                        Case 1
                            TempUseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                        Case 2
                            TempUseKind = NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE
                    End Select
                    ' Two key strings are built from the use kind, each left-padded with "0" to at
                    ' least two characters. Key 0 is the kind plus one and key 1 is the kind
                    ' itself, so key 0 is always one step above key 1.
                    ReDim TempStr_SearchKey(1)
                    TempStr_SearchKey(0) = Convert.ToString(TempUseKind + 1).PadLeft(2, "0"c)
                    TempStr_SearchKey(1) = Convert.ToString(TempUseKind).PadLeft(2, "0"c)

                    ' Two key-field sets are built. Set 0 carries key 0 and set 1 carries key 1.
                    ' Inside a set, every field name of the search definition gets a
                    ' single-element SearchData holding that same key string.
                    ReDim TempWrite_SearchKeyInfo(1)
                    For SearchKeyloopCnt1 = 0 To TempWrite_SearchKeyInfo.Length - 1
                        TempWrite_SearchKeyInfo(SearchKeyloopCnt1) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                        ReDim TempWrite_SearchKeyInfo(SearchKeyloopCnt1).Item(TempOrFlgCount - 1)
                        For SearchKeyloopCnt2 = 0 To TempOrFlgCount - 1
                            TempWrite_SearchKeyInfo(SearchKeyloopCnt1).Item(SearchKeyloopCnt2) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                            With TempWrite_SearchKeyInfo(SearchKeyloopCnt1).Item(SearchKeyloopCnt2)
                                .FieldName = Cls_FileInfo.SearchInfo(LoopCnt2).FieldNames(SearchKeyloopCnt2).Clone
                                .SearchData = New Object(0) {}
                                .SearchData(0) = TempStr_SearchKey(SearchKeyloopCnt1)
                            End With
                        Next SearchKeyloopCnt2
                    Next SearchKeyloopCnt1
                    ' The two sets are converted into search data and handed to GetArgumentInfo as
                    ' its two bound arguments for search definition 0, starting at argument
                    ' position 0.
                    ReDim TempPramArray(1)
                    TempPramArray(0) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, TempWrite_SearchKeyInfo(0))
                    TempPramArray(1) = ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, TempWrite_SearchKeyInfo(1))
                    TempArgumentInfo = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
                    TempArgumentInfo = ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, LoopCnt2, TempArgumentValue_Start, TempPramArray(0), TepNameInfo, TempPramArray(1), -1)

                    ' The counter is reset to 1 and passed into the search call. CdlSearchKeyInfo
                    ' is cleared first so that a hit left over from the previous use kind cannot
                    ' be read as a result for this one.
                    SearchKeyloopCnt1 = 1
                    CdlSearchKeyInfo = Nothing
                    BlnRet_SearchKeyData = ClsPub_DataFile.GetInputSearchKeyData(TempArgumentInfo, TempGetStyle, TepNameInfo, LoopCnt2, CdlSearchKeyInfo, SearchKeyloopCnt1, NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL, False)
                    If BlnRet_SearchKeyData Then
                        If CdlSearchKeyInfo IsNot Nothing Then
                            TempSearchLinkID = Nothing
                            TempClassObj = Nothing
                            ' Only the first entry returned by the search is read, using change
                            ' count slot 0. Values are taken only when the read reports True;
                            ' otherwise this use kind adds nothing to the maximum.
                            If ClsPub_DataFile.Read_DataFile(TempClassObj, Int32Cls_ChangeCount(0), Cls_FileInfo.FileNo, CdlSearchKeyInfo(0).Int64_RecodeNo, TempSearchLinkID) = True Then
                                'データ参照用の変数の各初期化
                                TempDataDimArray = Nothing
                                ' The search fields of the record are copied into
                                ' TempDataDimArray, and only its first element is used as the
                                ' number text.
                                ClsPub_DataFile.GetSearchKeyDataValue(TempClassObj, Cls_FileInfo.SearchInfo(LoopCnt2).FieldNames, TempDataDimArray)
                                strDate = CStr(TempDataDimArray(0))

                                '文字数による"."の挿入に対応する
                                If (ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo)) Then
                                    ' When the main table is flagged and the text is longer than
                                    ' the configured count, a "." is inserted at that position.
                                    ' Example: with a count of 4, "123456" becomes "1234.56" and
                                    ' compares as 1234.56. Text no longer than the count is left
                                    ' whole.
                                    If (strDate.Length > ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo)) Then
                                        strDate = strDate.Insert(ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), ".")
                                    End If
                                End If
                                ' Keeps the largest value found across the three use kinds. The
                                ' result is 0 when no kind has a matching record.
                                If Ret < Convert.ToDecimal(strDate) Then
                                    Ret = Convert.ToDecimal(strDate)
                                End If
                            End If
                        End If
                    End If
                Next LoopCnt1

            Catch ex As Exception
                Throw
            End Try

        Catch ex As Exception
            Throw
        End Try

        Return Ret

    End Function

    ''' <summary>
    ''' 一覧画面表示ボタンクリック時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_HelpList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_HelpList.Click
        ' Any exception from the list screen is swallowed here, so a failure leaves the current
        ' display unchanged with no message.
        Try
            Btn_HelpList_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 一覧画面を表示し、選択されたデータを表示する処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_HelpList_Click_Sub()
        Try
            ' The list form is set up with the file info, search definition number and font rate
            ' before ShowDialog. Using disposes it once its results have been copied out.
            Using FrmLocal_HelpList As New SFrm_HelpList
                With FrmLocal_HelpList
                    .Title = StrCls_MyTableListName & "一覧"
                    .FileInfo = Cls_FileInfo
                    .SearchInfoNo = IntCls_SearchInfoNo

                    .UseKind = True

                    .FontSizeRate = SngCls_FontRate
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' A copy of the selected key list is kept, so the form's own list is
                        ' independent of the disposed dialog's array.
                        Cls_SearchKeyList = (.SearchKeyList).Clone
                        With NUD_DispData
                            SetLbl_MaxDataCount(Cls_SearchKeyList.Length)
                            ' Setting a NumericUpDown to the value it already holds raises no
                            ' ValueChanged event. When it is already 1, the first record is
                            ' therefore displayed directly instead of through the value change.
                            If .Value = 1 Then
                                '表示データ№が(1)の場合は念のため再表示
                                Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_First, 0)
                            Else
                                '1にすると表示されるので
                                .Value = 1
                            End If

                            ' With exactly one hit, focus moves to the first text box of the main
                            ' table. Both null checks guard against a table or text box that has
                            ' not been built.
                            If Cls_SearchKeyList.Length = 1 Then
                                'データが1件の場合はフォーカスをセット
                                If Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo) IsNot Nothing AndAlso _
                                    Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_TextBox(0).SetTextBox IsNot Nothing Then
                                    Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_TextBox(0).SetTextBox.Focus()
                                End If
                            End If

                        End With
                    End If
                End With
            End Using

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 関連画面表示ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 伝票入力画面・確認画面に遷移する場合を考慮する
    ''' </remarks>
    Private Sub FromShow_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The button's Tag must hold an NSD_PG_WriteButtonInfo. Any other Tag type throws an
            ' invalid cast, which the empty Catch swallows.
            Dim BtnMe As Button = CType(sender, Button)
            Dim TempTableNo As NSDSystemTable.TableNo = Nothing
            If BtnMe.Tag IsNot Nothing Then
                TempTableNo = CType(BtnMe.Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Int_TableNo
                ' VB Select Case never falls through, so the empty branches for Tbl_ServerKanri,
                ' Tbl_ClientKanri and Tbl_UriageDenpyou make those buttons do nothing.
                Select Case TempTableNo
                    Case NSDSystemTable.TableNo.Tbl_ServerKanri
                    Case NSDSystemTable.TableNo.Tbl_ClientKanri
                    Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                        ' The receive form is the instance prebuilt by SetOtherFormInfo(True). If
                        ' that slot or its form is Nothing, the click is ignored.
                        If Cls_OtherForm(TempTableNo) IsNot Nothing AndAlso _
                            Cls_OtherForm(TempTableNo).Cls_Form IsNot Nothing Then

                            With CType(Cls_OtherForm(TempTableNo).Cls_Form, SFrm_ReceiveMain)
                                .CallOtherIn = True

                                ' The record ID of the first read record is passed on, so the
                                ' receive form opens for the customer currently displayed.
                                .CustomerRecodeNo = Int64Cls_ReadDataID(0)

                                .ShowDialog(Me)
                                ' After the modal form closes, focus returns to the text box tied
                                ' to the clicked button.
                                CType(CType(sender, Windows.Forms.Button).Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()
                            End With
                        End If
                    Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                    Case NSDSystemTable.TableNo.Tbl_KaguEigyousyo
                        ' A new local dialog is shown each time. It is not the
                        ' Cls_KaguEigyousyoList instance wired up in SetOtherFormInfo, and its OK
                        ' result is not acted on here.
                        Using KaguEigyousyoList As New Dialog_KaguEigyousyoList
                            With KaguEigyousyoList
                                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                                End If
                            End With
                        End Using
                    Case NSDSystemTable.TableNo.Tbl_CustomerGroup
                        Using CustomerGroupList As New Dialog_GroupInfo
                            With CustomerGroupList
                                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                                End If
                            End With
                        End Using

                    ' Every other table opens its prebuilt SFrm_WriteMain, started at the table
                    ' number stored in its slot.
                    Case Else
                        If Cls_OtherForm(TempTableNo) IsNot Nothing AndAlso _
                            Cls_OtherForm(TempTableNo).Cls_Form IsNot Nothing Then
                            With CType(Cls_OtherForm(TempTableNo).Cls_Form, SFrm_WriteMain)
                                .CallDenpyouIn = True
                                .StartTableNo = Cls_OtherForm(TempTableNo).Int_Form_TableNo

                                .ShowDialog(Me)

                                CType(CType(sender, Windows.Forms.Button).Tag, NSD_PG_CtrlInfo.NSD_PG_WriteButtonInfo).Cls_TextBox.SetTextBox.Focus()
                            End With
                        End If
                End Select
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' データ登録処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Write.Click
        Try

            ' An exception from WriteData ends in the empty Catch, so the user sees no error from
            ' this path.
            WriteData()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' クリア処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_New.Click
        Try

            ' ClearData is called with True. Any exception it raises is swallowed in the same way.
            ClearData(True)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 入力終了処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_End.Click
        Try

            ' If PgEnd throws, the exception is swallowed and the form stays open.
            PgEnd()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 表示メニュー選択時処理（各メニューのチェック状態を更新）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Visible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Visible.Click
        Try

            ' The check marks are recomputed from ClsPub_PgInfo each time the menu is clicked, so
            ' they always reflect the saved settings.
            SetChecked_TSMI_Visible_Info()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 各メニューのチェック状態をセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetChecked_TSMI_Visible_Info()
        Try
            Dim Arry_Bln As Boolean()
            Dim TempStyle As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE
            Dim InputTextStyle As NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE
            Dim LoopCnt As Integer = 0
            Dim LoopCnt2 As Integer = 0

            ' The display style decides which of the three size items is checked. A style matching
            ' none of the three cases leaves all three unchecked.
            TempStyle = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize
            ReDim Arry_Bln(3)
            For LoopCnt = 0 To Arry_Bln.Length - 1
                Arry_Bln(LoopCnt) = False
            Next

            Select Case TempStyle
                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_NORMAL
                    Arry_Bln(0) = True
                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_MIDDLE
                    Arry_Bln(1) = True
                Case NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE.STATE_LARGE
                    Arry_Bln(2) = True
            End Select
            TSMI_Size_Normal.Checked = Arry_Bln(0)
            TSMI_Size_Middle.Checked = Arry_Bln(1)
            TSMI_Size_Large.Checked = Arry_Bln(2)

            InputTextStyle = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize

            ReDim Arry_Bln(5)
            For LoopCnt2 = 0 To Arry_Bln.Length - 1
                Arry_Bln(LoopCnt2) = False
            Next

            ' The first item is labelled as the standard size. The other five show the point size
            ' that GetTextFontSize gives for the current display style and each size level; for
            ' example, a returned 12 gives the label "12Point".
            TSMI_InputTxtSize_01.Text = "標準"
            TSMI_InputTxtSize_02.Text = GetTextFontSize(TempStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01).ToString & "Point"
            TSMI_InputTxtSize_03.Text = GetTextFontSize(TempStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02).ToString & "Point"
            TSMI_InputTxtSize_04.Text = GetTextFontSize(TempStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03).ToString & "Point"
            TSMI_InputTxtSize_05.Text = GetTextFontSize(TempStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04).ToString & "Point"
            TSMI_InputTxtSize_06.Text = GetTextFontSize(TempStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05).ToString & "Point"

            ' Each flag is true only when the saved input size equals that item's size, so at most
            ' one of the six items ends up checked.
            Arry_Bln(0) = InputTextStyle = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
            Arry_Bln(1) = InputTextStyle = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
            Arry_Bln(2) = InputTextStyle = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
            Arry_Bln(3) = InputTextStyle = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
            Arry_Bln(4) = InputTextStyle = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
            Arry_Bln(5) = InputTextStyle = NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05

            TSMI_InputTxtSize_01.Checked = Arry_Bln(0)
            TSMI_InputTxtSize_02.Checked = Arry_Bln(1)
            TSMI_InputTxtSize_03.Checked = Arry_Bln(2)
            TSMI_InputTxtSize_04.Checked = Arry_Bln(3)
            TSMI_InputTxtSize_05.Checked = Arry_Bln(4)
            TSMI_InputTxtSize_06.Checked = Arry_Bln(5)


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 表示項目サイズ変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_InputTxtSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_InputTxtSize_01.Click, _
    TSMI_InputTxtSize_02.Click, TSMI_InputTxtSize_03.Click, TSMI_InputTxtSize_04.Click, TSMI_InputTxtSize_05.Click, TSMI_InputTxtSize_06.Click

        Try

            ' The ini is read again before the change so that all other settings on disk are kept
            ' when the file is written back. The clicked item's Tag must hold an
            ' NSD_TEXT_INPUT_TEXT_SIZE value.
            ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize = CType(CType(sender, ToolStripMenuItem).Tag, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE)
            WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

            ' Unlike the display size, the input text size is applied at once, with no restart.
            ChangeDispFontSize()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ChangeDispFontSize()
        Try
            Dim InputFontSize As Single
            Dim loopcnt As Integer = 0

            ' The font size is requested with -1 and SIZE_NONE instead of explicit values. The
            ' returned size is then applied to every box below.
            InputFontSize = GetTextFontSize(CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NONE)
            If Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo) IsNot Nothing Then
                For loopcnt = 0 To Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_TextBox.Length - 1
                    ' Each main-table text box gets a new Font in its current family at the new
                    ' size, and records the saved size level.
                    With Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_TextBox(loopcnt)
                        .SetInputFont = New Font(.SetTextBox.Font.FontFamily, InputFontSize)
                        .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                    End With
                Next
            End If

            ' Search text boxes get the same font and size level. If Cls_SearchTextBox is Nothing,
            ' the loop throws and the empty Catch swallows it.
            For loopcnt = 0 To Cls_SearchTextBox.Length - 1
                With Cls_SearchTextBox(loopcnt)
                    .SetInputFont = New Font(.SetTextBox.Font.FontFamily, InputFontSize)
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                End With
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 表示色の変更処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_DispColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_DispColor.Click
        Try
            Using ColorDlg As New Dialog_Color
                With ColorDlg
                    ' The colour dialog's result is not read here.
                    .ShowDialog(Me)
                End With
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 表示サイズの変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Size_Normal.Click, TSMI_Size_Middle.Click, TSMI_Size_Large.Click

        Try
            Dim TempResultVal_MsgBox As DialogResult = Nothing

            ' Two confirmations follow. The first saves the new size to the ini. The second
            ' decides whether to restart now; declining it keeps the saved size for the next
            ' start.
            TempResultVal_MsgBox = NSDMsgBox("画面サイズを変更する場合は、プログラムの再起動が必要になります。" & vbCrLf & "画面サイズを変更します。よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me)
            If TempResultVal_MsgBox = Windows.Forms.DialogResult.Yes Then
                'サイズを変換する
                ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)
                ' The clicked item's Tag must hold an NSD_CONTROL_STATE_STYLE value. The ini is
                ' re-read first so that other settings are preserved.
                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize = CType(CType(sender, ToolStripMenuItem).Tag, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE)
                WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName, True)

                'プログラムを再起動
                TempResultVal_MsgBox = NSDMsgBox("プログラムを再起動します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me)
                If TempResultVal_MsgBox = Windows.Forms.DialogResult.Yes Then
                    ' The flag is set before Application.Restart, which closes the open forms and
                    ' starts a new instance of the program.
                    BlnCls_Restart = True
                    Application.Restart()
                End If
            End If

        Catch ex As Exception
            ' Unlike the other handlers, this one shows the exception message to the user.
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub

    Private Sub TSMI_ChangeNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_ChangeNo.Click
        Try

            Using ChangeNoDialog As New Dialog_ChangeNo
                With ChangeNoDialog
                    ' The dialog title is the menu text cut before its accelerator part. For
                    ' example, "Change(&C)" becomes "Change". When there is no "(&", the first "("
                    ' is used, and with neither the whole text is kept.
                    Dim TempMenuText As String = TSMI_ChangeNo.Text
                    Dim TempStartIndex As Integer = TempMenuText.IndexOf("(&")
                    If TempStartIndex = -1 Then
                        TempStartIndex = TempMenuText.IndexOf("(")
                    End If
                    If TempStartIndex <> -1 Then
                        TempMenuText = TempMenuText.Substring(0, TempStartIndex)
                    End If

                    .TitleName = TempMenuText
                    ' The whole read-ID array and the main table number are handed to the dialog.
                    .RecodeNoS = Int64Cls_ReadDataID
                    .TableNo = IntCls_MainTableNo

                    Dim DataReadWriteInfo As New NSD_PG_DataReadWriteInfo
                    ' Init_DataReadWriteInfo fills the table file list and link information that
                    ' the dialog needs to change IDs across linked tables.
                    Init_DataReadWriteInfo(DataReadWriteInfo, Nothing)
                    .FileNoS = DataReadWriteInfo.Int_TableFileNoList
                    .LinkIDInfo = DataReadWriteInfo.Int_LinkDataInfo

                    .FileInfo = Cls_FileInfo
                    .ChangeDataStyle = Dialog_ChangeNo.NSD_ChangeDataStyle.Style_AnyTableLinkDataID
                    If (.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
                        ' After OK, the record under the first read ID is read and displayed again
                        ' so the screen shows the changed data.
                        Call DataReadAndDisp(Int64Cls_ReadDataID(0))
                    End If
                End With
            End Using
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' ヘルプを表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_HELP_Contents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Contents.Click

        Try

            ' Process.Start opens the stored address with the system's default handler. A failure
            ' to launch is swallowed.
            System.Diagnostics.Process.Start(StrCls_Help_Url)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ご説明を表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_Used_Move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Used_Move.Click
        Try

            ' This uses the same launch pattern as the help contents item, with its own stored
            ' address.
            System.Diagnostics.Process.Start(StrCls_Used_Move_Url)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ホームページを表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_HELP_HP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_HP.Click
        Try

            ' Opens the stored web address. Errors are swallowed.
            System.Diagnostics.Process.Start(StrPub_NSD_WebAddress)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' バージョン情報を表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TSMI_HELP_Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_HELP_Version.Click
        Try

            ' The version form is modal and is disposed when it closes.
            Using VersionInfo As New SFrm_About
                VersionInfo.ShowDialog(Me)
            End Using

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Memo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Memo.Click
        Try

            Using FrmMemo As New Dialog_Memo
                ' The memo text box is found in the main table's control list by its special
                ' index, and it must be an NSDTextBox for the cast to succeed.
                Dim TempTextbox As NSDTextBox = CType(Cls_MainCtrlInfo.Cls_OneTableInfo(IntPrv_MainCtrlInfoNo).Cls_CtrlList(Cls_SpeciallyIndexInfo.IntCls_TextIndex_Memo), NSDTextBox)
                With FrmMemo
                    .MemoText = TempTextbox.SetTextBox.Text
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' After OK, the edited text is written back and the lost-focus processing
                        ' runs, so the memo is handled as if the user had typed it and left the
                        ' box.
                        TempTextbox.SetTextBox.Text = .MemoText
                        Call TextBox_LostFocus_Sub(TempTextbox)
                    End If
                End With
            End Using

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetEnabled_WriteButton(ByVal BlnVal_Enabled As Boolean)
        Try

            ' The write menu item and the write key's entry in Cls_KeyInfo are kept in step, so
            ' the shortcut key and the menu are enabled together.
            TSMI_Write.Enabled = BlnVal_Enabled
            If Cls_KeyInfo IsNot Nothing Then
                ' The key table is indexed by the write key number from the system key settings.
                ' It is skipped while Cls_KeyInfo is Nothing.
                Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write) = BlnVal_Enabled
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetOtherFormInfo(ByVal BlnVal_Set As Boolean)
        Try
            Dim loopcnt As Integer = 0

            ' False releases everything built by the True branch: every sub-form is disposed, and
            ' each dialog is unhooked before disposal.
            If BlnVal_Set = False Then
                '解放
                If Cls_OtherForm IsNot Nothing Then
                    For loopcnt = 0 To Cls_OtherForm.Length - 1
                        If Cls_OtherForm(loopcnt) Is Nothing Then
                            Continue For
                        End If
                        If Cls_OtherForm(loopcnt).Cls_Form IsNot Nothing Then
                            ' Each sub-form is disposed and its slot set to Nothing, so later
                            ' button clicks find no form and do nothing.
                            Cls_OtherForm(loopcnt).Cls_Form.Dispose()
                            Cls_OtherForm(loopcnt).Cls_Form = Nothing
                        End If
                        Cls_OtherForm(loopcnt) = Nothing
                    Next
                    Cls_OtherForm = Nothing
                End If

                If Cls_KaguEigyousyoList IsNot Nothing Then
                    ' The handler is removed before Dispose so that the disposed dialog keeps no
                    ' reference back to this form.
                    RemoveHandler Cls_KaguEigyousyoList.KaguEigyousyoListResult, AddressOf Event_KaguEigyousyoListResult
                    Cls_KaguEigyousyoList.Dispose()
                    Cls_KaguEigyousyoList = Nothing
                End If

                If Cls_CustomerGroupList IsNot Nothing Then
                    RemoveHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                    Cls_CustomerGroupList.Dispose()
                    Cls_CustomerGroupList = Nothing
                End If

            ElseIf BlnVal_Set = True Then
                '読込
                Dim tableNoLoopCnt As NSDSystemTable.TableNo = Nothing

                ' The array has one slot per table number up to MaxIndex, so it can be indexed
                ' directly by table number.
                ReDim Cls_OtherForm(NSDSystemTable.TableNo.MaxIndex)
                For tableNoLoopCnt = NSDSystemTable.TableNo.Tbl_ServerKanri To NSDSystemTable.TableNo.MaxIndex
                    ' Tbl_ServerKanri, Tbl_ClientKanri and Tbl_UriageDenpyou get no slot object
                    ' and stay Nothing.
                    Select Case tableNoLoopCnt
                        Case NSDSystemTable.TableNo.Tbl_ServerKanri
                        Case NSDSystemTable.TableNo.Tbl_ClientKanri
                        Case NSDSystemTable.TableNo.Tbl_UriageDenpyou
                        Case Else
                            Cls_OtherForm(tableNoLoopCnt) = New NSD_PG_CtrlInfo.NSD_PG_OtherFormInfo
                            With Cls_OtherForm(tableNoLoopCnt)
                                .Int_Form_TableNo = tableNoLoopCnt

                                Select Case tableNoLoopCnt
                                    ' Tbl_OtodokeInfo gets a receive form, and every other table
                                    ' gets a write form. The casts in FromShow_Button_Click rely
                                    ' on this pairing.
                                    Case NSDSystemTable.TableNo.Tbl_OtodokeInfo
                                        .Cls_Form = New SFrm_ReceiveMain
                                    Case Else
                                        .Cls_Form = New SFrm_WriteMain
                                End Select

                            End With
                    End Select
                Next

                ' The dialog is created only when missing, and it is handed the shared
                ' Cls_Now_ReadKaguTableInfo object, which is also created on first use.
                If Cls_KaguEigyousyoList Is Nothing Then
                    Cls_KaguEigyousyoList = New Dialog_KaguEigyousyoList
                End If
                AddHandler Cls_KaguEigyousyoList.KaguEigyousyoListResult, AddressOf Event_KaguEigyousyoListResult
                If Cls_Now_ReadKaguTableInfo Is Nothing Then
                    Cls_Now_ReadKaguTableInfo = New Dialog_KaguEigyousyoList.NSD_Customer_Kagu_EigyousyoInfo
                End If
                Cls_KaguEigyousyoList.KaguInfo = Cls_Now_ReadKaguTableInfo

                ' The group dialog's result handler is attached only when the dialog is first
                ' created.
                If Cls_CustomerGroupList Is Nothing Then
                    Cls_CustomerGroupList = New Dialog_GroupInfo
                    AddHandler Cls_CustomerGroupList.CustomerGroupListResult, AddressOf Event_CustomerGroupListResult
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
