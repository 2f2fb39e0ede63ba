' Prints the sales slip that is currently loaded in the form and handles the write button.
' Btn_Print_Click_Sub first checks that a record has been read and asks the user to confirm. It
' then records the chosen print pattern and checks the printer. Last, it resets the page range,
' hands a one-entry key list holding IntCls64_ReadDataID to ClsPub_DenpyouPrint and starts
' printing. The write handler only calls WriteData and reports any exception.
Imports System.Data.SqlClient
Imports NSD_DateToStr
Imports NSD_DenpyoDataInfo
Imports NSD_Code
Imports NSD_Ctrl
Imports NSD_Print
Imports NSDTanka

Partial Public Class SFrm_UriageMain
    Inherits System.Windows.Forms.Form

#Region "共通変数"

#Region "内部クラス"

#End Region

#Region "内部構造体"

#End Region

#Region "内部変数"
#Region "印刷ページ管理用キー"
#End Region

#Region "表示中の伝票レコードNo"

#End Region

#Region "排他制御No"

#End Region

#End Region

#End Region

#Region "内部メソッド"

#Region "印刷処理"
    ''' <summary>
    ''' 印刷処理
    ''' 呼出元はバーコード及び印刷ボタンイベント
    ''' </summary>
    Private Sub Btn_Print_Click_Sub(Optional ByVal BlnPara_MsgCancel As Boolean = False)

        Dim CLS_DPI As NSD_DenpyoDataInfo = Nothing             '印刷するための伝票情報引渡し用

        ' SetDenpyouExclusiveNo runs before any check, so it runs even when no slip has been read
        ' and the sub then exits.
        Try
            '排他制御状態とする -------------------------------------------------------------------------------------
            SetDenpyouExclusiveNo(False)                                                '排他制御状態とする

            '基本情報チェック ---------------------------------------------------------------------------------------
            'データが呼び出されているかをチェック
            If IntCls64_ReadDataID = 0 Then
                '印刷する伝票を呼び出してください。
                NSDMsgBox("印刷する伝票を呼び出してください。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Me)
                ' Exit Sub inside Try still runs the Finally block.
                Exit Sub
            End If

            ' Members set inside the With block below are set through this variable.
            Dim Cls_DenpyouKind As NSD_DenpyoDataInfo.NSD_DenpyouKindCtrlInfo = Cls_NowDenpyouKind     '印刷する伝票の種類クラス

            With Cls_DenpyouKind
                ' The value is read after SetDenpyouExclusiveNo(False) has run, and the same
                ' number indexes Cls_RunInfo further down.
                .Int_DenpyouExclusiveNo = IntCls_DenpyouExclusiveNo

                '印刷確認メッセージボックス -----------------------------------------------------------------------
                Dim strMessage As String                                        'メッセージ
                Dim DRslt As MsgBoxResult                                       'メッセージボックスの戻り

                '確認メッセージボックス呼び出し
                strMessage = "伝票を印刷します。" & vbCrLf & _
                             "よろしいですか？"

                '伝票種類が1種類には表示しない
                If Not Cmb_DenpyouKind.Items.Count = 1 Then
                    ' The kind name is put in front whenever the combo has any count other than
                    ' one, so an empty combo also shows it.
                    strMessage = "伝票種類：" & .Str_Name & vbCrLf & vbCrLf & strMessage
                End If

                If BlnPara_MsgCancel = True Then

                    ' With three buttons the default is Cancel. Cancel shows the dialog again, No
                    ' exits, and Yes leaves the loop and prints. DRslt is a MsgBoxResult but is
                    ' compared with DialogResult values; Yes, No and Cancel have the same numbers
                    ' in both.
                    Do
                        DRslt = NSDMsgBox(strMessage, MessageBoxButtons.YesNoCancel, Nothing, _
                            MessageBoxIcon.Question, MessageBoxDefaultButton.Button3, Me)
                        If DRslt = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                    Loop While DRslt = Windows.Forms.DialogResult.Cancel
                Else
                    'ＹＥＳでなければ終了
                    If NSDMsgBox(strMessage, MessageBoxButtons.YesNo, Nothing, _
                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = _
                      Windows.Forms.DialogResult.No Then
                        'キャンセル
                        Exit Sub
                    End If
                End If


                '印刷パターンNo
                .Cls_RunInfo.Cls_RunInfo(IntCls_DenpyouExclusiveNo).Int_PatternNo = Cmb_PrintPattern.SelectedIndex

                'プリンターの設定を確認
                If ClsPub_DenpyouPrint.IsSettingOkPrinter(Cls_DenpyouKind, Cmb_PrintPattern.SelectedIndex) = False Then
                    ' If the user answers No, or goes through the printer setup, printing carries
                    ' on without a second IsSettingOkPrinter check.
                    If NSDMsgBox("印刷するプリンターが設定されていません。" & vbCrLf & _
                        "プリンターを設定しますか？", MessageBoxButtons.YesNo, Nothing, _
                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                        'プリンターの設定処理
                        TSMI_SerPrinter_Click_Sub(Cls_DenpyouKind)

                    End If
                End If

                '印刷最終面を初期化 -------------------------------------------------------------------------------
                Dim srl As Integer
                ' Traced: srl = 0 gives IntCls_PrintPageNo = -1 and IntCls_PrintEndPageNo = 0, and
                ' these are reset on every print.
                Dim End_Pg As Integer
                srl = 0                                                                     '初期化
                End_Pg = 0                                                                  '印刷最終面も設定
                IntCls_PrintPageNo = srl - 1                                                '全てのページを対象にする
                IntCls_PrintEndPageNo = End_Pg                                              '印刷しない最後のページ

                ' CLS_DPI is used only for this kind conversion; Finally sets it back to Nothing.
                CLS_DPI = New NSD_DenpyoDataInfo
                ' Int_Kind of the selected kind is mapped to the header kind that the print object
                ' uses.
                ClsPub_DenpyouPrint.DenpyouKind = CLS_DPI.GetNO_DenpyouKindToUriageDenpyouHeaderKind(.Int_Kind)

                '印刷データ受け渡し用の検索情報
                Dim CLS_KeyInfo As New NSDDataFile.NSD_DATA_SearchKeyInfo               '検索情報クラス
                CLS_KeyInfo.Int64_RecodeNo = IntCls64_ReadDataID                            'レコードNo

                ' Any keys left from an earlier print are removed, so the new list holds only the
                ' record on screen.
                If Not ClsPub_DenpyouPrint.KeysList Is Nothing Then
                    ClsPub_DenpyouPrint.KeysList.Clear()
                    ClsPub_DenpyouPrint.KeysList = Nothing
                End If

                ClsPub_DenpyouPrint.KeysList = New ArrayList
                ' The key list has exactly one entry, so one slip is printed per call.
                ClsPub_DenpyouPrint.KeysList.Add(CLS_KeyInfo)                               '印刷対象のレコードを渡す

                'プレビュー実行
                ClsPub_DenpyouPrint.DispDenpyou_Print(Cls_DenpyouKind, Cmb_PrintPattern.SelectedIndex)

                '終了メッセージ
                NSDMsgBox("印刷しました。", MessageBoxButtons.OK, Nothing, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Me)
            End With

        Catch ex As Exception
            ' Any exception ends the print with a message, and Finally still releases CLS_DPI.
            NSDMsgBox("印刷に失敗しました。" & vbCrLf & ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Exit Sub
        Finally
            CLS_DPI = Nothing
        End Try

    End Sub

#End Region

#End Region

#Region "その他イベント"

    ''' <summary>
    ''' 書き込みボタン押し
    ''' </summary>
    Private Sub Btn_Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Write.Click
        ' The only work here is WriteData; any exception from it is caught and shown here, not
        ' passed on to the caller.
        Try

            '書き込み処理
            WriteData()

        Catch ex As Exception
            ' A failed write ends with a message to the user.
            NSDMsgBox("書き込みに失敗しました。" & vbCrLf & ex.Message, MessageBoxButtons.OK, Nothing, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Me)
            Exit Sub
        End Try
    End Sub

#End Region

End Class
