' Handles shortcut keys pressed in the form's text boxes before normal key processing takes place.
' One key pair opens a linked sub-screen. The delete key either deletes the whole loaded slip,
' when pressed in the customer box, or removes one detail line and moves the lines below it up.
' The insert key opens a blank detail line by moving lines down. A form-level flag switches this
' handler off while the slip-delete question is on screen, and the text-changed skip field is
' raised during line shifting so change handlers ignore the bulk copying.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports NSDDataFile
Imports NSDDataControl
Imports System.Drawing.Drawing2D
Imports NSDC
Imports NSDG
Imports NSDD

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "TextBox KeyDown,KeyPress"

    ''' <summary>
    ''' e.KeyData includes modifier bits, so each Case matches a configured key code together with
    ''' its modifiers. Detail line data lives in Cls_NowDenpyouKind.Cls_TextBox, and each line is
    ''' located through StartTextIndex and EndTextIndex. Exceptions from any branch are caught by
    ''' the outer Try and end the handler without a message.
    ''' </summary>
    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)
        Try

            '検査スキップ：漢字の処理中
            '-------------------------------------------------------------------------
            If BlnCls_Skip_TextBox_PreviewKeyDown = True Then Exit Sub
            '-------------------------------------------------------------------------
            Select Case e.KeyData

                'ボタンの処理を呼ぶキー設定
                '-------------------------------------------------------------------------             
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Write

                ' Opens the linked sub-screen as if its button were clicked, the second key as if
                ' with Ctrl held (単価登録 in a goods box). Nothing happens when the text box has
                ' no linked form info or the info has no button.
                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg, ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg2

                    ' With Option Strict Off, sender is converted to NSDTextBox at run time; in
                    ' this branch that conversion happens before any check of the linked form
                    ' info.
                    Dim CtrlInfo As NSDTextBox = sender
                    If CtrlInfo.SetOtherFormObject IsNot Nothing Then
                        If CType(CtrlInfo.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button IsNot Nothing Then
                            ' The KeyEventArgs carries Keys.Control only for the second key, so
                            ' FromShow_Button_Click receives the same button either way and can
                            ' tell the two keys apart by that modifier.
                            FromShow_Button_Click(CType(CtrlInfo.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button, _
                                                  New KeyEventArgs(If(e.KeyData = ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg2, Keys.Control, Keys.None)))
                        End If
                    End If

                    '-------------------------------------------------------------------------

                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete
                    'KEY設定が未定義の場合　スキップ
                    '---------------------------------------------------------------------
                    If Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_Delete) = False Then Exit Sub
                    '---------------------------------------------------------------------
                    Dim CtrlInfo As NSDTextBox = sender
                    ' Only the customer box triggers whole-slip deletion; every other box is
                    ' treated as a possible detail-line box in the Else branch.
                    If CtrlInfo.SetTextBox.Equals(Txt_Customer) = True Then
                        '読込済データであれば、伝票削除処理
                        If Me.IntCls64_ReadDataID = 0 Then Exit Sub '現在入力中の伝票なので、抜ける
                        ' The box's parent kind must equal the slip kind now shown, so a customer
                        ' box that belongs to another slip kind's layout does not delete anything.
                        If CType(CtrlInfo.ParentInfo, NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo).Int_Kind = Cls_NowDenpyouKind.Int_Kind Then
                            '編集不可なら抜ける
                            If Me.BlnCls_EditLock = True Then Exit Sub
                            ' The question names the slip by the number in Txt_JisyaDenpyouNo, so
                            ' the user can check which slip goes before confirming.
                            Dim MsgText As String = "伝票を削除します。" & ControlChars.CrLf
                            MsgText += "削除する自社伝票№：" & Txt_JisyaDenpyouNo.Text & ControlChars.CrLf
                            MsgText += "よろしいですか？"

                            ' BackColor keeps the header group box's BackColor and GBBackColor
                            ' plus the inner header panel's BackColor, and SetBackColor keeps the
                            ' same three values for the footer; the Finally block puts them back.
                            Dim BackColor(2) As System.Drawing.Color
                            Dim SetBackColor(2) As System.Drawing.Color
                            ' Set before the question is shown, so keys reaching the text boxes
                            ' while it is open return at the top of this handler; the Finally
                            ' block clears the flag.
                            BlnCls_Skip_TextBox_PreviewKeyDown = True
                            Dim GB As Object()
                            Dim NowLabelBackColor() As Object = Nothing
                            Dim GB_F As Object()
                            Dim NowFLabelBackColor() As Object = Nothing

                            Try

                                With Cls_NowDenpyouKind
                                    ' Each slip kind supplies a header pair and a footer pair: a
                                    ' group box in slot 0 and its inner panel in slot 1. GB and
                                    ' GB_F are Object arrays, so the property accesses below are
                                    ' late-bound.
                                    Select Case Cls_NowDenpyouKind.Int_Kind
                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                                            ReDim GB(1)
                                            GB(0) = GB_Head_Hyakaten01
                                            GB(1) = NsdD_Head_Hyakaten01

                                            ReDim GB_F(1)
                                            GB_F(0) = GB_Footer_Hyakaten01
                                            GB_F(1) = NsdD_Footer_Hyakaten011

                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02
                                            ReDim GB(1)
                                            GB(0) = GB_Head_Hyakaten02
                                            GB(1) = NsdD_Head_Hyakaten02

                                            ReDim GB_F(1)
                                            GB_F(0) = GB_Footer_Hyakaten02
                                            GB_F(1) = NsdD_Footer_Hyakaten02

                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu
                                            ReDim GB(1)
                                            GB(0) = GB_Head_Kagu
                                            GB(1) = NsdD_Head_Kagu1

                                            ReDim GB_F(1)
                                            GB_F(0) = GB_Footer_Kagu
                                            GB_F(1) = NsdD_Footer_Kagu1

                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi
                                            ReDim GB(1)
                                            GB(0) = GB_Head_Kashi
                                            GB(1) = NsdD_Head_Kashi1

                                            ReDim GB_F(1)
                                            GB_F(0) = GB_Footer_Kashi
                                            GB_F(1) = NsdD_Footer_Kashi1

                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai
                                            ReDim GB(1)
                                            GB(0) = GB_Head_Gyousai
                                            GB(1) = NsdD_Head_Gyousai1

                                            ReDim GB_F(1)
                                            GB_F(0) = GB_Footer_Gyousai
                                            GB_F(1) = NsdD_Footer_Gyousai1

                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C
                                            ReDim GB(1)
                                            GB(0) = GB_Head_TypeC
                                            GB(1) = NsdD_Head_TypeC1

                                            ReDim GB_F(1)
                                            GB_F(0) = GB_Footer_TypeC
                                            GB_F(1) = NsdD_Footer_TypeC1

                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E
                                            ReDim GB(1)
                                            GB(0) = GB_Head_TypeE
                                            GB(1) = NsdD_Head_TypeE1

                                            ReDim GB_F(1)
                                            GB_F(0) = GB_Footer_TypeE
                                            GB_F(1) = NsdD_Footer_TypeE1

                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports
                                            ReDim GB(1)
                                            GB(0) = GB_Head_Sport
                                            GB(1) = NsdD_Head_Sport1

                                            ReDim GB_F(1)
                                            GB_F(0) = GB_Footer_Sport
                                            GB_F(1) = NsdD_Footer_Sport1

                                        Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                                            ReDim GB(1)
                                            GB(0) = GB_Head_Turnaround
                                            GB(1) = NsdD_Head_Turnaround1

                                            ReDim GB_F(1)
                                            GB_F(0) = GB_Footer_Turnaround
                                            GB_F(1) = NsdD_Footer_Turnaround1
                                    End Select
                                    'ヘッダFooterの色を一時変更(削除チェック中)
                                    BackColor(0) = GB(0).BackColor
                                    ' GBBackColor is read through late binding, so it is resolved
                                    ' on the actual group box object at run time.
                                    BackColor(1) = GB(0).GBBackColor
                                    BackColor(2) = GB(1).BackColor

                                    SetBackColor(0) = GB_F(0).BackColor
                                    SetBackColor(1) = GB_F(0).GBBackColor
                                    SetBackColor(2) = GB_F(1).BackColor

                                    ' Header and footer are painted red only while the delete
                                    ' question is open.
                                    GB(0).BackColor = System.Drawing.Color.Red
                                    GB(0).GBBackColor = System.Drawing.Color.Red
                                    GB(1).BackColor = System.Drawing.Color.Red

                                    GB_F(0).BackColor = System.Drawing.Color.Red
                                    GB_F(0).GBBackColor = System.Drawing.Color.Red
                                    GB_F(1).BackColor = System.Drawing.Color.Red

                                    ' Entry i lines up with Controls(i), and only labels get a
                                    ' value, so entries for other controls stay Nothing and are
                                    ' skipped when colours are restored. Labels are set to
                                    ' Transparent so the red panel shows through behind them.
                                    ReDim NowLabelBackColor(GB(1).Controls.Count - 1)
                                    For i As Integer = 0 To GB(1).Controls.Count - 1
                                        If TypeOf (GB(1).Controls(i)) Is Label Then

                                            NowLabelBackColor(i) = GB(1).Controls(i).BackColor

                                            GB(1).Controls(i).BackColor = Color.Transparent

                                        End If

                                    Next

                                    ' Same bookkeeping for the footer panel's labels, kept in a
                                    ' separate array because the two panels have different control
                                    ' counts.
                                    ReDim NowFLabelBackColor(GB_F(1).Controls.Count - 1)

                                    For i As Integer = 0 To GB_F(1).Controls.Count - 1
                                        If TypeOf (GB_F(1).Controls(i)) Is Label Then

                                            NowFLabelBackColor(i) = GB_F(1).Controls(i).BackColor

                                            GB_F(1).Controls(i).BackColor = Color.Transparent

                                        End If

                                    Next

                                End With

                                ' The default button is No (Button2), so pressing Enter on this
                                ' dialog cancels the deletion.
                                If NSDMsgBox(MsgText, MessageBoxButtons.YesNo, , MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, Me) = Windows.Forms.DialogResult.Yes Then
                                    Dim BlnDelete_OK As Boolean = False
                                    MsgText = "伝票の削除に失敗しました。"
                                    ' Describes the slip for the read and delete calls: one header
                                    ' table and one detail table, picked by the form's slip style.
                                    ' If the style matches none of the four cases, the file
                                    ' numbers keep their default value.
                                    Dim DenpyouInfo As NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO = New NSDDataFile.NSD_DENPYOU_DATA_STYLE_INFO()
                                    With DenpyouInfo
                                        ReDim .Int_HeaderFileNo(0)
                                        ReDim .Int_MeisaiFileNo(0)
                                        Select Case Me.IntCls_DenpyouSaikenStyle
                                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                                                .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageDenpyou)
                                                .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_UriageMeisai)

                                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                                                .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_NyukinDenpyou)
                                                .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_NyukinMeisai)

                                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                                                .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiireDenpyou)
                                                .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiireMeisai)

                                            Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                                                .Int_HeaderFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiharaiDenpyou)
                                                .Int_MeisaiFileNo(0) = ClsPub_Table.IntPub_TableFileNo(NSDSystemTable.TableNo.Tbl_SiharaiMeisai)

                                        End Select
                                        ReDim .Int64_HeaderRecodeNo(0)
                                        .Int64_HeaderRecodeNo(0) = Me.IntCls64_ReadDataID 'データは1件<=なので添字０に伝票ID設定
                                        ' Header and detail rows are read together and linked by
                                        ' the header ID stored in each detail row, under the field
                                        ' named in StrPub_Field_Name_DenpyouMeisaiID.
                                        .Int_DataStyle = NSDDataFile.NSD_DENPYOU_DATA_STYLE.STYLE_HEAD_MEISAI
                                        .Int_HeaderMeisaiLinkStyle = NSD_DENPYOU_DATA_LINK_STYLE.STYLE_HEAD_DATA_IN_MEISAI_ID
                                        .Int_MeisaiHeaderID_SearchNo = 0 '検索キー番号0を使用する(伝票IDで検索している)
                                        .Str_HeaderMeisaiId_Field = StrPub_Field_Name_DenpyouMeisaiID
                                    End With
                                    ' The same intIndex variable is passed first to the read call
                                    ' and then to the delete call.
                                    Dim intIndex As Integer = 0

                                    '伝票を削除
                                    If ClsPub_DataFile.Read_DenpyouFile(DenpyouInfo, intIndex, NSDDataFile.NSD_DENPYOU_READ_STYLE.STYLE_HEADER_AND_MEISAI) = True Then
                                        '削除処理実行
                                        If ClsPub_DataFile.Delete_Denpyou(DenpyouInfo, intIndex) = True Then
                                            ' MsgText starts as the failure text and changes only
                                            ' here or when the read fails, so a delete that
                                            ' returns False reports failure.
                                            MsgText = "伝票を削除しました。"
                                            BlnDelete_OK = True
                                        End If
                                    Else
                                        ' A failed read skips the delete entirely and leaves
                                        ' BlnDelete_OK False.
                                        MsgText = "削除する伝票を読み込めません。"
                                    End If

                                    ' The result is shown for all three outcomes: deleted, delete
                                    ' failed, or slip not readable.
                                    Call NSDMsgBox(MsgText, MessageBoxButtons.OK, , MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                                    If BlnDelete_OK = True Then
                                        '前画面に戻る処理(削除データ検索キーを消して、再表示or新規表示)
                                        If Cls_SearchKeyList Is Nothing = True OrElse Cls_SearchKeyList.Length <= 1 Then
                                            '新規表示
                                            Me.BlnCls_NotClearDispDataNo = True
                                            ' With at most one search key left, nothing remains to
                                            ' page to, so the screen is reset to a blank new slip.
                                            Try
                                                Clear_ReadIDInfo()
                                                Me.Btn_New_Click_Sub(False, True)
                                            Catch ex As Exception
                                            Finally
                                                ' Cleared in Finally so a failure in the new-slip
                                                ' setup cannot leave the flag set.
                                                Me.BlnCls_NotClearDispDataNo = False
                                            End Try
                                            ' The count label is refreshed from the data file's
                                            ' total record count rather than from the search list.
                                            Me.SetLbl_MaxDataCount(ClsPub_DataFile.GetDataCount(Cls_FileInfo, NSDDataFile.NSD_DATA_USE_KIND.USE_UNKNOWN))
                                        Else
                                            Dim NewSearchList() As NSDDataFile.NSD_DATA_SearchKeyInfo = Nothing
                                            ' The new list is one shorter and skips the entry of
                                            ' the deleted slip. For example, with 5 keys and the
                                            ' 3rd shown (spinner 3, DispDataNo 2), keys 0, 1, 3
                                            ' and 4 are kept, the list length becomes 4, and
                                            ' position 3 now holds the former 4th slip.
                                            ReDim NewSearchList(Cls_SearchKeyList.Length - 2)
                                            Dim DispDataNo As Integer = Me.NUD_DispData.Value - 1 '削除された伝票№
                                            Dim intNewListCount As Integer = 0
                                            For i As Integer = 0 To Cls_SearchKeyList.Length - 1
                                                If i <> DispDataNo Then
                                                    NewSearchList(intNewListCount) = Cls_SearchKeyList(i)
                                                    intNewListCount += 1
                                                End If
                                            Next
                                            Cls_SearchKeyList = NewSearchList
                                            With Me.NUD_DispData
                                                Me.SetLbl_MaxDataCount(Cls_SearchKeyList.Length)
                                                ' When the spinner already shows that position,
                                                ' setting Value would not raise ValueChanged, so the
                                                ' handler is called directly to show the slip that
                                                ' moved into the position; otherwise setting Value
                                                ' triggers it.
                                                If .Value = CDec(DispDataNo + 1) Then
                                                    NUD_DispData_ValueChanged(Me.NUD_DispData, Nothing)
                                                Else
                                                    .Value = CDec(DispDataNo + 1)
                                                End If
                                            End With
                                        End If
                                    End If

                                End If
                            Catch ex As Exception
                            Finally
                                ' Runs whether the question was answered, the delete failed, or an
                                ' exception occurred, so the red highlight never stays on screen.
                                GB(0).BackColor = BackColor(0)
                                GB(0).GBBackColor = BackColor(1)
                                GB(1).BackColor = BackColor(2)

                                GB_F(0).BackColor = SetBackColor(0)
                                GB_F(0).GBBackColor = SetBackColor(1)
                                GB_F(1).BackColor = SetBackColor(2)

                                ' Only entries recorded for labels are written back, and each goes
                                ' to the control at the same index it was taken from.
                                If NowLabelBackColor IsNot Nothing Then
                                    For i As Integer = 0 To NowLabelBackColor.Count - 1
                                        If NowLabelBackColor(i) IsNot Nothing Then
                                            GB(1).Controls(i).BackColor = NowLabelBackColor(i)
                                        End If
                                    Next
                                End If

                                If NowFLabelBackColor IsNot Nothing Then
                                    For i As Integer = 0 To NowFLabelBackColor.Count - 1
                                        If NowFLabelBackColor(i) IsNot Nothing Then
                                            GB_F(1).Controls(i).BackColor = NowFLabelBackColor(i)
                                        End If
                                    Next
                                End If

                                ' Turns this handler back on only after all colours are restored.
                                BlnCls_Skip_TextBox_PreviewKeyDown = False
                            End Try
                        End If
                    Else
                        ' Looks for the detail line whose entry equals the sender. If no entry
                        ' matches, the key does nothing.
                        Dim bytFind As Boolean = False
                        Dim FindInt As Integer = 0
                        With Cls_NowDenpyouKind
                            For i As Integer = 0 To .Cls_MeisaiInfo.MaxCount - 1
                                If .Cls_MeisaiInfo(i).Equals(CtrlInfo) = True Then
                                    bytFind = True
                                    FindInt = i
                                    Exit For
                                End If
                            Next
                        End With
                        If bytFind = True Then
                            Dim MsgText As String = Nothing
                            MsgText = "明細行： " & (FindInt + 1).ToString & "行目を削除します。" & ControlChars.CrLf
                            MsgText += "よろしいですか？"

                            ' Unlike slip deletion, the default button here is Yes (Button1).
                            If NSDMsgBox(MsgText, MessageBoxButtons.YesNo, , MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                                With Cls_NowDenpyouKind.Cls_MeisaiInfo
                                    ' ColCount is the number of text boxes in one line. The shift
                                    ' assumes lines are stored one after another in Cls_TextBox
                                    ' with the same count each, so index ic + ColCount is the same
                                    ' column one line lower; with 8 boxes per line, box 40 takes
                                    ' its values from box 48.
                                    Dim ColCount As Integer = (.EndTextIndex(FindInt) - .StartTextIndex(FindInt) + 1)
                                    ' Raised so text-changed handlers ignore the values copied in
                                    ' during the shift.
                                    Me.IntCls_TextChanged_Skip = NSD_PG_TextChanged_Skip_No.Type_MeisaiSetting
                                    Try
                                        ' Each line from the deleted one down to the
                                        ' second-to-last takes the next line's text, Tag and
                                        ' record number, which moves every later line up by one.
                                        For il As Integer = FindInt To .MaxCount - 2
                                            For ic As Integer = .StartTextIndex(il) To .EndTextIndex(il)
                                                ' The line-number box is left out of the text copy
                                                ' so each row keeps its own number while the data
                                                ' moves.
                                                If .GyouNoText(il).SetTextBox.Equals(Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox) = False Then
                                                    Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox.Text = _
                                                        Cls_NowDenpyouKind.Cls_TextBox(ic + ColCount).SetTextBox.Text
                                                End If

                                                Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox.Tag = _
                                                    Cls_NowDenpyouKind.Cls_TextBox(ic + ColCount).SetTextBox.Tag

                                                ' The record number moves with the data, so each
                                                ' moved line still refers to the stored record it
                                                ' came from.
                                                CType(Cls_NowDenpyouKind.Cls_TextBox(ic).GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = _
                                                    CType(Cls_NowDenpyouKind.Cls_TextBox(ic + ColCount).GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo

                                            Next
                                        Next
                                        '最終行
                                        For ic As Integer = .StartTextIndex(.MaxCount - 1) To .EndTextIndex(.MaxCount - 1)
                                            ' The last line has nothing below it to copy from, so
                                            ' each of its boxes except the line-number box is
                                            ' reset by InitCtrol_TextBoxValue.
                                            If .GyouNoText(.MaxCount - 1).SetTextBox.Equals(Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox) = False Then
                                                Me.InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBox(ic))
                                            End If
                                        Next
                                    Catch ex As Exception
                                    End Try
                                    ' Reset after the Try so change handling resumes even if the
                                    ' shift stopped part way.
                                    Me.IntCls_TextChanged_Skip = NSD_PG_TextChanged_Skip_No.Type_Nothing
                                End With
                                ' The saved lines' record numbers and change counts move up with the
                                ' lines, so the slip is written with the lines left on screen.
                                For Each Ary As Array In New Array() {IntCls64_ReadMeisaiDataID, IntCls32_MeisaiChangeCount}
                                    ' The guard skips arrays that are missing or too short. For
                                    ' example, with length 6 and FindInt 1, elements 2 to 5 move
                                    ' to 1 to 4 and element 5 is cleared.
                                    If Ary IsNot Nothing AndAlso FindInt < Ary.Length Then
                                        Array.Copy(Ary, FindInt + 1, Ary, FindInt, Ary.Length - FindInt - 1)
                                        Array.Clear(Ary, Ary.Length - 1, 1)
                                    End If
                                Next
                                ' The screen now differs from the stored slip, so the write button
                                ' is enabled to allow saving it.
                                Call SetEnabled_WriteButton(True)
                            End If
                        End If
                    End If


                Case ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT
                    ' Insertion runs only when Cls_KeyInfo enables the insert key; otherwise the
                    ' key is ignored.
                    If Cls_KeyInfo(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_INSERT) Then
                        Dim CtrlInfo As NSDTextBox = sender
                        Dim bytFind As Boolean = False
                        Dim FindInt As Integer = 0
                        Dim MeisaiCount As Integer
                        With Cls_NowDenpyouKind
                            ' MaxCount is the default number of usable lines. Some slip kinds use
                            ' fewer lines, depending on the layout code typed into entry 3 of
                            ' Cls_TextBoxList.
                            MeisaiCount = .Cls_MeisaiInfo.MaxCount
                            '2016/08/24 仕入の最大行数を超える場合の例外への対応

                            Select Case Cls_NowDenpyouKind.Int_Kind
                                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_01
                                    '百貨店タイプ１の場合(5行・6行)
                                    '----------------------------------------------------

                                    Dim i As Integer = 3
                                    ' The entry's text is converted to an integer and compared
                                    ' with the layout codes: 5-line layouts give 5 usable lines
                                    ' and 6-line layouts give 6. Any other code keeps MaxCount.
                                    Select Case CType(Mdl_LowLevelFunction.ConvertInt32(Cls_NowDenpyouKind.Cls_TextBoxList(i).SetTextBox.Text), NSD_PG_D_Hyakaten01_DKind)
                                        Case NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_5Line, NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Itaku_5Line, NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_5Line_GaiMoji_Nothing, NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Itaku_5Line_GaiMoji_Nothing, NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_5Line_GaiMoji
                                            MeisaiCount = 5
                                            MeisaiCount = 5
                                        Case NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Itaku_6Line, NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Kaitori_6Line, NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_6Line, NSD_PG_D_Hyakaten01_DKind.D_Hyakaten_Tegaki6Line
                                            MeisaiCount = 6
                                    End Select

                                ' These kinds always use every line, so MeisaiCount stays at
                                ' MaxCount.
                                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Hyakaten_02, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kagu, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Kashi, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Gyousai, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_C, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Type_E, NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Sports

                                Case NSD_DenpyoDataInfo.NSD_DENPYOU_KIND.D_Turnaround
                                    Dim i As Integer = 3
                                    ' Turnaround layouts select 6, 9, 10 or 20 usable lines; codes
                                    ' not listed keep MaxCount.
                                    Select Case CType(Mdl_LowLevelFunction.ConvertInt32(Cls_NowDenpyouKind.Cls_TextBoxList(i).SetTextBox.Text), NSD_PG_D_Turnaround_DKind)
                                        '2016/09/27 ﾀｰﾝｵｰﾊﾞｰの2.3の場合も行数を再設定
                                        Case NSD_PG_D_Turnaround_DKind.D_Turnaround_1, NSD_PG_D_Turnaround_DKind.D_Turnaround_Type, NSD_PG_D_Turnaround_DKind.D_Turnaround_Type_1, NSD_PG_D_Turnaround_DKind.D_Turnaround_Tegaki, NSD_PG_D_Turnaround_DKind.D_Turnaround_Tegaki_1
                                            MeisaiCount = 6
                                        Case NSD_PG_D_Turnaround_DKind.D_Turnaround_2
                                            MeisaiCount = 9
                                        Case NSD_PG_D_Turnaround_DKind.D_Turnaround_3
                                            MeisaiCount = 10
                                        Case NSD_PG_D_Turnaround_DKind.D_Turnaround_4
                                            MeisaiCount = 20
                                    End Select
                            End Select

                            ' The search covers only the usable lines, so a box on a line past the
                            ' layout's count cannot start an insert.
                            For i As Integer = 0 To MeisaiCount - 1
                                If .Cls_MeisaiInfo(i).Equals(CtrlInfo) = True Then
                                    bytFind = True
                                    FindInt = i
                                    Exit For
                                End If
                            Next
                        End With
                        If bytFind = True Then
                            Dim MsgText As String = Nothing
                            Dim BlnMeisaiLineNoData As Boolean = False
                            With Cls_NowDenpyouKind.Cls_MeisaiInfo
                                'データあり
                                '-----------------------------------------------------------------
                                For ic As Integer = .StartTextIndex(MeisaiCount - 1) To .EndTextIndex(MeisaiCount - 1)
                                    ' The last usable line counts as in use only when some box in
                                    ' it has both non-empty Text and a non-empty Tag. Despite its
                                    ' name, BlnMeisaiLineNoData becomes True when such data is
                                    ' found, because the insert would push that line off the end.
                                    If Mdl_Common.NSDIsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox.Text) = True OrElse _
                                        Mdl_Common.NSDIsNullOrEmpty(Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox.Tag) = True Then
                                        'データなし
                                    Else
                                        BlnMeisaiLineNoData = True
                                        Exit For
                                    End If
                                Next
                            End With
                            '追加行が使用中の場合
                            If BlnMeisaiLineNoData = True Then
                                ' Insertion is refused, and nothing is shifted, when it would push
                                ' filled data off the last usable line.
                                MsgText = "これ以上、明細行の追加はできません。"
                                Call NSDMsgBox(MsgText, MessageBoxButtons.OK, , MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Me)

                            Else

                                With Cls_NowDenpyouKind.Cls_MeisaiInfo
                                    ' Same per-line box count as for deletion, taken from the line
                                    ' where the new blank line goes.
                                    Dim ColCount As Integer = (.EndTextIndex(FindInt) - .StartTextIndex(FindInt) + 1)
                                    ' Type_All is used here, whereas deletion uses
                                    ' Type_MeisaiSetting.
                                    Me.IntCls_TextChanged_Skip = NSD_PG_TextChanged_Skip_No.Type_All
                                    Try
                                        ' The copy runs from the bottom up, so each line is copied
                                        ' down before it is overwritten; a top-down pass would
                                        ' repeat the found line into every line below it. With
                                        ' FindInt 1 and MaxCount 6, lines move 4→5, 3→4, 2→3 and
                                        ' then 1→2. The range uses MaxCount, not MeisaiCount.
                                        For il As Integer = .MaxCount - 2 To FindInt Step -1
                                            For ic As Integer = .StartTextIndex(il) To .EndTextIndex(il)
                                                If .GyouNoText(il).SetTextBox.Equals(Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox) = False Then
                                                    Cls_NowDenpyouKind.Cls_TextBox(ic + ColCount).SetTextBox.Text = _
                                                        Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox.Text
                                                End If

                                                Cls_NowDenpyouKind.Cls_TextBox(ic + ColCount).SetTextBox.Tag = _
                                                    Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox.Tag

                                                CType(Cls_NowDenpyouKind.Cls_TextBox(ic + ColCount).GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo = _
                                                    CType(Cls_NowDenpyouKind.Cls_TextBox(ic).GeneralStyleNo, NSD_PG_TextBoxGeneralStyleNo).Int64_DataRecodeNo

                                            Next
                                        Next
                                        '追加行の初期化
                                        For ic As Integer = .StartTextIndex(FindInt) To .EndTextIndex(FindInt)
                                            ' The found line becomes the new blank line: each box
                                            ' except the line-number box has its text cleared and
                                            ' is then reset by InitCtrol_TextBoxValue.
                                            If .GyouNoText(FindInt).SetTextBox.Equals(Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox) = False Then
                                                Cls_NowDenpyouKind.Cls_TextBox(ic).SetTextBox.Text = Nothing
                                                Me.InitCtrol_TextBoxValue(Cls_NowDenpyouKind.Cls_TextBox(ic))
                                            End If
                                        Next

                                    Catch ex As Exception
                                    End Try
                                    ' Change handling resumes once the shift and blanking have
                                    ' finished or thrown.
                                    Me.IntCls_TextChanged_Skip = NSD_PG_TextChanged_Skip_No.Type_Nothing

                                End With

                            End If

                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region


End Class
