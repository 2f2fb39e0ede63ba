' A modal font-settings dialog that edits an NSDFontInfo. Before showing it, the caller sets
' FontInfo to the object being edited, InitFontInfo to the defaults used by the reset button, and
' ItemName to a title suffix. Load fills the font list and copies FontInfo into the controls. OK
' writes the controls back into FontInfo, which the caller reads through the FontInfo property
' after the dialog closes; Cancel closes without writing. Every handler swallows its exceptions,
' so a failing step silently skips the remaining ones in that handler.
Imports Menu.NSDClass

Public Class Dialog_Font

    '   Fields --------------------------------------------------------------------------------------
    '　　[   Const   ]
    '　　[  Private  ]
    Private Cls_FontInfo As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
    ''' <summary>
    ''' Read only by the reset button, which copies it into the controls and never into
    ''' Cls_FontInfo.
    ''' </summary>
    Private Cls_InitFontInfo As NSDClass.NSD_FontInfo.NSDFontInfo = Nothing
    ''' <summary>
    ''' Appended to the window title in brackets on Load.
    ''' </summary>
    Private StrCls_ItemName As String = Nothing
    '　　[  Public   ]

    '   Constructors --------------------------------------------------------------------------------
    '　　[  Private  ]
    '　　[  Public   ]
    '   Delegates -----------------------------------------------------------------------------------
    '   Events --------------------------------------------------------------------------------------
    '   Native Function References ------------------------------------------------------------------
    '   Properties ----------------------------------------------------------------------------------
    '　　[ ReadOnly  ]
    '　　[ WriteOnly ]
    '　　[   Both    ]
    '   Methods -------------------------------------------------------------------------------------
    '　　[  Private  ]
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Try
            With Cmb_Font
                If .SelectedIndex <> -1 Then
                    ' Skipped when nothing is selected, so the previous FontName is kept.
                    Cls_FontInfo.FontName = .Items(.SelectedIndex)
                End If
            End With
            Cls_FontInfo.FontColor = Pic_FontColor.BackColor
            ' NumericUpDown holds a Decimal while FontSize is Single, hence the conversion here
            ' and the reverse CDec on Load.
            Cls_FontInfo.FontSize = CSng(NUD_FontSize.Value)
            Cls_FontInfo.FontBold = Chk_FondBold.Checked
            Cls_FontInfo.FontItalic = Chk_FontItaric.Checked
            Cls_FontInfo.FontStrikeout = Chk_FontStrikeout.Checked
            Cls_FontInfo.FontUnderline = Chk_FontUnderline.Checked
        Catch ex As Exception

        End Try
        ' Because the result is set to OK before closing, the caller sees OK even if an exception
        ' above stopped the write-back partway.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        ' Nothing is written to Cls_FontInfo here, so the caller's object keeps its Load-time
        ' values.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    '　　[  Public   ]
    ''' <summary> NSD_FontInfo.NSDFontInfo格納変数 </summary> 
    Public Property FontInfo() As NSDClass.NSD_FontInfo.NSDFontInfo
        Get
            Return Cls_FontInfo
        End Get
        Set(value As NSDClass.NSD_FontInfo.NSDFontInfo)
            Cls_FontInfo = value
        End Set
    End Property
    ''' <summary> 初期値表示用NSD_FontInfo.NSDFontInfo格納変数 </summary> 
    Public Property InitFontInfo() As NSDClass.NSD_FontInfo.NSDFontInfo
        Get
            Return Cls_InitFontInfo
        End Get
        Set(value As NSDClass.NSD_FontInfo.NSDFontInfo)
            Cls_InitFontInfo = value
        End Set
    End Property
    ''' <summary> タイトル追記用文字列格納変数 </summary> 
    Public Property ItemName() As String
        Get
            Return StrCls_ItemName
        End Get
        Set(value As String)
            StrCls_ItemName = value
        End Set
    End Property
    Private Sub Dialog_Font_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' With no ItemName, the title is left as designed.
            If Not String.IsNullOrEmpty(StrCls_ItemName) Then
                Me.Text = Me.Text & " [" & StrCls_ItemName & "]"
            End If
            If Cls_FontInfo Is Nothing Then
                ' Without FontInfo, the title may still change but every control keeps its
                ' designer default.
                Exit Sub
            End If
            With Cmb_Font
                '   初期化 """""""""""""""""""""""""""""""""""
                .Items.Clear()
                ' Always equal to i, so it is the combo index of the item just added.
                Dim intIndex As Integer = 0
                Dim intSelectedIndex As Integer = -1
                '   フォント表示 """""""""""""""""""""""""""""
                Using Cls_FontEnumeration As New NSD_FontInfo
                    For i As Integer = 0 To Cls_FontEnumeration.UseFontNameList.Length - 1
                        .Items.Add(Cls_FontEnumeration.UseFontNameList(i))
                        ' Later matches overwrite earlier ones; for the list A, B, A with FontName
                        ' A, index 2 is selected.
                        If Cls_FontInfo.FontName = Cls_FontEnumeration.UseFontNameList(i) Then
                            intSelectedIndex = intIndex
                        End If
                        intIndex += 1
                    Next
                End Using
                If intSelectedIndex = -1 Then
                    ' An unknown font name falls back to the first list entry, which OK will then
                    ' write back as FontName.
                    intSelectedIndex = 0
                End If
                .SelectedIndex = intSelectedIndex
            End With
            '   色設定
            Pic_FontColor.BackColor = Cls_FontInfo.FontColor
            ' NumericUpDown rejects values outside its Minimum and Maximum, so an out-of-range
            ' size jumps to the catch and leaves the check boxes below unset.
            NUD_FontSize.Value = CDec(Cls_FontInfo.FontSize)
            Chk_FondBold.Checked = Cls_FontInfo.FontBold
            Chk_FontItaric.Checked = Cls_FontInfo.FontItalic
            Chk_FontStrikeout.Checked = Cls_FontInfo.FontStrikeout
            Chk_FontUnderline.Checked = Cls_FontInfo.FontUnderline
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Dialog_Font_Disposed(sender As System.Object, e As System.EventArgs) Handles MyBase.Disposed
        Try
            ' Drops the references held by the form so the objects are no longer reachable through
            ' it.
            If Cls_FontInfo IsNot Nothing Then
                Cls_FontInfo = Nothing
            End If
            If Cls_InitFontInfo IsNot Nothing Then
                Cls_InitFontInfo = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_FontColor_Click(sender As System.Object, e As System.EventArgs) Handles Btn_FontColor.Click
        Try
            ' The picture box's BackColor is the working colour value that OK later copies into
            ' FontColor.
            Button_Color_Click(Pic_FontColor)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shared colour picker: the dialog opens on the box's current colour and changes it only when
    ''' the user confirms with OK.
    ''' </summary>
    Private Sub Button_Color_Click(ByRef ClRef_PicBox As PictureBox)
        Try
            Using DialogColor As New System.Windows.Forms.ColorDialog()
                With DialogColor
                    .Color = ClRef_PicBox.BackColor
                    If .ShowDialog() = DialogResult.OK Then
                        ClRef_PicBox.BackColor = .Color
                    End If
                End With
            End Using

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Btn_ReturnStd_Click(sender As System.Object, e As System.EventArgs) Handles Btn_ReturnStd.Click
        Try
            ' Any answer other than Yes leaves the controls untouched.
            If Mdl_Msg.NSDMsgBox("設定内容を標準に戻します。" & vbCrLf & "よろしいですか？", MessageBoxButtons.YesNo, Nothing, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Me) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If

            ' Only the controls are reset; the font name selection is left as it is, and
            ' Cls_FontInfo changes only if OK is pressed afterwards.
            With Cls_InitFontInfo
                Pic_FontColor.BackColor = .FontColor
                NUD_FontSize.Value = CDec(.FontSize)
                Chk_FondBold.Checked = .FontBold
                Chk_FontItaric.Checked = .FontItalic
                Chk_FontStrikeout.Checked = .FontStrikeout
                Chk_FontUnderline.Checked = .FontUnderline
            End With
        Catch ex As Exception

        End Try
    End Sub


    '　　[  Public   ]


End Class
