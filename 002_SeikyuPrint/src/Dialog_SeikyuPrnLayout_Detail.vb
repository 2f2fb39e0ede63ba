''' <summary>
''' A modal dialog for editing one item's print layout: horizontal style, width and alignment, fixed
''' count, indent, spacing, rows, maximum counts, date or format conversion, affixed strings, zero
''' suppression and font. Before ShowDialog the caller sets ItemInfo to the object to edit and
''' InitItemInfo to the defaults. Load copies ItemInfo into the controls through SetControlValue,
''' and the *_Sub helpers then enable or disable groups to match. OK writes every control back into
''' the same ItemInfo object, so the caller sees the edits through its own reference. Cancel writes
''' nothing, but a font chosen through the font dialog is already stored on ItemInfo.
''' </summary>
Public Class Dialog_SeikyuPrnLayout_Detail
    '
    'インターフェイス
    Private Cls_ItemInfo As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
    ''' <summary>
    ''' Defaults used by the reset button and passed to the font dialog; those paths reach its
    ''' Cls_Font without a null check, so a Nothing value ends them in the empty Catch.
    ''' </summary>
    Private Cls_InitItemInfo As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo = Nothing
    ''' <summary>
    ''' Optional; when not empty, Load appends it to the caption in square brackets.
    ''' </summary>
    Private StrCls_ItemName As String = Nothing
    ''' <summary>
    ''' Optional; when not empty, Load appends it to the caption after " - ", ahead of the item
    ''' name.
    ''' </summary>
    Private StrCls_TitleOrDataName As String = Nothing

    ''' <summary>
    ''' Saves the controls into Cls_ItemInfo in place, mirroring SetControlValue field by field,
    ''' then closes with OK.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            '印刷設定
            With Cls_ItemInfo
                '横設定
                If RB_Horizontal01.Checked = True Then
                    ' Only the first radio button maps to Style_Width; any other state stores
                    ' Style_FixInputCount.
                    .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                Else
                    .Int_HorizontalSettingStyle = CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                End If
                '印刷幅(文字数)(Sng_Print_Width_Count)
                .Sng_Print_Width_Count = CType(NUD_Width.Value, Single)
                '印刷幅の場所(Int_Print_Width_Align)
                If RB_Width01.Checked = True Then
                    ' The three-way choice falls through to Right whenever neither of the first
                    ' two buttons is checked; the row alignment below follows the same pattern
                    ' with Bottom.
                    .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Left
                ElseIf RB_Width02.Checked = True Then
                    .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Center
                Else
                    .Int_Print_Width_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                End If
                '[固定数]NUD_InputCount
                .Int_Print_FixCount = CType(NUD_InputCount.Value, Integer)
                '[固定数]Radioボタン
                If RB_Input01.Checked = True Then
                    .Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Left
                Else
                    .Int_Print_FixCount_Align = CYRIBEXClass.NSD_HorizontalAlignment.Right
                End If
                '横揃い設定で.[最大数]NUD_H_MaxCount
                .Int_HorizontalMaxCount = CType(NUD_H_MaxCount.Value, Integer)
                '[字下](Sng_Print_Paragraph_X)
                .Sng_Print_Paragraph_X = CType(NUD_Paragraph_X.Value, Single)

                '[字間](Sng_Print_Width_Space)
                .Sng_Print_Width_Space = CType(NUD_StringSpace.Value, Single)
                '縦設定で[行数]NUD_Row
                .Sng_Print_Row_Count = CType(NUD_Row.Value, Single)
                '印刷場所行数(Int_Print_Row_Align)
                If RB_Row01.Checked = True Then
                    .Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Top
                ElseIf RB_Row02.Checked = True Then
                    .Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Center
                Else
                    .Int_Print_Row_Align = CYRIBEXClass.NSD_VerticalAlignment.Bottom
                End If
                '縦設定で[最大数]NUD_V_MaxCount
                .Int_VerticalMaxCount = CType(NUD_V_MaxCount.Value, Integer)

                '日付変換
                .Bln_DayChange = Chk_DayChange.Checked
                '日付変換フォーマット
                .Str_DayChangeFormat = Txt_DayChangeFormat.Text
                '変換フォーマット(Str_ChangeFormat)
                .Str_ChangeFormat = Txt_ChangeFormat.Text
                '確認サンプルデータ1(Str_SampleCheckData1)
                .Str_SampleCheckData1 = Txt_Sample1.Text
                '確認サンプルデータ2(Str_SampleCheckData2)
                .Str_SampleCheckData2 = Txt_Sample2.Text
                'データの前に追加する文字列(Str_Add_BeforeString)
                .Str_Add_BeforeString = Txt_AddBeforeStr.Text
                'データの後に追加する文字列(Str_Add_AfterString)
                .Str_Add_AfterString = Txt_AddAfterStr.Text
                'データ値が0のときは出力しない(Bln_DataZeroNotOut)
                .Bln_DataZeroNotOut = CB_DataZeroNotOut.Checked

            End With
        Catch ex As Exception

        End Try
        ' Runs after the Try block, so the dialog returns OK even if an assignment above threw and
        ' the remaining fields were left unwritten.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaves Cls_ItemInfo's layout fields untouched; only the OK button writes them.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The object to edit, held by reference; the getter returns the same instance that OK
    ''' modified.
    ''' </summary>
    Public Property ItemInfo() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
        Get
            Return Cls_ItemInfo
        End Get
        Set(ByVal value As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
            Cls_ItemInfo = value
        End Set
    End Property

    Public Property InitItemInfo() As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo
        Get
            Return Cls_InitItemInfo
        End Get
        Set(ByVal value As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
            Cls_InitItemInfo = value
        End Set
    End Property

    Public Property ItemName() As String
        Get
            Return StrCls_ItemName
        End Get
        Set(ByVal value As String)
            StrCls_ItemName = value
        End Set
    End Property

    Public Property TitleOrDataName() As String
        Get
            Return StrCls_TitleOrDataName
        End Get
        Set(ByVal value As String)
            StrCls_TitleOrDataName = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the caption before filling the controls, e.g. caption "X", title "A" and item "B"
    ''' give "X - A [B]"; either part is skipped when null or empty.
    ''' </summary>
    Private Sub Dialog_PrnCoord_Detail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not String.IsNullOrEmpty(StrCls_TitleOrDataName) Then
                Me.Text = Me.Text & " - " & StrCls_TitleOrDataName
            End If
            If Not String.IsNullOrEmpty(StrCls_ItemName) Then
                Me.Text = Me.Text & " [" & StrCls_ItemName & "]"
            End If

            ' Fills the controls from the object being edited, not from the defaults.
            Call SetControlValue(Cls_ItemInfo)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies one item info object into the controls, and is shared by Load and the reset button.
    ''' After each group of values it calls the matching *_Sub directly. A ValueChanged or
    ''' CheckedChanged event fires only when a value actually changes, so without these calls the
    ''' group enabled states could stay stale. A value outside a NumericUpDown's Minimum and Maximum
    ''' throws, and the empty Catch then leaves every later control unchanged.
    ''' </summary>
    Private Sub SetControlValue(ByVal ClsVal_InitItemInfo As CYRIBEXPrinterPrintInfo.NSDPPI_Seikyu_ItemInfo)
        Try
            With ClsVal_InitItemInfo
                '横設定
                Select Case .Int_HorizontalSettingStyle
                    ' A style matching neither case leaves both radio buttons as they were.
                    Case CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_Width
                        RB_Horizontal01.Checked = True
                    Case CYRIBEXClass.NSD_Print_Horizontal_Setting_Style.Style_FixInputCount
                        RB_Horizontal02.Checked = True
                End Select
                '印刷幅(文字数)(Sng_Print_Width_Count)
                NUD_Width.Value = CType(.Sng_Print_Width_Count, Decimal)
                '印刷幅の場所(Int_Print_Width_Align)
                Select Case .Int_Print_Width_Align
                    Case CYRIBEXClass.NSD_HorizontalAlignment.Left
                        RB_Width01.Checked = True
                    Case CYRIBEXClass.NSD_HorizontalAlignment.Right
                        RB_Width03.Checked = True
                    Case CYRIBEXClass.NSD_HorizontalAlignment.Center
                        RB_Width02.Checked = True
                End Select
                ' Disables GB_Width when the width is 0 or 1.
                Call NUD_Width_ValueChanged_Sub()

                '[固定数]NUD_InputCount
                NUD_InputCount.Value = CType(.Int_Print_FixCount, Decimal)
                '[固定数]Radioボタン
                Select Case .Int_Print_FixCount_Align
                    Case CYRIBEXClass.NSD_HorizontalAlignment.Left
                        RB_Input01.Checked = True
                    Case CYRIBEXClass.NSD_HorizontalAlignment.Right
                        RB_Input02.Checked = True
                    Case Else
                        RB_Input01.Checked = True
                End Select
                ' The fixed-count alignment has a Case Else that falls back to Left, unlike the
                ' other alignments, which leave the buttons unchanged on an unknown value.
                Call NUD_InputCount_ValueChanged_Sub()

                ' Runs after both width and fixed-count settings are loaded, so exactly one of the
                ' two horizontal panels ends up enabled.
                Call RB_Horizontal01_CheckedChanged_Sub()
                '[字間]NUD_StringSpace
                NUD_StringSpace.Value = CType(.Sng_Print_Width_Space, Decimal)
                '横揃い設定で.[最大数]NUD_H_MaxCount
                NUD_H_MaxCount.Value = CType(.Int_HorizontalMaxCount, Decimal)
                '[字下](Sng_Print_Paragraph_X)
                NUD_Paragraph_X.Value = CType(.Sng_Print_Paragraph_X, Decimal)

                '縦設定で.[行数]NUD_Row
                NUD_Row.Value = CType(.Sng_Print_Row_Count, Decimal)
                '印刷場所行数(Int_Print_Row_Align)
                Select Case .Int_Print_Row_Align
                    Case CYRIBEXClass.NSD_VerticalAlignment.Top
                        RB_Row01.Checked = True
                    Case CYRIBEXClass.NSD_VerticalAlignment.Bottom
                        RB_Row03.Checked = True
                    Case CYRIBEXClass.NSD_VerticalAlignment.Center
                        RB_Row02.Checked = True
                End Select
                Call NUD_Row_ValueChanged_Sub()
                '縦設定で.[最大数]NUD_V_MaxCount
                NUD_V_MaxCount.Value = CType(.Int_VerticalMaxCount, Decimal)

                '日付変換
                Chk_DayChange.Checked = .Bln_DayChange
                '日付変換フォーマット
                Txt_DayChangeFormat.Text = .Str_DayChangeFormat
                '変換フォーマット(Str_ChangeFormat)
                Txt_ChangeFormat.Text = .Str_ChangeFormat
                '確認サンプルデータ1(Str_SampleCheckData1)
                Txt_Sample1.Text = .Str_SampleCheckData1
                '確認サンプルデータ2(Str_SampleCheckData2)
                Txt_Sample2.Text = .Str_SampleCheckData2
                ' Called after all five text fields are set, so the enabled states reflect the
                ' loaded date conversion flag.
                Call Chk_DayChange_CheckedChanged_Sub()

                'データの前に追加する文字列(Str_Add_BeforeString)
                Txt_AddBeforeStr.Text = .Str_Add_BeforeString
                'データの後に追加する文字列(Str_Add_AfterString)
                Txt_AddAfterStr.Text = .Str_Add_AfterString
                'データ値が0のときは出力しない(Bln_DataZeroNotOut)
                CB_DataZeroNotOut.Checked = .Bln_DataZeroNotOut

            End With

            ' Runs outside the With block and always reads Cls_ItemInfo's font, even when the
            ' defaults were passed in, so the reset button must replace that font first.
            Call Disp_FontName()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears both references on disposal; the caller still holds its own reference to the edited
    ''' object.
    ''' </summary>
    Private Sub Dialog_PrnCoord_Detail_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Try
            If Cls_ItemInfo IsNot Nothing Then
                Cls_ItemInfo = Nothing
            End If
            If Cls_InitItemInfo IsNot Nothing Then
                Cls_InitItemInfo = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub RB_Horizontal01_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_Horizontal01.CheckedChanged
        Try
            Call RB_Horizontal01_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enables P_Horizontal01 only for the width style; P_Horizontal02 always takes the opposite
    ''' state.
    ''' </summary>
    Private Sub RB_Horizontal01_CheckedChanged_Sub()
        Try
            P_Horizontal01.Enabled = RB_Horizontal01.Checked
            P_Horizontal02.Enabled = Not P_Horizontal01.Enabled
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Re-evaluates on each key release as well as on ValueChanged, so the group state follows what
    ''' is typed.
    ''' </summary>
    Private Sub NUD_InputCount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUD_InputCount.KeyUp
        Try
            Call NUD_InputCount_ValueChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub NUD_InputCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NUD_InputCount.ValueChanged
        Try
            Call NUD_InputCount_ValueChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enables GB_Width2 only when the fixed count is neither 0 nor 1. For example, 1 disables it
    ''' and 3 enables it.
    ''' </summary>
    Private Sub NUD_InputCount_ValueChanged_Sub()

        Dim BlnTmp_Enabled As Boolean

        Try
            BlnTmp_Enabled = False
            ' The Select compares the Decimal value, so a value such as 1.5 would also enable the
            ' group.
            Select Case NUD_InputCount.Value
                Case Is = 0, 1
                    'Nop
                Case Else
                    BlnTmp_Enabled = True
            End Select

            GB_Width2.Enabled = BlnTmp_Enabled

        Catch ex As Exception

        End Try

    End Sub

    Private Sub NUD_Width_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NUD_Width.KeyUp
        Try
            Call NUD_Width_ValueChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub NUD_Width_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NUD_Width.ValueChanged
        Try
            Call NUD_Width_ValueChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same rule as NUD_InputCount_ValueChanged_Sub, applied to the width and GB_Width:
    ''' values 0 and 1 disable the group.
    ''' </summary>
    Private Sub NUD_Width_ValueChanged_Sub()

        Dim BlnTmp_Enabled As Boolean

        Try
            BlnTmp_Enabled = False
            Select Case NUD_Width.Value
                Case Is = 0, 1
                    'Nop
                Case Else
                    BlnTmp_Enabled = True
            End Select

            GB_Width.Enabled = BlnTmp_Enabled

        Catch ex As Exception

        End Try

    End Sub

    Private Sub NUD_Row_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NUD_Row.ValueChanged
        Try
            Call NUD_Row_ValueChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike the width rule, only exactly 1 disables GB_Row. A row count of 0 leaves the group
    ''' enabled.
    ''' </summary>
    Private Sub NUD_Row_ValueChanged_Sub()
        Try
            GB_Row.Enabled = Not (NUD_Row.Value = 1)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks for Yes or No before resetting the form to the defaults.
    ''' </summary>
    Private Sub Btn_ReturnStd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_ReturnStd.Click
        Try
            If CYRIBEXMsgBox("設定内容を標準に戻します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) = Windows.Forms.DialogResult.Yes Then
                ' Replaces the edited font with the result of the default font's Clone, and does
                ' this before SetControlValue because that method's Disp_FontName reads
                ' Cls_ItemInfo's font. The other fields reach Cls_ItemInfo only when OK is
                ' pressed.
                Cls_ItemInfo.Cls_Font = CType(Cls_InitItemInfo.Cls_Font.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                Call SetControlValue(Cls_InitItemInfo)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Chk_DayChange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_DayChange.CheckedChanged
        Try
            Call Chk_DayChange_CheckedChanged_Sub()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Date conversion and general format conversion are mutually exclusive in the UI. Checking the
    ''' box enables the date format input and its preview, and disables the general format, both
    ''' samples and their preview labels; clearing it does the reverse.
    ''' </summary>
    Private Sub Chk_DayChange_CheckedChanged_Sub()
        Try
            Dim BlnTmp_DayChange As Boolean

            BlnTmp_DayChange = Chk_DayChange.Checked

            Txt_DayChangeFormat.Enabled = BlnTmp_DayChange
            Lbl_DayChangeFormat.Enabled = BlnTmp_DayChange
            Txt_ChangeFormat.Enabled = Not BlnTmp_DayChange
            Txt_Sample1.Enabled = Not BlnTmp_DayChange
            Txt_Sample2.Enabled = Not BlnTmp_DayChange
            Lbl_ChangeFormat.Enabled = Not BlnTmp_DayChange
            Lbl_ChangeFormatValue.Enabled = Not BlnTmp_DayChange
            Lbl_ChangeFormatValue2.Enabled = Not BlnTmp_DayChange

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows a live preview by passing the typed format, the current time and True to
    ''' CYRIBEXDate.GetDay_DateFormat. An empty format clears the preview label.
    ''' </summary>
    Private Sub Txt_DayChangeFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_DayChangeFormat.TextChanged
        Dim clsDateTime As New CYRIBEXDate
        Try
            If Not String.IsNullOrEmpty(Txt_DayChangeFormat.Text) Then
                Lbl_DayChangeFormat.Text = clsDateTime.GetDay_DateFormat(Txt_DayChangeFormat.Text, Now(), True)
            Else
                Lbl_DayChangeFormat.Text = Nothing
            End If

        Catch ex As Exception

        Finally
            ' Drops the helper instance whether or not formatting threw.
            clsDateTime = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Has no Try of its own; the shared _Sub catches exceptions.
    ''' </summary>
    Private Sub Txt_ChangeFormat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_ChangeFormat.TextChanged
        Call Txt_ChangeFormat_TextChanged_Sub()
    End Sub
    ''' <summary>
    ''' Previews the general format against both samples. It is shared with the sample TextChanged
    ''' handlers, so editing either the format or a sample refreshes both labels.
    ''' </summary>
    Private Sub Txt_ChangeFormat_TextChanged_Sub()
        Try
            If Not String.IsNullOrEmpty(Txt_ChangeFormat.Text) Then
                ' The sample is argument {0}, e.g. format "{0}円" with sample "100" shows "100円". A
                ' malformed format throws a FormatException, which is caught, and both labels keep
                ' their previous text.
                Lbl_ChangeFormatValue.Text = String.Format(Txt_ChangeFormat.Text, Txt_Sample1.Text)
                Lbl_ChangeFormatValue2.Text = String.Format(Txt_ChangeFormat.Text, Txt_Sample2.Text)
            Else
                Lbl_ChangeFormatValue.Text = Nothing
                Lbl_ChangeFormatValue2.Text = Nothing
            End If

        Catch ex As Exception

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Opens the font dialog for this item, and on OK stores the returned font straight into
    ''' Cls_ItemInfo. That store stays even if this dialog is later cancelled.
    ''' </summary>
    Private Sub Btn_Font_Click(sender As Object, e As EventArgs) Handles Btn_Font.Click

        Try
            Using NewDialog As New Dialog_Font
                With NewDialog
                    ' Hands over the edited font object itself, not a clone.
                    .FontInfo = Cls_ItemInfo.Cls_Font
                    ' The defaults are given as the result of Clone, so the font dialog's reset
                    ' works from its own instance.
                    .InitFontInfo = CType(Cls_InitItemInfo.Cls_Font.Clone, CYRIBEXClass.NSD_FontInfo.NSDFontInfo)
                    .ItemName = Cls_ItemInfo.Str_ItemName & "フォント"
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Cls_ItemInfo.Cls_Font = .FontInfo
                        Call Disp_FontName()
                    End If

                End With

            End Using

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the current font as its name followed by its size, drawn in the font's color.
    ''' </summary>
    Private Sub Disp_FontName()
        Try
            With Lbl_Font
                .ForeColor = Cls_ItemInfo.Cls_Font.FontColor
                .Text = Cls_ItemInfo.Cls_Font.FontName & " " & Cls_ItemInfo.Cls_Font.FontSize.ToString

            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sample edits only refresh the format preview; they are saved to Cls_ItemInfo on OK.
    ''' </summary>
    Private Sub Txt_Sample1_TextChanged(sender As Object, e As EventArgs) Handles Txt_Sample1.TextChanged
        Call Txt_ChangeFormat_TextChanged_Sub()
    End Sub

    Private Sub Txt_Sample2_TextChanged(sender As Object, e As EventArgs) Handles Txt_Sample2.TextChanged
        Call Txt_ChangeFormat_TextChanged_Sub()
    End Sub

End Class
