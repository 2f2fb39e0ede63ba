Option Explicit On

''' <summary>
''' ファイルの詳細。取り込む CSV ファイルの区切り文字と文字コードを、読込設定(ReadDataInfo)に設定する。
''' </summary>
Public Class Dialog_FileInfo

    ''' <summary>
    ''' Supplied by the caller through ReadDataInfo before the form loads. Load reads the current
    ''' settings from it, OK writes the new ones into it, and the caller reads them back through the
    ''' same property.
    ''' </summary>
    Private Cls_ReadDataInfo As NSD_Denpyo_ReadData_Info = Nothing

    '文字コード(Cmb_Encode の並び)
    Private ReadOnly IntCls_CodePage() As Integer = New Integer() {932, 65001, 1200, 51932}
    ''' <summary>
    ''' Matches IntCls_CodePage entry by entry; for example, index 1 names code page 65001. Load and
    ''' OK both convert through the combo index, so the two arrays must keep the same length and
    ''' order.
    ''' </summary>
    Private ReadOnly StrCls_CodePageName() As String = New String() {"シフトJIS", "UTF-8", "UTF-16", "EUC-JP"}
    '区切り文字(Cmb_Delimiters の並びは NSD_D_CSV_DELIMITERS_STYLE の順)
    Private ReadOnly StrCls_DelimitersName() As String = New String() {"カンマ", "タブ", "コロン", "セミコロン", "スペース", "縦棒", "その他"}

    ''' <summary>設定する読込設定</summary>
    Public Property ReadDataInfo() As NSD_Denpyo_ReadData_Info
        Get
            Return Cls_ReadDataInfo
        End Get
        Set(ByVal value As NSD_Denpyo_ReadData_Info)
            Cls_ReadDataInfo = value
        End Set
    End Property

    Private Sub Dialog_FileInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Init_PGControl(Me)

            ' The delimiter combo index is the NSD_D_CSV_DELIMITERS_STYLE value itself. For this
            ' to work, StrCls_DelimitersName must stay in enum order, with その他 sitting at
            ' STYLE_OTHER's value.
            Cmb_Delimiters.Items.Clear()
            Cmb_Delimiters.Items.AddRange(StrCls_DelimitersName)
            Cmb_Encode.Items.Clear()
            Cmb_Encode.Items.AddRange(StrCls_CodePageName)

            With Cls_ReadDataInfo
                ' A stored value outside the list's range makes this assignment throw. The catch
                ' below then skips the rest of Load.
                Cmb_Delimiters.SelectedIndex = CInt(.Cls_Csv_Info.Int_Delimiters)
                If .Cls_Csv_Info.Int_Delimiters = NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_OTHER Then
                    ' The typed character is loaded only for その他. For the other styles, the text
                    ' box keeps its designer text.
                    Txt_Delimiters.Text = .Cls_Csv_Info.Str_Delimiters
                End If
                Dim IntIndex As Integer = 0
                If .Cls_Encode IsNot Nothing Then
                    ' IndexOf returns -1 for a code page not in the list, such as 1252, and the
                    ' Math.Max below turns that into 0 (シフトJIS). With no encoding set, the index
                    ' also stays 0.
                    IntIndex = Array.IndexOf(IntCls_CodePage, .Cls_Encode.CodePage)
                End If
                Cmb_Encode.SelectedIndex = Math.Max(IntIndex, 0)
            End With
            ' Sets the text box's enabled state for the delimiter style just loaded.
            Call Cmb_Delimiters_SelectedIndexChanged(Nothing, Nothing)

            Using WinControl As New NSDClass.NSD_WindowsStartPosition
                WinControl.SetPosition(Me, NSDClass.NSD_WindowsStartPosition.NSD_FORM_START_POSITION.POSITION_CENTER)
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cmb_Delimiters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_Delimiters.SelectedIndexChanged
        ' Compares the combo index with the enum value, which relies on the list being in enum
        ' order.
        Txt_Delimiters.Enabled = (Cmb_Delimiters.SelectedIndex = NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_OTHER)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Call OK_Button_Click_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub OK_Button_Click_Sub()
        Try
            Dim IntStyle As NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE = CType(Cmb_Delimiters.SelectedIndex, NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE)
            ' Exactly one character is required, so "" and ";;" are both rejected. The text is not
            ' trimmed, so a single space is accepted as the delimiter.
            If IntStyle = NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_OTHER AndAlso Txt_Delimiters.Text.Length <> 1 Then
                Call NSDMsgBox("区切り文字を１文字入力してください。", _
                               MessageBoxButtons.OK, Nothing, _
                               MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Me)
                Txt_Delimiters.Focus()
                Exit Sub
            End If

            With Cls_ReadDataInfo
                .Cls_Csv_Info.Int_Delimiters = IntStyle
                If IntStyle = NSD_Denpyou_CSV_Info.NSD_D_CSV_DELIMITERS_STYLE.STYLE_OTHER Then
                    ' For the fixed styles, Str_Delimiters keeps whatever value it already held.
                    .Cls_Csv_Info.Str_Delimiters = Txt_Delimiters.Text
                End If
                ' Stores both the code page number and an Encoding built from it. If GetEncoding
                ' throws, the catch below leaves the dialog open, with the delimiter and page
                ' number already changed.
                .Int_CsvTextEncodePageNo = IntCls_CodePage(Math.Max(Cmb_Encode.SelectedIndex, 0))
                .Cls_Encode = System.Text.Encoding.GetEncoding(.Int_CsvTextEncodePageNo)
            End With

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
