Option Explicit On

''' <summary>
''' データ用フォルダを新しく登録するとき、伝票(売上・入金)ごとに伝票番号の付け方と開始番号を聞く。
''' 結果は DenpyouNoInfo に入り、SFrm_Main が WriteDenpyouNoInfo で保存し、開始番号を伝票の台帳の
''' 採番カウントに渡す。開始番号は「番号のみ」のときだけ(日付の付く番号は日付ごとに１から振られる)。
''' </summary>
Public Class Dialog_DenpyouNo

    ''' <summary>
    ''' Voucher type this dialog is set up for. The caller sets it through SaikenStyle before
    ''' showing the form, because Load reads it to build Cls_DenpyouNoInfo and to choose the title.
    ''' If it is left at STYLE_UNKNOWN, no Case matches and the title label keeps its designer text.
    ''' </summary>
    Private IntCls_SaikenStyle As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE = NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_UNKNOWN
    ''' <summary>
    ''' Created in Load, filled in by OK_Button_Click_Sub and handed out by DenpyouNoInfo. It stays
    ''' Nothing until Load has run.
    ''' </summary>
    Private Cls_DenpyouNoInfo As NSDSystemTable.CYRIBEXDenpyouNo_Info = Nothing

    '伝票番号の種類(Cmb_NoStyle の並び)
    Private ReadOnly IntCls_NoStyle() As NSDDataFile.NSD_DENPYOU_NO_STYLE = New NSDDataFile.NSD_DENPYOU_NO_STYLE() { _
        NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_NO, _
        NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM4, _
        NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM5, _
        NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year6, _
        NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_Year7, _
        NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM6, _
        NSDDataFile.NSD_DENPYOU_NO_STYLE.STYLE_YM7}
    ''' <summary>
    ''' Display names for Cmb_NoStyle. Entry N must describe IntCls_NoStyle(N), because
    ''' OK_Button_Click_Sub uses the selected index directly on that array. Both arrays hold seven
    ''' entries and must keep the same order.
    ''' </summary>
    Private ReadOnly StrCls_NoStyleName() As String = New String() { _
        "番号のみ", _
        "[年2桁・月]_[番号]", _
        "[月3桁]_[番号]", _
        "[年4桁]_[番号]", _
        "[年6桁・月2桁]_[番号]", _
        "年月6桁", _
        "年月7桁"}

#Region "定義値"
    ''' <summary>設定する伝票(売上・入金・仕入・支払)</summary>
    Public Property SaikenStyle() As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE
        Get
            Return IntCls_SaikenStyle
        End Get
        Set(ByVal value As NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE)
            IntCls_SaikenStyle = value
        End Set
    End Property

    ''' <summary>設定した伝票番号の情報(OK のとき)</summary>
    Public ReadOnly Property DenpyouNoInfo() As NSDSystemTable.CYRIBEXDenpyouNo_Info
        Get
            Return Cls_DenpyouNoInfo
        End Get
    End Property
#End Region

    Private Sub Dialog_DenpyouNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            ' Built from the voucher type. It also supplies the Str_YmdName list used to fill the
            ' date field combo below, so it must exist before that combo is filled.
            Cls_DenpyouNoInfo = New NSDSystemTable.CYRIBEXDenpyouNo_Info(IntCls_SaikenStyle)

            Select Case IntCls_SaikenStyle
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Uriage
                    Lbl_Title.Text = "売上伝票の伝票番号を設定してください。"
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Nyukin
                    Lbl_Title.Text = "入金伝票の伝票番号を設定してください。"
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siire
                    Lbl_Title.Text = "仕入伝票の伝票番号を設定してください。"
                Case NSDSystemTableWrite.NSD_DENPYOU_SAIKEN_STYLE.STYLE_Siharai
                    Lbl_Title.Text = "支払伝票の伝票番号を設定してください。"
            End Select

            Cmb_NoStyle.Items.Clear()
            Cmb_NoStyle.Items.AddRange(StrCls_NoStyleName)
            ' Index 0 is 番号のみ, so the dialog opens with the start number as the active input.
            Cmb_NoStyle.SelectedIndex = 0

            Cmb_YmdField.Items.Clear()
            If Cls_DenpyouNoInfo.Str_YmdName IsNot Nothing Then
                Cmb_YmdField.Items.AddRange(Cls_DenpyouNoInfo.Str_YmdName)
            End If
            If Cmb_YmdField.Items.Count > 0 Then
                ' Preselects the last date field name. With an empty list, SelectedIndex stays -1.
                Cmb_YmdField.SelectedIndex = Cmb_YmdField.Items.Count - 1
            End If
            ' Applies the enable rules for the selected style once both combos are filled.
            Call Cmb_NoStyle_SelectedIndexChanged(Nothing, Nothing)

            ' Default start number shown to the user.
            Txt_StartNo.Text = "1"

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Also called from Load with Nothing arguments. Index 0 disables the date field and enables
    ''' the start number. Any other index does the reverse, so exactly one of the two inputs is
    ''' active at a time.
    ''' </summary>
    Private Sub Cmb_NoStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_NoStyle.SelectedIndexChanged
        Try
            '日付で番号を付けるときだけ日付の種類を選ぶ(開始番号は番号のみのとき)
            Cmb_YmdField.Enabled = (Cmb_NoStyle.SelectedIndex > 0)
            Lbl_YmdField.Enabled = Cmb_YmdField.Enabled
            Txt_StartNo.Enabled = Not Cmb_YmdField.Enabled
            Lbl_StartNo.Enabled = Txt_StartNo.Enabled
        Catch ex As Exception

        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Validates the input, writes the choices into Cls_DenpyouNoInfo and closes with OK. When
    ''' validation fails, it shows a message, focuses the field and returns with the dialog still
    ''' open.
    ''' </summary>
    Friend Sub OK_Button_Click_Sub()
        Try
            Dim StrStartNo As String = Nothing
            Using Info As New NSDClass.NSD_StringInfo
                StrStartNo = Info.NSDTrim(Txt_StartNo.Text)
            End Using

            ' Starts at 1 so that date styles, whose start number box is disabled, always store 1.
            Dim Int64StartNo As Long = 1
            ' Checked only while the box is enabled. For example, " 12 " trims to 12 and passes.
            ' "0" parses but fails the >= 1 rule. "abc", and numbers beyond the Long range, fail
            ' TryParse.
            If Txt_StartNo.Enabled AndAlso (String.IsNullOrEmpty(StrStartNo) OrElse Long.TryParse(StrStartNo, Int64StartNo) = False OrElse Int64StartNo < 1) Then
                Call NSDMsgBox("開始番号は１以上の数字で入力してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Txt_StartNo.Focus()
                Exit Sub
            End If

            With Cls_DenpyouNoInfo
                ' Math.Max maps an index of -1 (nothing selected) to the first style.
                .Int_DenpyoNoStyle = IntCls_NoStyle(Math.Max(Cmb_NoStyle.SelectedIndex, 0))
                If Cmb_YmdField.Enabled Then
                    ' Stores the position in the Str_YmdName list. This is -1 if that list was
                    ' empty.
                    .Int_YmdFieldNo = Cmb_YmdField.SelectedIndex
                Else
                    ' -1 marks that no date field is used by the number-only style.
                    .Int_YmdFieldNo = -1
                End If
                .Int64_StartNo = Int64StartNo
            End With

            ' The caller should read DenpyouNoInfo only after an OK result.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' On Cancel, DenpyouNoInfo still returns the object created in Load, with none of the
        ' dialog's choices written into it.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
