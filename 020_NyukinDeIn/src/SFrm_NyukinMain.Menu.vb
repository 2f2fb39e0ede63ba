' Menu handlers and helpers for the payment-entry form. They cover data-file searches that find
' one record matching a code or the largest existing code, and menu actions that write, clear,
' delete or close. They also handle display-size and input-font settings saved to the program ini
' files, shell links, the write lock derived from billing-closure state, and restoring the saved
' window bounds. Both searches follow the same sequence on Mdl_Common.ClsPub_DataFile: build
' per-field styles and key values from Cls_FileInfo.SearchInfo(0), convert them with
' SetDataClassSearchKeyData, wrap them with GetArgumentInfo, then call GetInputSearchKeyData.
' BlnCls_EditLock, set by SetEditStyle, overrides any enable request made through
' SetEnabled_WriteButton.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports NSD_Common.ClsSystemMain
Imports NSD_Common.Mdl_NSDSystemCommon
Imports NSDDataFile.NSD_DataFileInfo
Imports NSD_Common.SFrm_CreateUUDDInfo
Imports NSD_Common.ClsListControlBase
Imports SyneLin
Imports System.Threading


Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------
    'コントロールされているデータリストで"検索文字列一致"データの検索を行いレコードNoを返す
    'StrVal_Data：検索文字列
    '------------------------------------------------------------------------------------------
    Private Function GetSearchOneDataNo(ByVal StrVal_Data As String) As Boolean
        ' Stays False unless the search succeeds and yields at least one key. On success the match
        ' is left in the form field Cls_SearchKey for the caller to read; the function itself
        ' returns only the success flag. Any exception also leaves the result False.
        Dim BlnRtn As Boolean = False
        Try
            Dim I As Integer
            Dim GetArgument As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
            Dim GetSearchKey_Field As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            Dim GetSearchKey As NSDDataFile.NSD_DATA_SearchKeyInfo()
            Dim Int_SearchData As Integer = 0
            Dim Get_Ary_StyleKind As NSDDataFile.NSD_SEARCH_GET_STYLE()
            Dim Get_StyleKind As NSDDataFile.NSD_DATA_USE_KIND
            Dim Get_SetData As Object
            Dim Convert_UsedKind As String
            Dim Datafile_Count As Integer
            Dim GetSearchClumn As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO

            Int_SearchData = 0
            Datafile_Count = 0

            ' Only the first search definition (index 0) of Cls_FileInfo is used. Its field-name
            ' count decides how many style entries and key fields are built, so a definition with
            ' three fields gives arrays of length three.
            GetSearchClumn = Cls_FileInfo.SearchInfo(Datafile_Count)
            Int_SearchData = Cls_FileInfo.SearchInfo(Datafile_Count).FieldNames.Length

            '検索関数に渡す配列（スタイル）を作る
            ReDim Get_Ary_StyleKind(Int_SearchData - 1)

            ' Every field is compared with GET_EQUAL, so only a record whose key exactly matches
            ' the composed value is found.
            For I = 0 To Get_Ary_StyleKind.Length - 1
                Get_Ary_StyleKind(I) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_EQUAL    ' [=処理]
            Next


            '↓↓1.17.1.2↓↓
            '削除を除外する（使用区分=0）
            Get_StyleKind = NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN
            ' The use-kind value is turned into text and left-padded with zeros to at least two
            ' characters. This prefix goes in front of the caller's search string in every key
            ' field below.
            Convert_UsedKind = Convert.ToString(Get_StyleKind).PadLeft(2, "0"c)
            '↑↑1.17.1.2↑↑


            GetSearchKey_Field = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO       ' 構造体配列を用意する
            ' One key entry is made per search field, and each gets the same value. With two
            ' fields and input "123", both fields search for the padded use-kind prefix followed
            ' by "123".
            ReDim GetSearchKey_Field.Item(Int_SearchData - 1)

            For I = 0 To Int_SearchData - 1
                GetSearchKey_Field.Item(I) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                With GetSearchKey_Field.Item(I)
                    .FieldName = CType(Cls_FileInfo.SearchInfo(Datafile_Count).FieldNames(I).Clone, String)
                    ReDim .SearchData(0)    '検索値をセットする
                    .SearchData(0) = Convert_UsedKind & StrVal_Data
                End With
            Next


            ' 検索データをセットしている構造体をデータクラスへ渡す
            Get_SetData = Mdl_Common.ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, GetSearchKey_Field)

            GetArgument = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
            GetArgument = Mdl_Common.ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, Datafile_Count, 0, Get_SetData, GetSearchClumn)


            ' The request asks for page 1 with the STYLE_SMALL collation and the bottom flag off.
            ' GetSearchKey is reset to Nothing first, so a result left from earlier is never taken
            ' as a match.
            Dim Page As Integer = 1
            GetSearchKey = Nothing
            Dim BlnVal_Bottom As Boolean = False
            Dim Cal_Collate As NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL = NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL   '★1.17.5.0.0

            If Mdl_Common.ClsPub_DataFile.GetInputSearchKeyData(GetArgument, Get_Ary_StyleKind, GetSearchClumn, Datafile_Count, GetSearchKey, Page, Cal_Collate, BlnVal_Bottom) = True Then
                If GetSearchKey IsNot Nothing Then
                    Cls_SearchKey = Nothing
                    ' Only the first returned key is kept, even when several records match.
                    Cls_SearchKey = GetSearchKey(0)

                    BlnRtn = True
                End If
            End If

        Catch ex As Exception

        End Try

        Return BlnRtn
    End Function


    '---------------------------------------------------------------------------------------------------
    '最終のコードを取得
    '---------------------------------------------------------------------------------------------------
    Private Function GetLastNo() As Decimal
        ' Returns the largest code found across the three use kinds, or 0 when none is found.
        ' Deleted records are searched too, so their codes also count toward the maximum.
        Dim Rtn As Decimal = 0
        Try
            Dim A As Integer
            Dim B As Integer
            Dim I As Integer
            Dim Results As Boolean
            Dim GetArgument As NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
            Dim GetSearchKey_Field() As NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
            Dim GetSearchKey As NSDDataFile.NSD_DATA_SearchKeyInfo()
            Dim Int_SearchData As Integer = 0
            Dim Get_Ary_StyleKind As NSDDataFile.NSD_SEARCH_GET_STYLE()
            Dim W_SearchData() As String
            Dim Get_SetData() As Object
            Dim W_Get_StyleKind As NSDDataFile.NSD_DATA_USE_KIND
            Dim Datafile_Count As Integer
            Dim GetSearchClumn As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO

            Dim objRecord As Object
            Dim Ary_Object As Object()
            Dim strValue As String

            Int_SearchData = 0
            Datafile_Count = 0

            Try

                GetSearchClumn = Cls_FileInfo.SearchInfo(Datafile_Count)
                Int_SearchData = Cls_FileInfo.SearchInfo(Datafile_Count).FieldNames.Length

                '検索関数に渡す配列（スタイル）を作る
                ReDim Get_Ary_StyleKind(Int_SearchData - 1)

                For I = 0 To Get_Ary_StyleKind.Length - 1
                    ' Every field uses GET_LT, a less-than style search, bounded by the two key
                    ' sets built below for each use kind.
                    Get_Ary_StyleKind(I) = NSDDataFile.NSD_SEARCH_GET_STYLE.GET_LT    ' [<=処理]
                Next


                ' The same bounded search runs once per use kind (in use, stopped, deleted), and
                ' the largest code of the three is kept. The key values here are only the use-kind
                ' prefix, so each pass looks within one kind.
                For A = 0 To 2
                    Select Case A
                        Case 0
                            W_Get_StyleKind = NSDDataFile.NSD_DATA_USE_KIND.USE_OK
                        Case 1
                            W_Get_StyleKind = NSDDataFile.NSD_DATA_USE_KIND.USE_STOP
                        Case 2
                            W_Get_StyleKind = NSDDataFile.NSD_DATA_USE_KIND.USE_DELETE
                    End Select

                    ReDim W_SearchData(1) '削除含める

                    ' Key 0 is the text of the kind's integer value plus one, padded to two
                    ' digits. For example, a kind whose integer value is 1 gives "02". Key 1 is
                    ' the text of the kind itself, padded the same way.
                    W_SearchData(0) = Convert.ToString(CInt(W_Get_StyleKind) + 1).PadLeft(2, "0"c)
                    W_SearchData(1) = Convert.ToString(W_Get_StyleKind).PadLeft(2, "0"c)


                    ' Two key-field sets are built, one per bound value. Each set copies every
                    ' search field name and puts the same bound in every field.
                    ReDim GetSearchKey_Field(1)     ' 構造体配列を用意する

                    For I = 0 To GetSearchKey_Field.Length - 1
                        GetSearchKey_Field(I) = New NSDDataFile.NSD_SEARCH_KEY_FIELDS_INFO
                        ReDim GetSearchKey_Field(I).Item(Int_SearchData - 1)

                        ' 検索データ名と検索値の入っている構造体
                        With GetSearchKey_Field(I)
                            For B = 0 To Int_SearchData - 1
                                .Item(B) = New NSDDataFile.NSD_SEARCH_KEY_FIELD_INFO
                                With .Item(B)
                                    .FieldName = CType(Cls_FileInfo.SearchInfo(Datafile_Count).FieldNames(B).Clone, String)

                                    '検索値をセットする
                                    ReDim .SearchData(0)
                                    .SearchData(0) = W_SearchData(I)
                                End With
                            Next
                        End With
                    Next

                    ReDim Get_SetData(1)

                    ' 検索データをセットしている構造体をデータクラスへ渡す
                    Get_SetData(0) = CType(Mdl_Common.ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, GetSearchKey_Field(0)), Object)
                    Get_SetData(1) = CType(Mdl_Common.ClsPub_DataFile.SetDataClassSearchKeyData(Cls_FileInfo, GetSearchKey_Field(1)), Object)

                    GetArgument = New NSDDataFile.NSD_SEARCH_ARGUMENT_INFO
                    ' This overload receives both converted key sets: the first as the main search
                    ' data and the second as the extra argument.
                    GetArgument = Mdl_Common.ClsPub_DataFile.GetArgumentInfo(Cls_FileInfo, Datafile_Count, 0, Get_SetData(0), GetSearchClumn, Get_SetData(1))


                    Dim Page As Integer = 1
                    GetSearchKey = Nothing
                    Dim BlnVal_Bottom As Boolean = False
                    Dim Cal_Collate As NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL = NSDDataFile.NSD_SEARCH_GET_STYLE_LARGE_SAMLL.STYLE_SMALL   '★1.17.5.0.0
                    Results = Mdl_Common.ClsPub_DataFile.GetInputSearchKeyData(GetArgument, Get_Ary_StyleKind, GetSearchClumn, Datafile_Count, GetSearchKey, Page, Cal_Collate, BlnVal_Bottom)

                    If Results = True Then
                        If GetSearchKey IsNot Nothing Then
                            objRecord = Nothing

                            ' The record found by the first returned key is read back from the
                            ' data file by its record number, so its actual field values can be
                            ' taken.
                            If Mdl_Common.ClsPub_DataFile.Read_DataFile(objRecord, Int32Cls_ChangeCount, _
                                                                        Cls_FileInfo.FileNo, GetSearchKey(0).Int64_RecodeNo) Then
                                Ary_Object = Nothing
                                ' The record's search-field values are extracted in FieldNames
                                ' order, and the first value is used as the code text.
                                Mdl_Common.ClsPub_DataFile.GetSearchKeyDataValue(objRecord, Cls_FileInfo.SearchInfo(Datafile_Count).FieldNames, Ary_Object)
                                strValue = CType(Ary_Object(0), String)

                                ' When the master table for IntCls_MainTableNo has a count-number
                                ' position set, a decimal point is inserted at that position. With
                                ' position 4, "123456" becomes "1234.56". Text no longer than the
                                ' position is left unchanged.
                                If Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Bln_MasterTable_MasterCountNo(IntCls_MainTableNo) Then
                                    If strValue.Length > Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo) Then
                                        strValue = strValue.Insert(Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Int_MasterTable_MasterCountNo(IntCls_MainTableNo), ".")
                                    End If
                                End If

                                ' If Convert.ToDecimal fails on non-numeric text, the inner Catch
                                ' ends the whole loop. The maximum found so far is then returned,
                                ' and the remaining use kinds are not searched.
                                If Rtn < Convert.ToDecimal(strValue) Then
                                    Rtn = Convert.ToDecimal(strValue)
                                End If
                            End If
                        End If
                    End If
                Next

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        Return Rtn
    End Function


    '件数の変更
    Private Sub SetLbl_MaxDataCount(ByVal Int64_Count As Long)
        Try
            ' The up-down control's maximum follows the record count, so the record number shown
            ' cannot go past the last record. The label shows the count with thousands separators:
            ' 12345 becomes "/12,345".
            NUD_DispData.Maximum = Int64_Count
            Lbl_MaxDataCount.Text = "/" & Int64_Count.ToString("#,0")
        Catch ex As Exception

        End Try
    End Sub

    '---------------------------------------------------------------------------------------------------
    'ツールメニュー
    '---------------------------------------------------------------------------------------------------
    '登録
    Private Sub TSMI_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Write.Click
        Try
            WriteData()
        Catch ex As Exception

        End Try
    End Sub

    '新規
    Private Sub TSMI_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_New.Click
        Try
            ' The flag is set before Btn_New_Click_Sub runs, so it is already True while the
            ' new-entry routine executes.
            BlnCls_SearchKeyListClear = True
            Btn_New_Click_Sub(True, True)
        Catch ex As Exception

        End Try
    End Sub

    '消去
    Private Sub TSMI_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Delete.Click
        Try
            ' Deletion uses the same function-key path as the keyboard. SendKeys queues the key
            ' named by Cls_FKey.Int_Key_Delete, and the form's key handling then performs the
            ' delete.
            If IntCls64_ReadDataID <> 0 Then '元のデータが無ければなにもしない
                SendKeys.Send("{" & Cls_FKey.Int_Key_Delete.ToString & "}")
            End If
        Catch ex As Exception

        End Try
    End Sub


    '終了
    Private Sub TSMI_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_End.Click
        Try
            PgEnd()
        Catch ex As Exception

        End Try
    End Sub

    '終了
    Private Sub PgEnd()
        Try
            ' Closing through Me.Close lets the form's closing events run, just as when the window
            ' is closed directly.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    '表示データ
    Private Sub TSMI_Visible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Visible.Click
        Try
            SetChecked_TSMI_Visible_Info()
        Catch ex As Exception

        End Try
    End Sub

    '表示データの設定を画面に反映
    Private Sub SetChecked_TSMI_Visible_Info()
        Try
            Dim Ary_BlnVal() As Boolean
            Dim DispSizeStyle As NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE

            ' 表示サイズ
            DispSizeStyle = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize
            ' Four flags are built, and the one at the index equal to the stored display size is
            ' True. Only indices 0 to 2 feed menu items, so a stored value of 1 checks Middle and
            ' a value of 3 checks none.
            ReDim Ary_BlnVal(3)
            For I As Integer = 0 To Ary_BlnVal.Length - 1
                Ary_BlnVal(I) = CInt(DispSizeStyle) = I
            Next
            TSMI_Size_Normal.Checked = Ary_BlnVal(0)
            TSMI_Size_Middle.Checked = Ary_BlnVal(1)
            TSMI_Size_Large.Checked = Ary_BlnVal(2)


            ' フォントサイズ
            Dim FontSizeStyle As NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE
            FontSizeStyle = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
            ' Six flags are built for the six font-size items. Item 01 is labelled as the standard
            ' size; items 02 to 06 show the point size GetTextFontSize gives for the current
            ' display size.
            ReDim Ary_BlnVal(5)
            For I As Integer = 0 To Ary_BlnVal.Length - 1
                Ary_BlnVal(I) = CInt(FontSizeStyle) = I
            Next

            TSMI_InputTxtSize_01.Text = "標準"
            TSMI_InputTxtSize_02.Text = GetTextFontSize(DispSizeStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01).ToString & "Point"
            TSMI_InputTxtSize_03.Text = GetTextFontSize(DispSizeStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02).ToString & "Point"
            TSMI_InputTxtSize_04.Text = GetTextFontSize(DispSizeStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03).ToString & "Point"
            TSMI_InputTxtSize_05.Text = GetTextFontSize(DispSizeStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04).ToString & "Point"
            TSMI_InputTxtSize_06.Text = GetTextFontSize(DispSizeStyle, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05).ToString & "Point"

            TSMI_InputTxtSize_01.Checked = Ary_BlnVal(0)
            TSMI_InputTxtSize_02.Checked = Ary_BlnVal(1)
            TSMI_InputTxtSize_03.Checked = Ary_BlnVal(2)
            TSMI_InputTxtSize_04.Checked = Ary_BlnVal(3)
            TSMI_InputTxtSize_05.Checked = Ary_BlnVal(4)
            TSMI_InputTxtSize_06.Checked = Ary_BlnVal(5)

        Catch ex As Exception

        End Try
    End Sub

    '入力する文字のサイズ
    Private Sub TSMI_InputTxtSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_InputTxtSize_01.Click, TSMI_InputTxtSize_02.Click, TSMI_InputTxtSize_03.Click, TSMI_InputTxtSize_04.Click, TSMI_InputTxtSize_05.Click, TSMI_InputTxtSize_06.Click
        Try
            'システムiniファイル情報取得
            ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)

            ' The clicked item's Tag holds the size index. If CInt fails on a missing or
            ' non-numeric Tag, the Catch ends the handler before anything is written.
            ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize _
            = CInt(CType(sender, ToolStripMenuItem).Tag)

            'システムiniファイル書き込み
            WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName)

            ' The new font size is applied to the open form at once, unlike the display size,
            ' which needs a restart.
            ChangeDispFontSize()

        Catch ex As Exception

        End Try
    End Sub

    'フォントサイズー変更
    Private Sub ChangeDispFontSize()
        Try
            Dim ChangeFontSize As Single

            ' One font size is computed here and applied to every input text box below.
            ChangeFontSize = GetTextFontSize(CType(-1, NSDClass.NSD_ControlStateInfo.NSD_CONTROL_STATE_STYLE), _
                                             CType(-1, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE))
            '（請求）入金区分
            Dim W_DenpyouItem As NSD_Common.NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            With Cmb_DenpyouKind
                ' Each item in the voucher-kind combo carries its own array of text-box wrappers.
                ' Empty slots are skipped, and a wrapper without a bound TextBox gets only the new
                ' InputTextSize, not a new font.
                For i As Integer = 0 To .Items.Count - 1
                    W_DenpyouItem = CType(.Items(i), NSD_Common.NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
                    With W_DenpyouItem
                        For j As Integer = 0 To .Cls_TextBox.Length - 1
                            If .Cls_TextBox(j) IsNot Nothing Then
                                With .Cls_TextBox(j)
                                    If .SetTextBox IsNot Nothing Then
                                        .SetInputFont = New System.Drawing.Font(.SetTextBox.Font.FontFamily, ChangeFontSize)
                                    End If
                                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                                End With
                            End If
                        Next
                    End With
                Next
            End With

            '検索用テキストボックス
            For i As Integer = 0 To Cls_SearchTextBox.Length - 1
                ' Each new font keeps the box's current font family and changes only the size.
                With Cls_SearchTextBox(i)
                    .SetInputFont = New System.Drawing.Font(.SetTextBox.Font.FontFamily, ChangeFontSize)
                    .InputTextSize = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_InputTextSize
                End With
            Next

        Catch ex As Exception

        End Try
    End Sub


    '表示色の変更
    Private Sub TSMI_DispColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_DispColor.Click
        Try
            ' The color dialog is modal and owned by this form, and Using disposes it when it
            ' closes.
            Using Frm As New Dialog_Color
                Frm.ShowDialog(Me)
            End Using
        Catch ex As Exception

        End Try
    End Sub


    ' サイズ設定
    Private Sub TSMI_Size_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Size_Normal.Click, TSMI_Size_Middle.Click, TSMI_Size_Large.Click
        Try

            ' The change needs two confirmations. Answering No to the second prompt still keeps
            ' the new size in the ini files, so it takes effect at the next start.
            If NSDMsgBox("画面サイズを変更する場合は、プログラムの再起動が必要になります。" & vbCrLf & _
                            "画面サイズを変更します。よろしいですか？", MessageBoxButtons.YesNo, , MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                'システムiniファイル情報取得
                ReadProgramIni(StrPub_ProgramIniFileName, StrPub_SystemIniFileName, ClsPub_PgInfo)

                ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_DispSize.Int_DispSize _
                = CInt(CType(sender, ToolStripMenuItem).Tag)

                'システムiniファイル書き込み
                WriteProgramIni(ClsPub_PgInfo, StrPub_ProgramIniFileName, StrPub_SystemIniFileName)

                If NSDMsgBox("プログラムを再起動します。" & vbCrLf & _
                                "よろしいですか？", MessageBoxButtons.YesNo, , MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                    ' BlnCls_Restart is set before Application.Restart, so it is already True
                    ' while the form closes for the restart.
                    BlnCls_Restart = True
                    Application.Restart()
                End If

            End If

        Catch ex As Exception
            ' Unlike the other handlers in this file, which discard errors silently, this one
            ' shows the error to the user.
            NSDMsgBox(ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
        End Try
    End Sub


    'ヘルプメニュー
    'オプション
    Private Sub TSMI_Option_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Option.Click
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub HELP_ContentsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HELP_ContentsToolStripMenuItem.Click
        Try
            ' Process.Start hands the address in StrCls_Help_Url to the shell's default handler. A
            ' failure to start it is caught and ignored.
            System.Diagnostics.Process.Start(StrCls_Help_Url)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSMI_Used_Move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSMI_Used_Move.Click
        Try
            ' Opens the address in StrCls_Used_Move_Url the same way; failures are ignored.
            System.Diagnostics.Process.Start(StrCls_Used_Move_Url)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub HPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HPToolStripMenuItem.Click
        Try
            ' Opens the address in StrPub_NSD_WebAddress the same way; failures are ignored.
            System.Diagnostics.Process.Start(StrPub_NSD_WebAddress)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Try
            ' The about box is shown modally without an owner, and Using disposes it afterwards.
            Using Frm_About As New SFrm_About
                Frm_About.ShowDialog()
            End Using
        Catch ex As Exception

        End Try
    End Sub


    '--------------------------------------------------------------------------------------
    ' 登録ボタン有効／無効
    ' ※)（2014.03.03追加)
    '--------------------------------------------------------------------------------------
    Private Sub SetEnabled_WriteButton(ByVal BlnVal_Enabled As Boolean)
        Try
            ' The edit lock takes precedence: while BlnCls_EditLock is True, the write key and the
            ' write menu stay disabled even when True is requested.
            Dim BlnWk_Enabled As Boolean = BlnVal_Enabled

            ' 確定処理判定
            If BlnCls_EditLock = True Then
                BlnWk_Enabled = False
            End If

            ' 登録ボタン有効／無効設定
            If Cls_KeyInfo IsNot Nothing Then
                ' The function-key state is set only when Cls_KeyInfo exists; the menu item is
                ' updated either way.
                Cls_KeyInfo.Item(Cls_FKey.Int_Key_Write) = BlnWk_Enabled
            End If

            ' メニュー[登録]の有効／無効設定
            TSMI_Write.Enabled = BlnWk_Enabled

        Catch ex As Exception
            '処理なし
        End Try
    End Sub


    '---------------------------------------------------------------------------------------------------
    '再請求等を参照して入力制限をかける
    '「入金データ」の入金処理日に対して請求〆状況を参照する
    'IntVal_CustomerID  ：顧客ID
    'StrVal_CheckDay    ：チェック対象日付 yyyymmdd
    '※現在は日付ベースだが将来システム的に時間がフォーカスアウトでこの処理入っても良いよう考慮しておく
    'Cls_Saikenを生成(CheckEditData)してから呼び出す
    '---------------------------------------------------------------------------------------------------
    Private Sub SetEditStyle(ByVal IntVal_CustomerID As Long, ByVal StrVal_CheckDay As String)
        Try
            ' Cls_Saiken must already be created. If CheckEditData throws, the overload below is
            ' not called, so the previous lock state and message stay as they were.
            Dim EditStyle As NSD_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE = NSD_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK
            EditStyle = Cls_Saiken.CheckEditData(IntVal_CustomerID, StrVal_CheckDay)

            SetEditStyle(EditStyle)
        Catch ex As Exception
            '処理なし
        End Try
    End Sub
    Private Sub SetEditStyle(ByVal IntVal_Style As NSD_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE)
        Try
            Dim lockFlg As Boolean = False
            Dim strMsg As String = Nothing

            ' EDIT_OK unlocks and hides the message. EDIT_REPRINT allows writing but shows a
            ' reissue warning. EDIT_LOCK locks, disables writing and shows a refusal. Any other
            ' value leaves BlnCls_EditLock as it was and hides the label, because lockFlg stays
            ' False and strMsg stays Nothing.
            Select Case IntVal_Style
                Case NSD_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK
                    BlnCls_EditLock = False
                Case NSD_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_REPRINT
                    BlnCls_EditLock = False
                    lockFlg = True
                    strMsg = "入力中の入金処理日は現在請求中です。登録を行った場合は、請求書を再発行してください。"
                Case NSD_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_LOCK
                    BlnCls_EditLock = True
                    lockFlg = True
                    ' Only this case touches the write button. EDIT_OK and EDIT_REPRINT clear the
                    ' lock but do not re-enable writing; that waits for a later
                    ' SetEnabled_WriteButton call.
                    SetEnabled_WriteButton(False)
                    strMsg = "入力中の入金処理日では請求〆が2回以上行われています。登録はできません。"
            End Select

            With Lbl_SaikenMsg
                .Text = strMsg
                .Enabled = lockFlg
                .Visible = lockFlg
            End With
        Catch ex As Exception
            '処理なし
        End Try
    End Sub


#Region " Form情報クラス "

    '----------------------------------------------------------------------
    ' Form情報の読み込み
    '----------------------------------------------------------------------
    Private Function ReadMyInfoData() As Boolean
        ' Returns True once the final bounds are recorded, whether or not the saved file was
        ' applied. It stays False only if an exception escapes to the outer Catch.
        Dim retValue As Boolean = False

        Try
            Dim formInfoFileName As String

            formInfoFileName = GetMyClassInfoFileName(Me.Name)

            '定義ファイルの読み込みと設定   
            If IO.File.Exists(formInfoFileName) AndAlso BlnPub_ResetStarting = False Then
                Dim retry As Boolean = False
                Dim retryCount As Integer = 0

                'ファイル使用中が存在する場合に備えリトライを行う
                Do
                    ' retry is cleared at the start of each pass, so the loop ends after the first
                    ' pass that succeeds or when the retry limit is reached. With
                    ' IntPub_FileReadWriteRetryCount set to 3 there are at most three attempts,
                    ' each failure followed by a wait of IntPub_FileReadWriteRetryTime.
                    retry = False
                    'デシリアライザ
                    Dim XmlSer As New XmlSerializer(GetType(myInfoData.Info))
                    ' A failure opening or deserializing the file is retried like an error while
                    ' applying the settings; after the last attempt the current bounds are kept.
                    Try
                    Using fs As New FileStream(formInfoFileName, FileMode.Open, FileAccess.Read)
                        Dim infoData As myInfoData.Info
                        infoData = CType(XmlSer.Deserialize(fs), myInfoData.Info)

                        Try
                            ' Computes the combined bounds of all screens: the smallest left and
                            ' top and the largest right and bottom. Each starts at an extreme
                            ' value, so the first screen's values replace it.
                            Dim Int_leftMost As Integer = 9999999
                            Dim Int_TopMost As Integer = 9999999
                            Dim Int_RightMost As Integer = -99999
                            Dim Int_UnderMost As Integer = -99999
                            For Each ADisp As Screen In Screen.AllScreens
                                If Int_leftMost > ADisp.Bounds.Left Then
                                    Int_leftMost = ADisp.Bounds.Left
                                End If
                                If Int_TopMost > ADisp.Bounds.Top Then
                                    Int_TopMost = ADisp.Bounds.Top
                                End If
                                If Int_RightMost < ADisp.Bounds.Right Then
                                    Int_RightMost = ADisp.Bounds.Right
                                End If
                                If Int_UnderMost < ADisp.Bounds.Bottom Then
                                    Int_UnderMost = ADisp.Bounds.Bottom
                                End If
                            Next

                            ' The saved position is applied only when at least one saved value is
                            ' non-zero and the saved top-left corner is not left of or above every
                            ' screen. For example, a left of -2000 when all screens start at 0 is
                            ' rejected, and the form keeps its current bounds.
                            Dim blnWk_Condition As Boolean = True
                            If 0 <> infoData.State.Top OrElse _
                                0 <> infoData.State.Left OrElse _
                                0 <> infoData.State.Height OrElse _
                                0 <> infoData.State.Width Then
                                blnWk_Condition = False
                            End If
                            If Int_leftMost > infoData.State.Left Then
                                blnWk_Condition = True
                            End If
                            If Int_TopMost > infoData.State.Top Then
                                blnWk_Condition = True
                            End If
                            If blnWk_Condition = False Then
                                Form_Top = infoData.State.Top
                                Form_Left = infoData.State.Left
                                Form_Height = infoData.State.Height
                                Form_Width = infoData.State.Width
                                Me.Top = infoData.State.Top
                                Me.Left = infoData.State.Left
                                ' Fixed-border and borderless forms keep their designed size.
                                ' Resizable forms take the saved height and width, but only when
                                ' those are positive.
                                Select Case Me.FormBorderStyle
                                    Case System.Windows.Forms.FormBorderStyle.Fixed3D, System.Windows.Forms.FormBorderStyle.None, FormBorderStyle.FixedSingle, _
                                            System.Windows.Forms.FormBorderStyle.FixedDialog, System.Windows.Forms.FormBorderStyle.FixedToolWindow
                                        '処理なし
                                    Case Else
                                        If infoData.State.Height > 0 Then Me.Height = infoData.State.Height
                                        If infoData.State.Width > 0 Then Me.Width = infoData.State.Width
                                End Select
                            End If

                            ' The bounds are recorded before any maximize, so the normal-state
                            ' size is kept even if the window is maximized next.
                            Form_Before_Top = Me.Top
                            Form_Before_Left = Me.Left
                            Form_Before_Height = Me.Height
                            Form_Before_Width = Me.Width

                            ' Only a saved Maximized state is restored; any other saved state
                            ' opens the form in its normal state.
                            If infoData.State.b = FormWindowState.Maximized Then
                                Me.WindowState = FormWindowState.Maximized
                            End If
                        Catch
                            '設定情報が読み込めなかった場合　リトライを行う
                            retryCount += 1
                            If retryCount < IntPub_FileReadWriteRetryCount Then
                                retry = True
                                Thread.Sleep(IntPub_FileReadWriteRetryTime)  '少し待ってリトライ
                            End If
                        Finally
                            fs.Close()
                            ' Runs after every attempt that reached the inner Try, whether or not
                            ' applying the settings failed. It clears the loaded data before the
                            ' next retry.
                            infoData.State = Nothing
                            infoData = Nothing
                        End Try
                    End Using
                    Catch
                        retryCount += 1
                        If retryCount < IntPub_FileReadWriteRetryCount Then
                            retry = True
                            Thread.Sleep(IntPub_FileReadWriteRetryTime)  '少し待ってリトライ
                        End If
                    End Try
                    XmlSer = Nothing
                Loop While retry
            End If

            ' Runs after the loop whether or not the file was applied, so the Form_* fields end up
            ' holding the form's actual final bounds.
            Form_Top = Me.Top
            Form_Left = Me.Left
            Form_Height = Me.Height
            Form_Width = Me.Width

            retValue = True

        Catch ex As Exception
            '処理なし
        End Try

        Return retValue

    End Function

#End Region


End Class
