' Runs the slip form's navigation bar, which browses stored slips and loads one onto the form. It
' also paints a top border, handles function-key shortcuts and fills the slip-kind combo. The
' first/previous/next/last buttons only change the one-based position in NUD_DispData; its
' ValueChanged handler turns that value into a load through Disp_SearchData, or turns 0 into a
' return to the new-slip state. Disp_SearchData finds a record number from the key list, a file
' search or an explicit number, then reads the header and detail records. It clears and refills
' the form, keeps the record IDs and sets the edit style from any linked record. IntCls_DispDataNo
' remembers the last shown position so a refused or failed change can be reverted. Flags guard
' against re-entry and mark a load in progress. Handlers swallow their exceptions.
#Region "Includes"

Option Explicit On

#End Region

Partial Public Class SFrm_NyukinMain
    Inherits System.Windows.Forms.Form

#Region "Variable"

#End Region

#Region "伝票画面関連"

    ''' <summary>
    '''   描画時に呼ばれる
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SFrm_NyukinMain_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Draws a one-pixel solid line along the top edge of the region being repainted, with the
        ' other three sides set to None; any exception is dropped so a paint failure never
        ' surfaces.
        Try
            Dim cRect As Rectangle = e.ClipRectangle
            Dim pen As Color
            Dim intCnt As Integer
            Dim IntInr As Integer
            Dim intVal As Integer
            Dim TopStyle As ButtonBorderStyle
            Dim Colors As Integer()

            IntInr = 1 '1 pixel
            intVal = 128
            TopStyle = ButtonBorderStyle.Solid

            ' Each channel of the menu strip's back colour is darkened by 128 and clamped at 0,
            ' e.g. (240,240,240) becomes (112,112,112) and (100,200,50) becomes (0,72,0).
            Colors = New Integer() {MenuStrip.BackColor.R, MenuStrip.BackColor.G, MenuStrip.BackColor.B}
            For intCnt = 0 To Colors.Length - 1
                If Colors(intCnt) - intVal < 0 Then
                    Colors(intCnt) = 0
                Else
                    Colors(intCnt) -= intVal
                End If
            Next
            ' RGB packs the three channels into an OLE colour value and FromOle turns it back into
            ' a Color; all four sides get this colour, but only the top has a visible style.
            pen = System.Drawing.ColorTranslator.FromOle(RGB(Colors(0), Colors(1), Colors(2)))
            ' e.ClipRectangle is only the invalidated area, so the line lands at the top of
            ' whatever part is being repainted, not necessarily the top of the form.
            ControlPaint.DrawBorder(e.Graphics, cRect, pen, IntInr, ButtonBorderStyle.None, pen, IntInr, TopStyle, pen, IntInr, ButtonBorderStyle.None, pen, IntInr, ButtonBorderStyle.None)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>フォームのキー入力かどうかを確認します。</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub SFrm_NyukinMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Only KeyCode is forwarded, so modifier keys play no part in choosing the action.
            SFrm_NyukinMain_KeyDown_Sub(e.KeyCode)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SFrm_NyukinMain_KeyDown_Sub(ByVal IntVal_Keys As System.Windows.Forms.Keys)

        ' F_Mode is a constant False, so the END branch always calls PgEnd and leaves.
        Const F_Mode As Boolean = False

        Try

            Select Case IntVal_Keys
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_END
                    If F_Mode = False Then
                        PgEnd()
                        Exit Sub
                    End If

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_NEWData
                    ' The same two steps, setting the clear flag and then calling the new-state
                    ' routine with (True, True), are used when position 0 is chosen with no key
                    ' list.
                    BlnCls_SearchKeyListClear = True
                    Btn_New_Click_Sub(True, True)

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write
                    ' The write key does nothing while the edit lock is on, and otherwise acts
                    ' only when the key table marks the write key as enabled.
                    If BlnCls_EditLock Then Exit Sub

                    If Cls_KeyInfo.Item(Cls_FKey.Int_Key_Write) Then
                        '書込み処理
                        WriteData()
                    End If

            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>複数の表示伝票種類を初期化します。</summary>
    ''' <remarks></remarks>
    Private Sub Init_DenpyouComboBox()
        ' Fills Cmb_DenpyouKind with one control-info entry per slip kind; the loop runs only for
        ' i = 0, so exactly one entry is added. The index i is used both as the table-data variant
        ' and as the combo position, which matches GetDataTypeNo's result and the combo selection
        ' in Disp_SearchData.
        Try

            Dim objCtrlInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
            Dim i As Integer

            With Cmb_DenpyouKind
                '選択項目をクリアする
                .Items.Clear()

                ''''''表示項目となるプロパティ値の設定''''''

                .DisplayMember = "Name"

                For i = 0 To 0

                    objCtrlInfo = New NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo
                    With objCtrlInfo

                        .IntCls_FileNo = CInt(Cls_FileInfo.FileNo)
                        .ObjCls_DataClassObject = ClsPub_Table.GetNewTableData(NSDSystemTable.TableNo.Tbl_NyukinDenpyou, i)
                        .ObjCls_MeisaiDataClassObject = ClsPub_Table.GetNewTableData(NSDSystemTable.TableNo.Tbl_NyukinMeisai, i)

                        Select Case i
                            Case 0
                                .Str_Name = "入金伝票"
                                .Int_Kind = NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_NyukinDenpyou
                                .Int_SaikenStyle = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                        End Select

                        ' The header and detail file numbers follow the style chosen above; for i
                        ' = 0 the style is STYLE_Nyukin, so the Nyukin tables are used.
                        Select Case .Int_SaikenStyle
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                .Int_HeaderFileNo = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_UriageDenpyou)
                                .Int_MeisaiFileNo = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_UriageMeisai)
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                .Int_HeaderFileNo = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_NyukinDenpyou)
                                .Int_MeisaiFileNo = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_NyukinMeisai)
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                .Int_HeaderFileNo = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_SiireDenpyou)
                                .Int_MeisaiFileNo = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_SiireMeisai)
                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                .Int_HeaderFileNo = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_SiharaiDenpyou)
                                .Int_MeisaiFileNo = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_SiharaiMeisai)
                        End Select

                    End With

                    .Items.Add(objCtrlInfo)

                Next

                ' Group boxes are prepared only when there is more than one kind; with the single
                ' item added above this block is skipped and Cls_GB_Denpyou is left untouched.
                If .Items.Count > 1 Then
                    ReDim Cls_GB_Denpyou(.Items.Count - 1)
                    For i = 0 To .Items.Count - 1
                        objCtrlInfo = CType(.Items(i), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)
                        Cls_GB_Denpyou(i) = objCtrlInfo.Cls_GB
                        With Cls_GB_Denpyou(i)
                            .Top = 134
                            .Left = 8
                            .Text = Nothing
                            .BorderStyle = ButtonBorderStyle.None
                        End With
                    Next

                End If

            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>伝票種類名から配列のインデックスを求めます。</summary>
    ''' <param name="ClsVal_DKind">種類名</param>
    ''' <returns>伝票種類のインデックス</returns>
    ''' <remarks></remarks>
    Private Function GetDataTypeNo(ByVal ClsVal_DKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo) As Integer

        ' Only D_NyukinDenpyou is mapped, to 0. Any other kind, and any exception, also yields the
        ' default 0.
        Dim IntRtn_Result As Integer = 0

        Try

            Select Case ClsVal_DKind.Int_Kind
                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_NyukinDenpyou
                    IntRtn_Result = 0
            End Select
        Catch ex As Exception

        End Try

        Return IntRtn_Result
    End Function

#End Region

#Region "検索バーコントロールイベント"
    ''' <summary>検索用テキストボックスのGotFocusイベント。</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Btn_SearchData_GotFocus(sender As Object, e As EventArgs) Handles Btn_NextData.GotFocus, Btn_LastData.GotFocus, Btn_HelpList.GotFocus, Btn_FirstData.GotFocus, Btn_BeforeData.GotFocus
        ' All five navigation buttons share this handler: GB_Search's border is highlighted while
        ' any of them has focus, and Refresh repaints at once instead of waiting for the next
        ' paint.
        Try
            'キー操作でFocus移動時のBackColor変更
            GB_Search.BorderColor = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>コントロールのLostFocusイベント。</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Btn_SearchData_LostFocus(sender As Object, e As EventArgs) Handles Btn_NextData.LostFocus, Btn_LastData.LostFocus, Btn_HelpList.LostFocus, Btn_FirstData.LostFocus, Btn_BeforeData.LostFocus
        ' Windows Forms raises LostFocus on the old control before GotFocus on the new one, so
        ' moving focus between two navigation buttons ends with the border highlighted.
        Try
            'キー操作でFocus移動時のBackColor変更
            GB_Search.BorderColor = System.Drawing.Color.White
            GB_Search.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>コントロールのGotFocusイベント。</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub NUD_DispData_GotFocus(sender As Object, e As EventArgs) Handles NUD_DispData.GotFocus
        ' On focus the up-down gets the input back colour, a font at GetTextFontSize's default
        ' size and a highlighted search-bar border; ReplaceFont disposes the font it replaces
        ' unless that font is shared.
        Try
            'キー操作でFocus移動時のBackColor変更
            DirectCast(sender, NumericUpDown).BackColor = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_InputTextBackColor
            ReplaceFont(DirectCast(sender, NumericUpDown), New Font(DirectCast(sender, NumericUpDown).Font.FontFamily, Mdl_Common.GetTextFontSize))
            GB_Search.BorderColor = Mdl_Common.ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemCliantInfo.Cls_SystemColorInfo.Color_TitleForColor
            GB_Search.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>コントロールのLostFocusイベント。</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub NUD_DispData_LostFocus(sender As Object, e As EventArgs) Handles NUD_DispData.LostFocus
        Try
            'キー操作でFocus移動時のBackColor変更
            DirectCast(sender, NumericUpDown).BackColor = System.Drawing.Color.White
            ' The normal size is fetched first and a size of 0 is skipped, because the Font
            ' constructor rejects a zero size; in that case the current font is kept.
            Dim fontsize As Single = Mdl_Common.GetTextFontSize(, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL)
            If fontsize <> 0 Then
                ReplaceFont(DirectCast(sender, NumericUpDown), New Font(DirectCast(sender, NumericUpDown).Font.FontFamily, Mdl_Common.GetTextFontSize(, NSDTextBox.NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL)))
            End If
            GB_Search.BorderColor = System.Drawing.Color.White
            GB_Search.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>コントロールのフォントを差し替え、不要になった旧フォントを解放します。</summary>
    Private Sub ReplaceFont(ByVal ctrl As Control, ByVal newFont As Font)
        ' The new font is assigned before the old one is disposed, so the control never holds a
        ' disposed font. The checks below compare object references, so a separate font with equal
        ' settings is still disposed.
        Dim oldFont As Font = ctrl.Font
        ctrl.Font = newFont
        ' A font inherited from the parent or the default font is shared and is kept.
        If oldFont IsNot Control.DefaultFont AndAlso (ctrl.Parent Is Nothing OrElse oldFont IsNot ctrl.Parent.Font) Then
            oldFont.Dispose()
        End If
    End Sub

    ''' <summary>先頭表示ボタン クリックイベント</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Btn_FirstData_Click(sender As Object, e As EventArgs) Handles Btn_FirstData.Click

        Try
            'UPDOWNコントロールの数値を1に変える 開始
            Btn_FirstData_Click_Sub()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 検索キーを一番初めに更新します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Btn_FirstData_Click_Sub()

        ' Setting Value to 1 raises ValueChanged, which loads position 1 (list index 0). When the
        ' value is already 1, no event would fire, so the first record is loaded directly with
        ' Data_First and index 0; the button therefore also reloads.
        Try
            'UPDOWNコントロールの数値を1に変える 開始
            If NUD_DispData.Value <> 1 Then
                NUD_DispData.Value = 1
            Else
                Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_First, 0)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>戻るボタン クリックイベント</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Btn_BeforeData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_BeforeData.Click
        Try
            Btn_BeforeData_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_BeforeData_Click_Sub()
        Try
            With NUD_DispData
                ' Previous stops at 1, so it never reaches 0, which NUD_DispData_ValueChanged_Sub
                ' treats as the new-slip state. Each decrement raises ValueChanged and loads that
                ' position.
                If .Value <> 1 AndAlso .Value > .Minimum Then
                    .Value -= 1
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>進むボタン クリックイベント</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Btn_NextData_Click(sender As System.Object, e As System.EventArgs) Handles Btn_NextData.Click
        Try
            Btn_NextData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_NextData_Click_Sub()
        Try
            With NUD_DispData
                ' Next is capped at Maximum; at Maximum it does nothing, unlike Last, which
                ' reloads.
                If .Value < .Maximum Then
                    .Value += 1
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>最後表示ボタン クリックイベント</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub Btn_LastData_Click(sender As Object, e As EventArgs) Handles Btn_LastData.Click
        Try
            Btn_LastData_Click_Sub()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_LastData_Click_Sub()
        Try
            With NUD_DispData
                ' Like First, a change of value triggers the load. When already at Maximum, the
                ' last record is read directly with index Maximum − 1, the zero-based form of the
                ' one-based position; e.g. Maximum 5 gives index 4.
                If Not .Value = .Maximum Then
                    .Value = .Maximum
                Else
                    Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_Last, CInt(.Maximum) - 1)
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>キーダウン処理</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub NUD_DispData_KeyDown(sender As Object, e As KeyEventArgs) Handles NUD_DispData.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>検索データ件数 値変更時イベント</summary>
    ''' <param name="sender">イベントソース</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub NUD_DispData_ValueChanged(sender As Object, e As EventArgs) Handles NUD_DispData.ValueChanged
        Try
            ' Re-entry guard: NUD_DispData_ValueChanged_Sub may set NUD_DispData.Value itself to
            ' revert it, and that nested event finds the flag True and returns, so a revert causes
            ' no second load or prompt. Both flags are cleared in Finally so an error cannot leave
            ' them set.
            If BlnCls_NUD_DispData_ValueChanged_Flag = False Then
                BlnCls_NUD_DispData_ValueChanged_Flag = True
                BlnCls_Skip_CheckNewDataUseReadData = True
                Try
                    With DirectCast(sender, NumericUpDown)
                        NUD_DispData_ValueChanged_Sub(CInt(.Value), CInt(.Maximum))
                    End With
                Catch ex As Exception

                Finally
                    BlnCls_NUD_DispData_ValueChanged_Flag = False
                    BlnCls_Skip_CheckNewDataUseReadData = False
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>コントロールにより検索データの表示情報を更新します。(サブ処理)</summary>
    ''' <param name="IntVal_DataNo">表示するデータのリストNo</param>
    ''' <param name="IntVal_Max">リスト最大値</param>
    ''' <remarks></remarks>
    Private Sub NUD_DispData_ValueChanged_Sub(ByVal IntVal_DataNo As Integer, ByVal IntVal_Max As Integer)
        ' Position 0 means the new-slip state. With no key list, any other value goes unchanged to
        ' the file search as the select number; with a key list, value N reads list entry N − 1,
        ' e.g. 3 reads Cls_SearchKeyList(2).
        Try
            If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length = 0 Then
                If IntVal_DataNo = 0 Then
                    '新規ボタンを押したときと同じ動作をさせる
                    BlnCls_SearchKeyListClear = True
                    Btn_New_Click_Sub(True, True)
                Else
                    Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo)
                End If
            Else
                If IntVal_DataNo = 0 Then
                    ' With a key list loaded, leaving for the new state asks first; Yes calls the
                    ' new-state routine with a first argument of False, and without setting
                    ' BlnCls_SearchKeyListClear as the no-list branch does.
                    If NSDMsgBox("呼び出しデータを初期化して、新規状態に戻します。" & ControlChars.CrLf & _
                                "よろしいですか？", MessageBoxButtons.YesNo, , MessageBoxIcon.Question, , Me) = Windows.Forms.DialogResult.Yes Then

                        Btn_New_Click_Sub(False, True)

                    Else
                        ' On No the value goes back to the last shown position; the guard ignores
                        ' the nested ValueChanged, and Exit Sub skips the label refresh. If
                        ' nothing was shown yet (-1), the value stays 0 and the label is
                        ' refreshed.
                        If IntCls_DispDataNo <> -1 Then
                            NUD_DispData.Value = IntCls_DispDataNo
                            Exit Sub
                        End If
                    End If
                Else
                    Disp_SearchData(NSDClass.NSD_PG_SearchDataNoStyle.Data_SelectNo, IntVal_DataNo - 1)
                End If
            End If

            SetLbl_EditKind()

        Catch ex As Exception
            ' On failure the error is shown, the value reverts to the last shown position (the
            ' guard again blocks a reload) and the label is refreshed; the exception is not
            ' rethrown.
            NSDMsgBox("データの表示に失敗しました。" & ControlChars.CrLf & ex.Message, MessageBoxButtons.OK, , MessageBoxIcon.Error, , Me)
            If IntCls_DispDataNo <> -1 Then
                NUD_DispData.Value = IntCls_DispDataNo
            End If
            SetLbl_EditKind()
        Finally
        End Try
    End Sub

#End Region

#Region "条件検索"
    ''' <summary>検索処理</summary>
    ''' <param name="IntVal_SearchStyle">検索方法</param>
    ''' <param name="IntVal_DataNo">データ番号</param>
    ''' <remarks></remarks>
    Private Sub Disp_SearchData(IntVal_SearchStyle As NSDClass.NSD_PG_SearchDataNoStyle, IntVal_DataNo As Integer, Optional ByVal Int64Val_ReadNo As Long = -1)
        ' The record number comes from Int64Val_ReadNo when it is not -1; otherwise from
        ' Cls_SearchKeyList by index, or from a file search when there is no list.
        Try
            ' Without file info, nothing is loaded and no message is shown.
            If Cls_FileInfo Is Nothing Then Exit Sub

            'レコードを取得 開始
            Dim BlnLc_SearchOK As Boolean = False
            Dim Int64Lc_RecodeNo As Long = 0
            If Int64Val_ReadNo = -1 Then
                ' The search definition picked by IntCls_SearchInfoNo drives the file search here
                ' and later the refill of the search text boxes.
                Dim SearchInfo As NSDDataFile.NSD_SEARCH_DATA_NAME_INFO = Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo)

                'レコード番号の取得 開始
                If Cls_SearchKeyList Is Nothing OrElse Cls_SearchKeyList.Length = 0 Then

                    Select Case IntVal_SearchStyle
                        Case NSDClass.NSD_PG_SearchDataNoStyle.Data_First
                            ' Cls_SearchKey is cleared before each search so success depends only
                            ' on the key this search returns; a True result with no key still
                            ' counts as not found.
                            Cls_SearchKey = Nothing
                            BlnLc_SearchOK = ClsPub_DataFile.GetFirstSearchKeyData( _
                                                              SearchInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN, IntCls_SearchInfoNo, Cls_FileInfo, Cls_SearchKey)

                        Case NSDClass.NSD_PG_SearchDataNoStyle.Data_Last
                            Cls_SearchKey = Nothing
                            BlnLc_SearchOK = ClsPub_DataFile.GetLastSearchKeyData( _
                                                              SearchInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN, IntCls_SearchInfoNo, Cls_FileInfo, Cls_SearchKey)
                        Case Else
                            Cls_SearchKey = Nothing
                            BlnLc_SearchOK = ClsPub_DataFile.GetSelectNoSearchKeyData( _
                                                          SearchInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN, IntCls_SearchInfoNo, Cls_FileInfo, IntVal_DataNo, Cls_SearchKey)
                    End Select


                    If BlnLc_SearchOK = True Then
                        If Cls_SearchKey Is Nothing = False Then
                            Int64Lc_RecodeNo = Cls_SearchKey.Int64_RecodeNo

                        Else
                            BlnLc_SearchOK = False

                        End If

                    End If

                Else
                    ' An index past the end of the key list counts as no record and ends in the
                    ' "データがありません" message.
                    If Cls_SearchKeyList.Length - 1 >= IntVal_DataNo Then
                        Int64Lc_RecodeNo = Cls_SearchKeyList(IntVal_DataNo).Int64_RecodeNo
                        BlnLc_SearchOK = True
                    Else
                        BlnLc_SearchOK = False
                    End If
                End If
            Else
                Int64Lc_RecodeNo = Int64Val_ReadNo
                BlnLc_SearchOK = True
            End If
            If BlnLc_SearchOK = True Then
                BlnLc_SearchOK = False
                ' BlnLc_SearchOK is reused from here on to mean that the read succeeded; the skip
                ' flag stays set for the whole load.
                BlnCls_Skip_CheckNewDataUseReadData = True

                '取得したレコードからデータを表示 開始
                Dim Cls_ReadDenpyouInfo As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO


                'アプローチ　読み込みデータの生成 開始
                Cls_ReadDenpyouInfo = New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO
                With Cls_ReadDenpyouInfo
                    ' The read request names one header file, one detail file and one header
                    ' record. Files are picked by IntCls_DenpyouSaikenStyle with the same mapping
                    ' as Init_DenpyouComboBox; a style outside the four cases leaves both file
                    ' numbers at 0.
                    ReDim .Int_HeaderFileNo(0)
                    ReDim .Int_MeisaiFileNo(0)

                    '対象ファイルの登録 開始 
                    '  :今回は一つのファイルのみ指定可とする
                    '          :伝票制御情報から取得した情報を登録する 開始
                    Select Case IntCls_DenpyouSaikenStyle
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_UriageDenpyou)
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                            .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_NyukinDenpyou)
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                            .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_SiireDenpyou)
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                            .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_SiharaiDenpyou)
                    End Select

                    Select Case IntCls_DenpyouSaikenStyle
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                            .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_UriageMeisai)
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                            .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_NyukinMeisai)
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                            .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_SiireMeisai)
                        Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                            .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(TableNo.Tbl_SiharaiMeisai)
                    End Select

                    .Int64_HeaderRecodeNo = New Long(0) {}
                    .Int64_HeaderRecodeNo(0) = Int64Lc_RecodeNo
                    ' Header and detail rows are read together, the detail rows being tied to the
                    ' header through the ID field StrPub_Field_Name_DenpyouMeisaiID, using search
                    ' number 0.
                    .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                    .Int_HeaderMeisaiLinkStyle = NSDDataFile.NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                    .Int_MeisaiHeaderID_SearchNo = 0
                    .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID

                End With

                Dim i As Integer = 0
                If ClsPub_DataFile.Read_DenpyouFile(Cls_ReadDenpyouInfo, i, NSDDataFile.NSD_DENPYOU_READ_STYLE.STYLE_HEADER_AND_MEISAI) = True Then
                    Dim Cls_DenpyoInfo As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Nothing

                    ' The flag is held while the previous slip is cleared and is reset in Finally.
                    BlnCls_NotClearDispDataNo = True
                    ' The slip shown before is cleared (the focus stays). Combo item i is data type i
                    ' (Init_DenpyouComboBox); the read takes i by value and does not fill it.
                    Call Btn_New_Click_Sub(False, False)
                    ' The data style number from the read selects the combo item; with only one
                    ' item, any value other than 0 makes SelectedIndex throw, which ends in the
                    ' "データが読み込めません" message.
                    i = Cls_ReadDenpyouInfo.Int_DenpyouHeaderDataStyleNo(0)
                    Cmb_DenpyouKind.SelectedIndex = i
                    ' Control info is taken from combo item 0, while i is passed on as the data
                    ' type.
                    Cls_DenpyoInfo = DirectCast(Cmb_DenpyouKind.Items(0), NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo)


                    ' BufferToCtrl copies header record 0 and the detail records into the form's
                    ' controls.
                    SetControlToBuff_DenpyouHeaderMesai(NSDClass.NSD_PG_SetCtrlBuffStyle.BufferToCtrl, _
                                                        Cls_ReadDenpyouInfo.Cls_HeaerData(0), Cls_ReadDenpyouInfo.Cls_MeisaiData, _
                                                        Cls_DenpyoInfo, i)

                    Dim LcValue_Ary() As Object = Nothing

                    ' The loaded header's search-key field values are each converted by
                    ' ChangeSearchIDValue and written to the search box at the same position, so
                    ' the bar shows the keys of the slip on screen.
                    Mdl_Common.ClsPub_DataFile.GetSearchKeyDataValue(Cls_ReadDenpyouInfo.Cls_HeaerData(0), Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames, LcValue_Ary)

                    Dim IntLc_SearchNo As Integer
                    For IntLc_SearchNo = 0 To LcValue_Ary.Length - 1
                        Cls_SearchTextBox(IntLc_SearchNo).SetTextBox.Text = ChangeSearchIDValue(IntCls_MainTableNo, Cls_FileInfo.SearchInfo(IntCls_SearchInfoNo).FieldNames(IntLc_SearchNo), CStr(LcValue_Ary(IntLc_SearchNo)), False)
                    Next

                    ' The header record number is kept, and the detail record numbers are cloned
                    ' and resized to IntCls_MaxMeisaiCount; e.g. 3 read with a maximum of 10 gives
                    ' 10 entries, the last 7 being 0, while entries beyond the maximum are cut
                    ' off.
                    IntCls64_ReadDataID = Cls_ReadDenpyouInfo.Int64_HeaderRecodeNo(0)

                    IntCls64_ReadMeisaiDataID = DirectCast(Cls_ReadDenpyouInfo.Int64_MeisaiRecodeNo.Clone, Long())
                    ReDim Preserve IntCls64_ReadMeisaiDataID(IntCls_MaxMeisaiCount - 1)

                    IntCls32_HeaderChangeCount = Mdl_LowLevelFunction.CloneInt32s(Cls_ReadDenpyouInfo.Int32_HeaderChangeCount)
                    IntCls32_MeisaiChangeCount = Mdl_LowLevelFunction.CloneInt32s(Cls_ReadDenpyouInfo.Int32_MeisaiChangeCount)

                    ' A link number of 0 means there is no source record, so editing is allowed
                    ' outright. Otherwise the edit style comes from the link record and the
                    ' issue-date box, and the link's latest data is fetched; when none is
                    ' returned, SaikenTablData is cleared.
                    Dim LcLng_RecodeNo As Long = ConvertInt64(Cls_ReadDenpyouInfo.Cls_HeaerData(0).Str_Nyukin_LinkNo)

                    Dim LcStr_LinkNo As String = Cls_NowDenpyouKind.Cls_TextBox(Cls_NowDenpyouKind.Int_HeaderTextIndexList(NSDDenpyouLinkTextInfo.IntCls_DenpyouLinkTextInfo.TEXT_INDEX_DENPYOU_HAKKOUBI)).SetTextBox.Text

                    Dim LcValue_LinkAry() As Object = Nothing
                    If LcLng_RecodeNo = 0 Then
                        'リンク元が設定されていないものはリンク元を参照しない
                        SetEditStyle(NSD_SaikenTable.CYRIBEX_SAIKEN_EDIT_STYLE.EDIT_OK)
                    Else
                        SetEditStyle(LcLng_RecodeNo, LcStr_LinkNo)

                        Cls_Saiken.GetLastNewData(LcValue_LinkAry, LcLng_RecodeNo, Nothing)
                        If LcValue_LinkAry Is Nothing Then
                            Cls_Saiken.SaikenTablData = Nothing
                        End If
                    End If

                    ' The lock state that SetEditStyle produced is saved as BlnCls_ReadEditLock;
                    ' the write key itself checks BlnCls_EditLock.
                    BlnCls_ReadEditLock = BlnCls_EditLock

                    DispSaikenInfo(LcValue_LinkAry)

                    SetLbl_EditKind()

                    ' The position now shown is remembered; NUD_DispData_ValueChanged_Sub reverts
                    ' to it when the user declines the new state or a load fails.
                    IntCls_DispDataNo = CInt(NUD_DispData.Value)

                    ' A freshly loaded slip has no edits, so the write button starts disabled.
                    SetEnabled_WriteButton(False)

                    BlnLc_SearchOK = True
                End If

                ' A failed read shows "データが読み込めません", while a missing record shows "データがありません".
                If BlnLc_SearchOK = False Then

                    NSDMsgBox("データが読み込めません。", MessageBoxButtons.OK, , MessageBoxIcon.Error, , Me)
                End If

            Else
                NSDMsgBox("データがありません。", MessageBoxButtons.OK, , MessageBoxIcon.Error, , Me)

            End If 'レコードを取得 終了　成功したとき

        Catch ex As Exception
            NSDMsgBox("データが読み込めません。", MessageBoxButtons.OK, , MessageBoxIcon.Error, , Me)
        Finally
            ' Both flags are reset on every path, including the early exit for missing file info.
            ' When called from NUD_DispData_ValueChanged, the skip flag is already False here,
            ' before the caller's SetLbl_EditKind runs.
            BlnCls_NotClearDispDataNo = False
            BlnCls_Skip_CheckNewDataUseReadData = False
        End Try
    End Sub
#End Region

#Region "Field"

#End Region

#Region "キー操作イベント"

#End Region

#Region "Form関連"


#End Region

#Region "Controls"
#End Region

End Class
