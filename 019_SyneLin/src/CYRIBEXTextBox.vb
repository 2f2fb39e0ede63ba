Option Explicit On

''' <summary>
''' TextBoxのコントロールプロパティクラス
''' 入力種類（INPUT_STRING）に合わせて入力を制限・整形し、フォーカス時の色・文字サイズ、
''' ヘルプボタン（カレンダー・一覧）の起動、関連ラベルの色替えを行い、イベントを呼び出し元に渡す。
''' 呼び出し元は NSDTextBox として作成する（NSDTextBox.vb）。列挙は NSD・CYRIBEX どちらの名前でもここにある。
''' </summary>
Public Class CYRIBEXTextBox
    Implements IDisposable

#Region "列挙"

    ''' <summary>
    ''' 入力できる文字の種類（値はデータの設定にも保存される）
    ''' </summary>
    Public Enum INPUT_STRING As Integer
        ''' <summary>
        ''' Each value selects a branch in IsInputChar on every keystroke and in SetText_LostFocus
        ''' when focus leaves. ALL, Auto and ALL_And_NotInputChar fall to the default branch and
        ''' accept every character.
        ''' </summary>
        ALL = 0                         '全て
        Number = 1                      '数字
        Number2 = 2                     '数字(マイナス有)
        Money = 3                       '金額
        DateNo = 4                      '日付
        ZipCode = 5                     '郵便番号
        TelNo = 6                       '電話番号
        EMailAddress = 7                'E-Mailアドレス
        Alphabet = 8                    'アルファベット
        Number_Null_Equal_Zero = 9      '数字(Null=0)
        Money_Null_Equal_Zero = 10      '金額(Null=0)
        Auto = 11                       '自動
        AlphabetAndNumber = 12          '英数字
        FileExtension = 13              'ファイルの拡張子
        FileNameOnly = 14               'ファイル名（拡張子なし）
        ALL_And_NotInputChar = 15       '全て（入力不可文字含む）
        SelectCode = 16                 '選択コード（数字）
    End Enum

    ''' <summary>
    ''' 入力項目の種類（呼び出し元が項目の扱いを決めるのに使う）
    ''' </summary>
    Public Enum NSD_TEXT_INPUT_STYLE As Integer
        ''' <summary>
        ''' This is only stored and returned through InputStyle; nothing in this class branches on
        ''' it.
        ''' </summary>
        INPUT_NORMAL = 0
        INPUT_NAME
        INPUT_ADDRESS
        INPUT_ZIPCODE
        INPUT_TEL
        INPUT_EMAIL
        INPUT_URL
    End Enum

    ''' <summary>
    ''' 入力時の文字サイズ（FontSizeRate の添字、-1 はシステム設定）
    ''' </summary>
    Public Enum NSD_TEXT_INPUT_TEXT_SIZE As Integer
        ''' <summary>
        ''' Two names share -1 and two share 0. ChangeInputSize treats every value of 0 or below as
        ''' "leave the font alone".
        ''' </summary>
        SIZE_NONE = -1
        TEXT_STYLE_UNKNOWN = -1
        SIZE_NORMAL = 0
        SIZE_00 = 0
        SIZE_01 = 1
        SIZE_02 = 2
        SIZE_03 = 3
        SIZE_04 = 4
        SIZE_05 = 5
    End Enum

    ''' <summary>
    ''' 入力した文字を別のテキストボックスに反映する方法
    ''' </summary>
    Public Enum NSD_TEXT_CHANGE_OTHER_TEXT_STYLE As Integer
        ''' <summary>
        ''' Only the two furigana styles are acted on, in ChangeOtherText; the zip code and address
        ''' values cause no change in this class.
        ''' </summary>
        STYLE_NotChange = 0
        STYLE_NameToFurigana
        STYLE_CorporationToFurigana
        STYLE_ZipCodeToAddress
        STYLE_AddressToZipCode
    End Enum

    ''' <summary>
    ''' ヘルプの種類
    ''' </summary>
    Public Enum NSD_TEXT_HELP_STYLE As Integer
        Style_HelpList = 1
    End Enum

    ''' <summary>
    ''' ボタン押下時の動作（0:未設定は SetDialogForm を開く）
    ''' </summary>
    Public Enum NSD_TEXT_BUTTON As Integer
        ''' <summary>
        ''' Numbering starts at 1, so the field default 0 is unnamed and falls to Case Else in
        ''' ConnectedButtonClick, which opens SetDialogForm.
        ''' </summary>
        RUN_NOTHING = 1
        RUN_MAIL
        RUN_WebBrowser
        RUN_CHANGE_ZIP_TO_ADDRESS
        RUN_CHANGE_ZIP_TO_ADDRESS2
        RUN_CHANGE_NAME_TO_FURIGANA
    End Enum

    '同じ値を CYRIBEX の名前で書いている呼び出し元のための列挙（プロパティには NSD の列挙として入る）
    Public Enum CYRIBEX_TEXT_INPUT_STYLE As Integer
        INPUT_NORMAL = NSD_TEXT_INPUT_STYLE.INPUT_NORMAL
        INPUT_NAME = NSD_TEXT_INPUT_STYLE.INPUT_NAME
        INPUT_ADDRESS = NSD_TEXT_INPUT_STYLE.INPUT_ADDRESS
        INPUT_ZIPCODE = NSD_TEXT_INPUT_STYLE.INPUT_ZIPCODE
        INPUT_TEL = NSD_TEXT_INPUT_STYLE.INPUT_TEL
        INPUT_EMAIL = NSD_TEXT_INPUT_STYLE.INPUT_EMAIL
        INPUT_URL = NSD_TEXT_INPUT_STYLE.INPUT_URL
    End Enum

    ''' <summary>
    ''' Members here and in the three enumerations below match their NSD counterparts value for
    ''' value, so converting between the two with CType keeps the meaning.
    ''' </summary>
    Public Enum CYRIBEX_TEXT_INPUT_TEXT_SIZE As Integer
        SIZE_UNKNOWN = NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NONE
        SIZE_NORMAL = NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
        SIZE_01 = NSD_TEXT_INPUT_TEXT_SIZE.SIZE_01
        SIZE_02 = NSD_TEXT_INPUT_TEXT_SIZE.SIZE_02
        SIZE_03 = NSD_TEXT_INPUT_TEXT_SIZE.SIZE_03
        SIZE_04 = NSD_TEXT_INPUT_TEXT_SIZE.SIZE_04
        SIZE_05 = NSD_TEXT_INPUT_TEXT_SIZE.SIZE_05
    End Enum

    Public Enum CYRIBEX_TEXT_CHANGE_OTHER_TEXT_STYLE As Integer
        STYLE_NotChange = NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
        STYLE_NameToFurigana = NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NameToFurigana
        STYLE_CorporationToFurigana = NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_CorporationToFurigana
        STYLE_ZipCodeToAddress = NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_ZipCodeToAddress
        STYLE_AddressToZipCode = NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_AddressToZipCode
    End Enum

    Public Enum CYRIBEX_TEXT_HELP_STYLE As Integer
        Style_HelpList = NSD_TEXT_HELP_STYLE.Style_HelpList
    End Enum

    Public Enum CYRIBEX_TEXT_BUTTON As Integer
        RUN_NOTHING = NSD_TEXT_BUTTON.RUN_NOTHING
        RUN_MAIL = NSD_TEXT_BUTTON.RUN_MAIL
        RUN_WebBrowser = NSD_TEXT_BUTTON.RUN_WebBrowser
        RUN_CHANGE_ZIP_TO_ADDRESS = NSD_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS
        RUN_CHANGE_ZIP_TO_ADDRESS2 = NSD_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS2
        RUN_CHANGE_NAME_TO_FURIGANA = NSD_TEXT_BUTTON.RUN_CHANGE_NAME_TO_FURIGANA
    End Enum

    ''' <summary>
    ''' オートサーチの検索値の取得元
    ''' </summary>
    Public Class CYRIBEXSearchInfo
        Public Enum CYRIBEXSearchTextValueInfo As Integer
            TextBoxIndex = 0                '別のテキストボックスの値（Tag）
            TextBoxValue = 1                '別のテキストボックスの値（Text）
            SearchCtrlIndex = 2             '入力したテキストボックスの値（Tag）
            SearchCtrlInputTextValue = 3    '入力したテキストボックスの値（Text）
            ''' <summary>
            ''' These aliases share the numbers 0 and 3, so code using either name compares equal.
            ''' </summary>
            Value_Tag = TextBoxIndex
            Value_MyTextBox_Text = SearchCtrlInputTextValue
        End Enum
        Public IntValueInfo As CYRIBEXSearchTextValueInfo = CYRIBEXSearchTextValueInfo.SearchCtrlInputTextValue
        Public Cls_TextBox As System.Windows.Forms.TextBox = Nothing
    End Class

    ''' <summary>
    ''' CYRIBEXSearchInfo を NSD の名前で作る呼び出し元のためのもの（SearchInfo に入る）
    ''' </summary>
    Public Class NSDSearchInfo
        Inherits CYRIBEXSearchInfo

        ''' <summary>
        ''' This matches the base enumeration value for value, so an NSDSearchInfo stored in the
        ''' SearchInfo array, which is typed as the base class, keeps its meaning.
        ''' </summary>
        Public Enum NSDSearchTextValueInfo As Integer
            TextBoxIndex = CYRIBEXSearchTextValueInfo.TextBoxIndex
            TextBoxValue = CYRIBEXSearchTextValueInfo.TextBoxValue
            SearchCtrlIndex = CYRIBEXSearchTextValueInfo.SearchCtrlIndex
            SearchCtrlInputTextValue = CYRIBEXSearchTextValueInfo.SearchCtrlInputTextValue
            Value_Tag = CYRIBEXSearchTextValueInfo.Value_Tag
            Value_MyTextBox_Text = CYRIBEXSearchTextValueInfo.Value_MyTextBox_Text
        End Enum
    End Class

#End Region

#Region "宣言"
    ''' <summary>
    ''' This is set only through SetTextBox, which also wires the six event handlers; every handler
    ''' in this class reads it.
    ''' </summary>
    Dim Cls_TextBox As System.Windows.Forms.TextBox = Nothing '' 制御対象のTextBoxコントロール
    Dim Cls_Label As System.Windows.Forms.Label = Nothing '' 関連するラベルコントロール（オプション）
    Dim Cls_LabelCtrl As System.Collections.ArrayList = Nothing '' 関連するコントロール（オプション）
    ''' <summary>
    ''' This list is created with the instance, and ChangeColor calls Contains on it whenever
    ''' Cls_LabelCtrl exists. An entry has an effect only if the same control is also in
    ''' Cls_LabelCtrl.
    ''' </summary>
    Dim Cls_LabelCtrlNoColor As New System.Collections.ArrayList '' 色を変えない関連コントロール（ボタン等）
    Dim Cls_Button As System.Windows.Forms.Button = Nothing '' ヘルプ・実行ボタン
    Dim Cls_ComboBox As System.Windows.Forms.ComboBox = Nothing '' 連動するコンボボックス
    Dim Cls_DialogForm As System.Windows.Forms.Form = Nothing '' ボタン・ヘルプキーで開くフォーム
    Dim Cls_EqualValueLabel As System.Windows.Forms.Label = Nothing '' 同じ値を表示するラベル
    Dim Cls_OtherTextBox As System.Windows.Forms.TextBox = Nothing '' 変換結果を入れるテキストボックス
    ''' <summary>
    ''' AddChangeGetTextBox grows this one slot at a time, or SetOtherTextBoxs replaces it whole.
    ''' </summary>
    Dim Cls_OtherTextBoxs() As System.Windows.Forms.TextBox = Nothing '' 連動して値が入るテキストボックス
    Dim Cls_ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel = Nothing
    Dim Cls_ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel = Nothing
    Dim Cls_Object As Object = Nothing
    Dim Cls_CheckObject As Object = Nothing
    Dim Cls_InputCheckObject As Object = Nothing
    Dim Cls_LinkInfoObject As Object = Nothing
    Dim Cls_OtherFormObject As Object = Nothing
    Dim Cls_HelpObject As Object = Nothing
    Dim Cls_ParentInfo As Object = Nothing
    Dim Cls_TableInfo As Object = Nothing
    Dim Cls_FKeyInfo As Object = Nothing
    Dim Cls_GeneralStyleNo As Object = Nothing
    Dim Cls_SearchInfo() As CYRIBEXSearchInfo = Nothing
    ''' <summary>
    ''' A key's position in this array is the combo box item index chosen in TextBox_KeyDown.
    ''' </summary>
    Dim Cls_SelectKeyCodes() As System.Windows.Forms.Keys = Nothing
    Dim IntCls_IndexNo As Integer = -1
    Dim IntCls_StyleNo As Integer = -1
    Dim IntCls_InputString As INPUT_STRING = INPUT_STRING.ALL
    Dim IntCls_InputStyle As NSD_TEXT_INPUT_STYLE = NSD_TEXT_INPUT_STYLE.INPUT_NORMAL
    Dim IntCls_HelpStyle As NSD_TEXT_HELP_STYLE = 0
    ''' <summary>
    ''' Zero is not an NSD_TEXT_BUTTON member; ConnectedButtonClick sends it to Case Else, which
    ''' opens Cls_DialogForm.
    ''' </summary>
    Dim IntCls_RunButton As NSD_TEXT_BUTTON = 0
    Dim IntCls_OtherTextChangeStyle As NSD_TEXT_CHANGE_OTHER_TEXT_STYLE = NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NotChange
    Dim IntCls_HelpOnKey As System.Windows.Forms.Keys = Keys.None
    Dim IntCls_MultiLineLineMax As Integer = 0
    Dim StrCls_InputCustomMsg As String = Nothing
    Dim StrCls_InputCustomMsg2 As String = Nothing
    Dim StrCls_MoneyChangeFormat As String = "#,0"
    Dim StrCls_IME_KanaFilePath As String = Nothing
    ''' <summary>
    ''' This holds the text at the last GotFocus. TextBox_LostFocus compares the formatted text
    ''' against it to decide GotLostTextChange.
    ''' </summary>
    Dim StrCls_GotFocusText As String = Nothing
    Dim IntCls_GotFocusCount As Integer = 0
    Dim IntCls_BeforeTextChangeGotFocusCount As Integer = 0
    Dim BlnCls_MoneySetKanma As Boolean = False
    Dim BlnCls_LostFocusDataChange As Boolean = False
    ''' <summary>
    ''' This defaults to True, so a blank date becomes today's date when LostFocusDataChange is on.
    ''' </summary>
    Dim BlnCls_NullDayChangeNow As Boolean = True
    Dim BlnCls_LostFocusChangeDataCheck As Boolean = False
    Dim BlnCls_GotFocusSelectedText As Boolean = False
    Dim BlnCls_GotLostTextChange As Boolean = False
    Dim BlnCls_SkipLostFocus As Boolean = False
    Dim BlnCls_TextInitialize As Boolean = True
    Dim BlnCls_RunButtonHelpOnOff As Boolean = True
    Dim BlnCls_NotAutoButtonClick As Boolean = False
    Dim BlnCls_ChangeOtherTextString As Boolean = False
    Dim BlnCls_ChangeOtherTextNotInputString As Boolean = False
    Dim BlnCls_BackColorChange As Boolean = False
    Dim BlnCls_LabelColorChange As Boolean = False
    ''' <summary>
    ''' The lost-focus background below is replaced by the textbox's own BackColor inside
    ''' SetTextBox, so only the focus colors keep these defaults.
    ''' </summary>
    Dim Cls_GotFocusColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 128)) '' フォーカスを得たときの背景色
    Dim Cls_LostFocusColor As System.Drawing.Color = System.Drawing.Color.White '' フォーカスが外れたときの背景色
    Dim Cls_TextBoxForColor As System.Drawing.Color = System.Drawing.Color.Black '' 文字色
    Dim Cls_GotFocus_LabelColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(RGB(0, 0, 255)) '' フォーカスを得たときのラベルの色
    Dim Cls_LostFocus_LabelColor As System.Drawing.Color = System.Drawing.Color.Black '' フォーカスが外れたときのラベルの色
    Dim Cls_GotFocus_ComboBoxColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(RGB(255, 255, 128))
    ''' <summary>
    ''' This is replaced by the combo box's own BackColor when SetComboBox is assigned.
    ''' </summary>
    Dim Cls_ComboBoxLostFocusColor As System.Drawing.Color = System.Drawing.Color.White
    '文字サイズ
    Dim SngCls_FontSizeRate() As Single = Nothing
    ''' <summary>
    ''' A value of 0 or below leaves the font unchanged in ChangeInputSize, and a positive value
    ''' also indexes SngCls_FontSizeRate.
    ''' </summary>
    Dim IntCls_InputTextSize As Integer = NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL
    Dim BlnCls_InputTextChangeWidth As Boolean = False
    Dim BlnCls_LostFocusSizeReturn As Boolean = False
    Dim Cls_InputFont As System.Drawing.Font = Nothing '' 入力時のフォント
    ''' <summary>
    ''' SetTextBox, ResetStdFont and the first enlarging call of ChangeInputSize capture this, and
    ''' it is put back when the size returns.
    ''' </summary>
    Dim Cls_StdFont As System.Drawing.Font = Nothing '' 標準のフォント
    Dim IntCls_StdWidth As Integer = 0 '' 標準の幅
    ''' <summary>
    ''' This is True while the input font is applied. It stops ChangeInputSize from recording the
    ''' enlarged font and width as standard on a second GotFocus.
    ''' </summary>
    Dim BlnCls_SizeChanged As Boolean = False
    Dim Cls_ToolTip As ToolTip = New ToolTip() ''ツールチップ
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub

#Region "イベント"
    ''' <summary>
    ''' Every event below passes this instance, not the underlying control, as sender.
    ''' </summary>
    Public Delegate Sub TextGotFocusEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub TextLostFocusEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub TextChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub TextKeyDownEventHandler(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Delegate Sub TextPreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
    Public Delegate Sub ButtonGotFocusEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub ButtonLostFocusEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub SubFormCloseEventHandler(ByVal sender As Object)

    ''' <summary>GotFocus発生時（sender はこのクラス）</summary>
    Public Event Event_TextGotFocus As TextGotFocusEventHandler
    ''' <summary>LostFocus発生時（整形後）</summary>
    Public Event Event_TextLostFocus As TextLostFocusEventHandler
    ''' <summary>文字が変わった時</summary>
    Public Event Event_TextChanged As TextChangedEventHandler
    ''' <summary>KeyDown発生時</summary>
    Public Event Event_TextKeyDown As TextKeyDownEventHandler
    ''' <summary>PreviewKeyDown発生時</summary>
    Public Event Event_TextPreviewKeyDown As TextPreviewKeyDown
    ''' <summary>ボタンのGotFocus発生時</summary>
    Public Event Event_ButtonGotFocus As ButtonGotFocusEventHandler
    ''' <summary>ボタンのLostFocus発生時</summary>
    Public Event Event_ButtonLostFocus As ButtonLostFocusEventHandler
    ''' <summary>SetDialogForm を閉じた後</summary>
    Public Event Event_SubFormClose As SubFormCloseEventHandler
#End Region

#Region "TextBoxのイベント"

    ''' <summary>
    ''' Handles GotFocus on the bound textbox. Every handler in this class swallows any exception,
    ''' including ones thrown by subscribers, and passes this instance as sender rather than the
    ''' textbox.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Try
            IntCls_GotFocusCount += 1
            ' This is captured before the commas are removed below, so the check in
            ' TextBox_LostFocus compares displayed forms. For example, "1,234" is stripped to
            ' "1234" for editing and formatted back to "1,234" on leave, which compares equal and
            ' is not flagged as a change.
            StrCls_GotFocusText = Cls_TextBox.Text

            ''金額はカンマを外して編集させる
            If BlnCls_MoneySetKanma AndAlso IsMoney() AndAlso String.IsNullOrEmpty(Cls_TextBox.Text) = False Then
                Cls_TextBox.Text = Cls_TextBox.Text.Replace(",", "")
            End If

            ' TextBox_LostFocus undoes both. It always restores the colors, but restores the size
            ' only when LostFocusSizeReturn is set.
            ChangeColor(True)
            ChangeInputSize(True)

            If BlnCls_GotFocusSelectedText = True Then
                ' This runs after the comma removal, so the selection covers the stripped text.
                Cls_TextBox.SelectAll()
            End If

            ''ステータスバーにメッセージをセットする
            If Cls_ToolStripStatusLabel IsNot Nothing Then
                ' Both status labels are overwritten on every focus, even with Nothing, so a field
                ' without a message clears what the previous field showed.
                Cls_ToolStripStatusLabel.Text = StrCls_InputCustomMsg
            End If
            If Cls_ToolStripStatusLabel2 IsNot Nothing Then
                Cls_ToolStripStatusLabel2.Text = StrCls_InputCustomMsg2
            End If

            RaiseEvent Event_TextGotFocus(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: the value is formatted before it is compared with StrCls_GotFocusText,
    ''' so changes made by formatting count as edits. For example, a blank Number_Null_Equal_Zero
    ''' box becomes "0" and sets GotLostTextChange, while a money value that only gets its original
    ''' commas back does not.
    ''' </summary>
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ChangeColor(False)
            ' When LostFocusSizeReturn is False the input font stays. The next GotFocus reapplies
            ' it without recapturing the standard size, because BlnCls_SizeChanged is still True.
            If BlnCls_LostFocusSizeReturn = True Then
                ChangeInputSize(False)
            End If

            SetText_LostFocus()

            ''フォーカスを得た時から変わったか（Nothing と "" は同じ）
            If StrCls_GotFocusText <> Cls_TextBox.Text Then
                BlnCls_GotLostTextChange = True
                ' The furigana copy runs only on a real change, so revisiting a field without
                ' editing it leaves the other box untouched.
                ChangeOtherText()
            Else
                BlnCls_GotLostTextChange = False
            End If

            ' This is raised after formatting and after the change flag is set, so handlers can
            ' read GotLostTextChange and the final text.
            RaiseEvent Event_TextLostFocus(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The label mirrors every text change, including those made by formatting, by the
            ' calendar and by ConnectedButtonClick.
            If Cls_EqualValueLabel IsNot Nothing Then
                Cls_EqualValueLabel.Text = Cls_TextBox.Text
            End If
            RaiseEvent Event_TextChanged(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        Try
            ''ヘルプキー
            If IntCls_HelpOnKey <> Keys.None AndAlso e.KeyCode = IntCls_HelpOnKey AndAlso BlnCls_RunButtonHelpOnOff = True Then
                If Cls_DialogForm IsNot Nothing OrElse (Cls_Button IsNot Nothing AndAlso IntCls_RunButton <> 0) Then
                    ' The key is marked handled and the method returns early, so the textbox does
                    ' not process it and Event_TextKeyDown is not raised for the help key.
                    e.Handled = True
                    ConnectedButtonClick()
                    Exit Sub
                End If
            End If

            ''キーでコンボボックスの項目を選ぶ
            If Cls_SelectKeyCodes IsNot Nothing AndAlso Cls_ComboBox IsNot Nothing Then
                ' Keys are matched by KeyCode only, so modifiers are ignored. For example, with
                ' SelectKeyCodes {F5, F6}, pressing F6 selects item 1 if the combo box has at
                ' least two items. A key whose position is past the item count does nothing, and
                ' every key still goes on to Event_TextKeyDown.
                Dim IntIndex As Integer = Array.IndexOf(Cls_SelectKeyCodes, e.KeyCode)
                If IntIndex >= 0 AndAlso IntIndex < Cls_ComboBox.Items.Count Then
                    Cls_ComboBox.SelectedIndex = IntIndex
                End If
            End If

            RaiseEvent Event_TextKeyDown(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TextBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
        Try
            RaiseEvent Event_TextPreviewKeyDown(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 入力種類に合わない文字を受け付けない
    ''' </summary>
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Try
            ' The filter runs before the character is inserted, so IsInputChar judges it against
            ' the text and selection as they are now.
            Dim ChrKey As Char = e.KeyChar

            ''複数行の行数制限
            If ChrKey = ControlChars.Cr AndAlso Cls_TextBox.Multiline AndAlso IntCls_MultiLineLineMax > 0 Then
                If Cls_TextBox.Lines.Length >= IntCls_MultiLineLineMax Then
                    e.Handled = True
                End If
                Exit Sub
            End If

            '制御文字（BackSpace 等）はそのまま
            If Char.IsControl(ChrKey) Then Exit Sub

            '全角数字は半角にする
            If ChrKey >= "０"c AndAlso ChrKey <= "９"c AndAlso IsNumberKind() Then
                ' The character is shifted by the code point gap between full-width and ASCII
                ' digits, so '７' becomes '7'. It is written back into e.KeyChar so the textbox
                ' inserts the narrow digit. For Alphabet, the narrowed digit is then rejected by
                ' IsInputChar.
                ChrKey = ChrW(AscW(ChrKey) - AscW("０"c) + AscW("0"c))
                e.KeyChar = ChrKey
            End If

            ' Only typed characters are filtered. Text pasted with Ctrl+V arrives with a control
            ' character and passes the Char.IsControl exit above, and text assigned in code raises
            ' no KeyPress at all.
            If IsInputChar(ChrKey, Cls_TextBox.Text, Cls_TextBox.SelectionStart, Cls_TextBox.SelectionLength) = False Then
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 入力種類で入力できる文字か
    ''' </summary>
    Private Function IsInputChar(ByVal ChrVal As Char, ByVal StrVal_Text As String, ByVal IntVal_SelStart As Integer, ByVal IntVal_SelLength As Integer) As Boolean
        ' Only ASCII digits and letters count here; any other full-width character fails these
        ' tests.
        Dim BlnDigit As Boolean = (ChrVal >= "0"c AndAlso ChrVal <= "9"c)
        Dim BlnAlpha As Boolean = (ChrVal >= "A"c AndAlso ChrVal <= "Z"c) OrElse (ChrVal >= "a"c AndAlso ChrVal <= "z"c)
        If StrVal_Text Is Nothing Then StrVal_Text = ""
        '選択範囲は置き換わるので除いて判定する
        Dim StrRest As String = StrVal_Text
        ' StrRest is the text with the current selection removed, because typing replaces the
        ' selection. For example, with "-12" fully selected, StrRest is empty and a new '-' is
        ' accepted. An out-of-range selection is treated as a caret at the end of the text.
        If IntVal_SelStart >= 0 AndAlso IntVal_SelStart + IntVal_SelLength <= StrVal_Text.Length Then
            StrRest = StrVal_Text.Remove(IntVal_SelStart, IntVal_SelLength)
        Else
            IntVal_SelStart = StrVal_Text.Length
        End If

        Select Case IntCls_InputString
            Case INPUT_STRING.Number, INPUT_STRING.Number_Null_Equal_Zero, INPUT_STRING.SelectCode
                Return BlnDigit
            Case INPUT_STRING.Number2
                If BlnDigit Then Return True
                '先頭のマイナスのみ
                Return ChrVal = "-"c AndAlso IntVal_SelStart = 0 AndAlso StrRest.IndexOf("-"c) < 0
            Case INPUT_STRING.Money, INPUT_STRING.Money_Null_Equal_Zero
                ' Commas are accepted anywhere and in any number, because SetText_LostFocus strips
                ' them before parsing.
                If BlnDigit OrElse ChrVal = ","c Then Return True
                If ChrVal = "-"c Then Return IntVal_SelStart = 0 AndAlso StrRest.IndexOf("-"c) < 0
                ' At most one decimal point is allowed, counting only the text outside the
                ' selection.
                If ChrVal = "."c Then Return StrRest.IndexOf("."c) < 0
                Return False
            Case INPUT_STRING.DateNo
                Return BlnDigit OrElse ChrVal = "/"c
            Case INPUT_STRING.ZipCode
                Return BlnDigit OrElse ChrVal = "-"c
            Case INPUT_STRING.TelNo
                Return BlnDigit OrElse ChrVal = "-"c OrElse ChrVal = "("c OrElse ChrVal = ")"c
            Case INPUT_STRING.EMailAddress
                '半角の記号・英数字（空白以外）
                Return AscW(ChrVal) > 32 AndAlso AscW(ChrVal) < 127
            Case INPUT_STRING.Alphabet
                Return BlnAlpha
            Case INPUT_STRING.AlphabetAndNumber, INPUT_STRING.FileExtension
                Return BlnAlpha OrElse BlnDigit
            Case INPUT_STRING.FileNameOnly
                If ChrVal = "."c Then Return False
                ' The dot is refused, along with every character the platform reports as invalid
                ' in file names, so no extension can be typed.
                Return Array.IndexOf(System.IO.Path.GetInvalidFileNameChars(), ChrVal) < 0
            Case Else
                ' ALL, Auto and ALL_And_NotInputChar arrive here and accept any character.
                Return True
        End Select
    End Function

    Private Function IsMoney() As Boolean
        Return IntCls_InputString = INPUT_STRING.Money OrElse IntCls_InputString = INPUT_STRING.Money_Null_Equal_Zero
    End Function

    ''' <summary>
    ''' Every type except the four listed counts as numeric for full-width digit conversion,
    ''' including the letter, email and file extension types.
    ''' </summary>
    Private Function IsNumberKind() As Boolean
        Select Case IntCls_InputString
            Case INPUT_STRING.ALL, INPUT_STRING.Auto, INPUT_STRING.ALL_And_NotInputChar, INPUT_STRING.FileNameOnly
                Return False
        End Select
        Return True
    End Function

#End Region

#Region "ボタンのイベント"

    ''' <summary>
    ''' A button click and the help key in TextBox_KeyDown both lead to ConnectedButtonClick.
    ''' </summary>
    Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ConnectedButtonClick()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        Try
            RaiseEvent Event_ButtonGotFocus(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Try
            RaiseEvent Event_ButtonLostFocus(Me, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ボタンを押した時の処理（ヘルプキー・オートサーチからも呼ばれる）
    ''' </summary>
    Public Sub ConnectedButtonClick()
        Try
            ' This dispatches on RunButton. The default value 0 is not a named member, so it
            ' reaches Case Else and opens the dialog form.
            Select Case IntCls_RunButton
                Case NSD_TEXT_BUTTON.RUN_NOTHING
                    '何もしない（ボタンはフォーム側で処理）
                Case NSD_TEXT_BUTTON.RUN_MAIL
                    ' The trimmed text is used, and a blank box starts nothing.
                    If Cls_TextBox IsNot Nothing AndAlso String.IsNullOrEmpty(Cls_TextBox.Text.Trim) = False Then
                        ' A mailto URI is handed to the shell, so the default mail handler opens
                        ' with the address filled in.
                        System.Diagnostics.Process.Start("mailto:" & Cls_TextBox.Text.Trim)
                    End If
                Case NSD_TEXT_BUTTON.RUN_WebBrowser
                    If Cls_TextBox IsNot Nothing AndAlso String.IsNullOrEmpty(Cls_TextBox.Text.Trim) = False Then
                        ' The trimmed text itself is handed to the shell, so whatever it names is
                        ' opened by its associated program.
                        System.Diagnostics.Process.Start(Cls_TextBox.Text.Trim)
                    End If
                Case NSD_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS, NSD_TEXT_BUTTON.RUN_CHANGE_ZIP_TO_ADDRESS2
                    '郵便番号から住所の検索は、値が変わった時の処理（呼び出し元の連動検索）で行う
                    SetText_LostFocus()
                    BlnCls_GotLostTextChange = True
                    RaiseEvent Event_TextLostFocus(Me, EventArgs.Empty)
                Case NSD_TEXT_BUTTON.RUN_CHANGE_NAME_TO_FURIGANA
                    'フリガナをカタカナにそろえる
                    If Cls_TextBox IsNot Nothing Then
                        ' Unlike ChangeOtherText, this rewrites this instance's own box and passes
                        ' False, so kanji and other characters are kept and only hiragana become
                        ' katakana.
                        Cls_TextBox.Text = GetFurigana(Cls_TextBox.Text, False)
                    End If
                Case Else
                    ShowDialogForm()
            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' SetDialogForm を開く。Tag がカレンダーなら日付を選ばせてテキストに入れ、
    ''' それ以外（一覧）は Tag にこのテキストボックスを入れて開く。
    ''' </summary>
    Private Sub ShowDialogForm()
        If Cls_DialogForm Is Nothing Then Exit Sub
        ' The owner is the form that holds the textbox, so the dialog is modal to it. It stays
        ' Nothing when the box is not on a form.
        Dim Cls_Owner As Form = Nothing
        If Cls_TextBox IsNot Nothing Then Cls_Owner = Cls_TextBox.FindForm()

        ' Tag chooses the mode: a CYRIBEXMonthCalendar means date picking, and anything else means
        ' a list form that receives this instance.
        If TypeOf Cls_DialogForm.Tag Is CYRIBEXCalendar.CYRIBEXMonthCalendar Then
            Dim Cls_Calendar As CYRIBEXCalendar.CYRIBEXMonthCalendar = CType(Cls_DialogForm.Tag, CYRIBEXCalendar.CYRIBEXMonthCalendar)
            Dim DtSet As DateTime
            ' The box's date is preselected only when the text parses under the current culture;
            ' otherwise the calendar keeps its own date.
            If Cls_TextBox IsNot Nothing AndAlso DateTime.TryParse(Cls_TextBox.Text, DtSet) Then
                Cls_Calendar.SetDate(DtSet)
            End If
            If Cls_DialogForm.ShowDialog(Cls_Owner) = DialogResult.OK AndAlso Cls_TextBox IsNot Nothing Then
                ' Only an OK result writes back. The date is always written as yyyy/MM/dd,
                ' regardless of LostFocusDataChange, and the value is marked as changed.
                Cls_TextBox.Text = Cls_Calendar.SelectionStart.ToString("yyyy/MM/dd")
                BlnCls_GotLostTextChange = True
            End If
        Else
            ' Tag is overwritten with this instance on each open, so the list form can reach the
            ' textbox and its settings.
            Cls_DialogForm.Tag = Me
            Cls_DialogForm.ShowDialog(Cls_Owner)
        End If

        ' This is raised after both branches, whatever the dialog returned.
        RaiseEvent Event_SubFormClose(Me)

        If Cls_TextBox IsNot Nothing AndAlso Cls_TextBox.CanFocus Then
            Cls_TextBox.Focus()
        End If
    End Sub

#End Region

#Region "処理"

    ''' <summary>
    ''' フォーカスを失った時の値の整形（入力種類による）
    ''' </summary>
    ''' <param name="ClsVal_TextBox">整形するテキストボックス（省略時は SetTextBox）</param>
    Public Sub SetText_LostFocus(Optional ByVal ClsVal_TextBox As System.Windows.Forms.TextBox = Nothing)
        Try
            ' The bound box is the default. Any other textbox passed in is formatted with this
            ' instance's InputString and flags.
            If ClsVal_TextBox Is Nothing Then ClsVal_TextBox = Cls_TextBox
            If ClsVal_TextBox Is Nothing Then Exit Sub
            Dim StrText As String = ClsVal_TextBox.Text
            If StrText Is Nothing Then StrText = ""

            Select Case IntCls_InputString
                Case INPUT_STRING.Money, INPUT_STRING.Money_Null_Equal_Zero
                    ' Commas are stripped before parsing. For example, "1234567" with
                    ' MoneySetKanma and the default "#,0" becomes "1,234,567". Without
                    ' MoneySetKanma, the comma-free trimmed digits are written back.
                    Dim StrNum As String = StrText.Replace(",", "").Trim
                    If StrNum.Length = 0 Then
                        ' A blank Money box is left as typed, while Money_Null_Equal_Zero parses
                        ' "0" and gives "0" under the default format.
                        If IntCls_InputString = INPUT_STRING.Money_Null_Equal_Zero Then StrNum = "0" Else Exit Select
                    End If
                    Dim DecValue As Decimal
                    ' Text that Decimal.TryParse rejects under the current culture stays
                    ' unchanged. With the "#,0" format, any fraction is rounded to a whole number.
                    If Decimal.TryParse(StrNum, DecValue) Then
                        If BlnCls_MoneySetKanma Then
                            StrText = DecValue.ToString(StrCls_MoneyChangeFormat)
                        Else
                            StrText = StrNum
                        End If
                    End If
                Case INPUT_STRING.Number_Null_Equal_Zero
                    ' Only blank text becomes "0"; Number and SelectCode get no formatting on
                    ' leave.
                    If StrText.Trim.Length = 0 Then StrText = "0"
                Case INPUT_STRING.DateNo
                    ' Date formatting and defaulting happen only when LostFocusDataChange is set;
                    ' otherwise the typed date stays.
                    If BlnCls_LostFocusDataChange Then
                        If StrText.Trim.Length = 0 Then
                            '未入力は今日の日付にする（NullDayChangeNow = False の時は空のまま）
                            If BlnCls_NullDayChangeNow Then StrText = DateTime.Today.ToString("yyyy/MM/dd")
                        Else
                            StrText = FormatDate(StrText)
                        End If
                    End If
                Case INPUT_STRING.ZipCode
                    If BlnCls_LostFocusDataChange Then
                        Dim StrNum As String = StrText.Replace("-", "").Trim
                        ' For example, "1234567" and "123-4567" both become "123-4567". Any other
                        ' digit count is left as typed.
                        If StrNum.Length = 7 AndAlso IsNumeric(StrNum) Then StrText = StrNum.Substring(0, 3) & "-" & StrNum.Substring(3)
                    End If
            End Select

            ' Text is written back only when formatting changed it, so an unchanged value causes
            ' no write to the box.
            If String.Equals(StrText, ClsVal_TextBox.Text) = False Then
                ClsVal_TextBox.Text = StrText
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 値を入れた後にフォーカスを失った時と同じ整形を行う
    ''' </summary>
    Public Sub TextBoxLostFocus()
        ' This applies only the formatting step. It skips the color, size, change flag, furigana
        ' copy and Event_TextLostFocus that a real focus loss runs.
        SetText_LostFocus()
    End Sub

    ''' <summary>
    ''' 日付の入力を yyyy/MM/dd にする（"20240105" "0105"(今年) "5"(今月) "2024/1/5"）
    ''' 日付にならないものはそのまま
    ''' </summary>
    Private Function FormatDate(ByVal StrVal_Text As String) As String
        ' The text is trimmed for parsing, but every failure returns the untrimmed original.
        Dim StrText As String = StrVal_Text.Trim
        If StrText.Length = 0 Then Return StrVal_Text
        Dim DtNow As DateTime = DateTime.Today
        Dim DtRet As DateTime
        Try
            If StrText.IndexOf("/"c) < 0 Then
                ' Without slashes the digit count picks the layout: 1–2 digits are the day of the
                ' current month, 3–4 are MMdd in the current year, 6 are yyMMdd with 2000 added to
                ' the year, and 8 are yyyyMMdd. Any other length is returned unchanged.
                Select Case StrText.Length
                    Case 1, 2
                        DtRet = New DateTime(DtNow.Year, DtNow.Month, CInt(StrText))
                    Case 3, 4
                        ' For example, "105" is padded to "0105" and read as month 1, day 5 of the
                        ' current year.
                        StrText = StrText.PadLeft(4, "0"c)
                        DtRet = New DateTime(DtNow.Year, CInt(StrText.Substring(0, 2)), CInt(StrText.Substring(2, 2)))
                    Case 6
                        DtRet = New DateTime(2000 + CInt(StrText.Substring(0, 2)), CInt(StrText.Substring(2, 2)), CInt(StrText.Substring(4, 2)))
                    Case 8
                        DtRet = New DateTime(CInt(StrText.Substring(0, 4)), CInt(StrText.Substring(4, 2)), CInt(StrText.Substring(6, 2)))
                    Case Else
                        Return StrVal_Text
                End Select
            Else
                ' With slashes, two parts are month/day in the current year and three are
                ' year/month/day. Any other part count is returned unchanged.
                Dim StrParts() As String = StrText.Split("/"c)
                Select Case StrParts.Length
                    Case 2
                        DtRet = New DateTime(DtNow.Year, CInt(StrParts(0)), CInt(StrParts(1)))
                    Case 3
                        Dim IntYear As Integer = CInt(StrParts(0))
                        ' Years below 100 are placed in the 2000s.
                        If IntYear < 100 Then IntYear += 2000
                        DtRet = New DateTime(IntYear, CInt(StrParts(1)), CInt(StrParts(2)))
                    Case Else
                        Return StrVal_Text
                End Select
            End If
        Catch ex As Exception
            ' CInt on non-digits and the DateTime constructor on an impossible month or day both
            ' throw. So a value like "1332" (month 13) comes back exactly as entered.
            Return StrVal_Text
        End Try
        Return DtRet.ToString("yyyy/MM/dd")
    End Function

    ''' <summary>
    ''' 名前からフリガナ（全角カタカナ）を作る。ひらがなはカタカナに、カタカナ・英数字・空白はそのまま、
    ''' 読みの分からない漢字は入れない。
    ''' </summary>
    Private Function GetFurigana(ByVal StrVal_Name As String, ByVal BlnVal_DropOther As Boolean) As String
        ' Nothing or empty input is returned as is.
        If String.IsNullOrEmpty(StrVal_Name) Then Return StrVal_Name
        Dim SbRet As New System.Text.StringBuilder
        For Each ChrOne As Char In StrVal_Name
            ' Hiragana from ぁ to ゖ sit exactly 0x60 below the matching katakana, so adding 0x60
            ' converts them, for example 'あ' to 'ア'.
            If ChrOne >= "ぁ"c AndAlso ChrOne <= "ゖ"c Then
                SbRet.Append(ChrW(AscW(ChrOne) + &H60))
            ElseIf (ChrOne >= "ァ"c AndAlso ChrOne <= "ヺ"c) OrElse ChrOne = "ー"c Then
                SbRet.Append(ChrOne)
            ElseIf BlnVal_DropOther = False OrElse AscW(ChrOne) < 128 OrElse ChrOne = "　"c Then
                SbRet.Append(ChrOne)
            End If
        Next
        Return SbRet.ToString
    End Function

    ''' <summary>
    ''' 値が変わった時に別のテキストボックスへ反映する（名前→フリガナ）
    ''' </summary>
    Private Sub ChangeOtherText()
        ' Both furigana styles behave the same, and the zip and address styles do nothing here.
        Select Case IntCls_OtherTextChangeStyle
            Case NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_NameToFurigana, NSD_TEXT_CHANGE_OTHER_TEXT_STYLE.STYLE_CorporationToFurigana
                ' A target box and ChangeOtherTextString are both required. With
                ' ChangeOtherTextNotInputString set, a target that already has text is kept.
                If Cls_OtherTextBox Is Nothing OrElse BlnCls_ChangeOtherTextString = False Then Exit Sub
                '入力済みなら変えない
                If BlnCls_ChangeOtherTextNotInputString AndAlso String.IsNullOrEmpty(Cls_OtherTextBox.Text) = False Then Exit Sub
                ' Kanji are dropped and the result is trimmed, so a name typed only in kanji
                ' writes an empty reading.
                Cls_OtherTextBox.Text = GetFurigana(Cls_TextBox.Text, True).Trim
        End Select
    End Sub

    ''' <summary>
    ''' フォーカスの有無に合わせてテキストボックス・ラベル・コンボボックスの色を変える
    ''' </summary>
    ''' <param name="BlnVal_GotFocus">True:フォーカスあり / False:なし</param>
    Public Sub ChangeColor(ByVal BlnVal_GotFocus As Boolean)
        Try
            ' Background changes need BackColorChange, and the combo box changes together with the
            ' textbox.
            If BlnCls_BackColorChange = True Then
                If Cls_TextBox IsNot Nothing Then
                    Cls_TextBox.BackColor = If(BlnVal_GotFocus, Cls_GotFocusColor, Cls_LostFocusColor)
                End If
                If Cls_ComboBox IsNot Nothing Then
                    Cls_ComboBox.BackColor = If(BlnVal_GotFocus, Cls_GotFocus_ComboBoxColor, Cls_ComboBoxLostFocusColor)
                End If
            End If
            ' Label colors need LabelColorChange. SetLabel and every related control not
            ' registered as no-color get the same color.
            If BlnCls_LabelColorChange = True Then
                Dim ClrLabel As System.Drawing.Color = If(BlnVal_GotFocus, Cls_GotFocus_LabelColor, Cls_LostFocus_LabelColor)
                If Cls_Label IsNot Nothing Then
                    Cls_Label.ForeColor = ClrLabel
                End If
                If Cls_LabelCtrl IsNot Nothing Then
                    For intVal_Loop As Integer = 0 To Cls_LabelCtrl.Count - 1
                        If Cls_LabelCtrl(intVal_Loop) IsNot Nothing AndAlso Cls_LabelCtrlNoColor.Contains(Cls_LabelCtrl(intVal_Loop)) = False Then
                            ' Each entry is cast to Control. Entries come from AddLabelCtrl or
                            ' from the list assigned through LabelCtrlList.
                            CType(Cls_LabelCtrl(intVal_Loop), Control).ForeColor = ClrLabel
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 入力時の文字サイズにする / 標準に戻す
    ''' </summary>
    Private Sub ChangeInputSize(ByVal BlnVal_Input As Boolean)
        Try
            If Cls_TextBox Is Nothing Then Exit Sub
            If BlnVal_Input Then
                ' With no input font, or a size of SIZE_NORMAL or below, nothing changes.
                If Cls_InputFont Is Nothing OrElse IntCls_InputTextSize <= NSD_TEXT_INPUT_TEXT_SIZE.SIZE_NORMAL Then Exit Sub
                ' The standard font and width are recorded only when the box is not already
                ' enlarged, so a repeat call does not take the enlarged size as standard.
                If BlnCls_SizeChanged = False Then
                    Cls_StdFont = Cls_TextBox.Font
                    IntCls_StdWidth = Cls_TextBox.Width
                End If
                Cls_TextBox.Font = Cls_InputFont
                If BlnCls_InputTextChangeWidth AndAlso SngCls_FontSizeRate IsNot Nothing AndAlso IntCls_InputTextSize < SngCls_FontSizeRate.Length Then
                    ' The width scales by the rate for the current size. For example, a standard
                    ' width of 100 and FontSizeRate(2) = 1.5 give 150. BringToFront lets the wider
                    ' box draw over its neighbours. A size beyond the end of the rate array
                    ' changes only the font.
                    Cls_TextBox.Width = CInt(IntCls_StdWidth * SngCls_FontSizeRate(IntCls_InputTextSize))
                    Cls_TextBox.BringToFront()
                End If
                BlnCls_SizeChanged = True
            ElseIf BlnCls_SizeChanged Then
                Cls_TextBox.Font = Cls_StdFont
                Cls_TextBox.Width = IntCls_StdWidth
                BlnCls_SizeChanged = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 今のテキストボックスのフォント・幅を標準として取り直す（画面の大きさを変えた後）
    ''' </summary>
    Public Sub ResetStdFont()
        Try
            If Cls_TextBox Is Nothing Then Exit Sub
            ' The box is restored first, so the enlarged font and width are not recorded as
            ' standard.
            If BlnCls_SizeChanged Then
                ChangeInputSize(False)
            End If
            Cls_StdFont = Cls_TextBox.Font
            IntCls_StdWidth = Cls_TextBox.Width
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 関連するコントロールをListに加える
    ''' </summary>
    ''' <param name="Ref_Ctrl">Control</param>
    ''' <param name="BlnVal_NotColorChange">True:色を変えない（ボタン等）</param>
    ''' <returns>[True:正常 / False:異常]</returns>
    Public Function AddLabelCtrl(ByRef Ref_Ctrl As Control, ByVal BlnVal_NotColorChange As Boolean) As Boolean
        Dim blnRtn As Boolean = False
        Try
            ' The list is created on first use. Replacing it through LabelCtrlList leaves
            ' Cls_LabelCtrlNoColor as it was.
            If Cls_LabelCtrl Is Nothing Then
                Cls_LabelCtrl = New System.Collections.ArrayList
            End If
            ' There is no duplicate check, so adding the same control again stores it twice.
            Cls_LabelCtrl.Add(Ref_Ctrl)
            If BlnVal_NotColorChange Then
                Cls_LabelCtrlNoColor.Add(Ref_Ctrl)
            End If
            ' The result is False only when an exception occurred.
            blnRtn = True
        Catch ex As Exception
        End Try
        Return blnRtn
    End Function

    ''' <summary>
    ''' 連動して値が入るテキストボックスを加える（SetOtherTextBoxs に入る）
    ''' </summary>
    Public Sub AddChangeGetTextBox(ByVal ClsVal_TextBox As CYRIBEXTextBox)
        Try
            ' Instances with no bound textbox are ignored. The element stored is the textbox, not
            ' the instance.
            If ClsVal_TextBox Is Nothing OrElse ClsVal_TextBox.SetTextBox Is Nothing Then Exit Sub
            If Cls_OtherTextBoxs Is Nothing Then
                ReDim Cls_OtherTextBoxs(0)
            Else
                ' A textbox already present is not added again.
                If Array.IndexOf(Cls_OtherTextBoxs, ClsVal_TextBox.SetTextBox) >= 0 Then Exit Sub
                ' The array grows by one. For example, a length-2 array becomes length 3, and the
                ' new box goes to index 2.
                ReDim Preserve Cls_OtherTextBoxs(Cls_OtherTextBoxs.Length)
            End If
            Cls_OtherTextBoxs(Cls_OtherTextBoxs.Length - 1) = ClsVal_TextBox.SetTextBox
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "プロパティ定義"

    ''' <summary>
    ''' 操作対象のTextBoxを設定する
    ''' </summary>
    Public Property SetTextBox As System.Windows.Forms.TextBox
        Set(ByVal value As System.Windows.Forms.TextBox)
            ' The handlers are detached from the previous box first, so its events stop reaching
            ' this instance.
            If Cls_TextBox IsNot Nothing Then
                RemoveTextBoxHandler()
            End If
            Cls_TextBox = value
            ' Setting Nothing leaves the instance unbound, keeping the colors and fonts captured
            ' from the earlier box.
            If Cls_TextBox Is Nothing Then Exit Property
            ''フォーカスが外れたときの背景色
            Cls_LostFocusColor = Cls_TextBox.BackColor
            Cls_StdFont = Cls_TextBox.Font
            IntCls_StdWidth = Cls_TextBox.Width
            ' Six handlers attach here, and RemoveTextBoxHandler, called again on rebinding and in
            ' Dispose, detaches the same six.
            AddHandler Cls_TextBox.GotFocus, AddressOf TextBox_GotFocus
            AddHandler Cls_TextBox.LostFocus, AddressOf TextBox_LostFocus
            AddHandler Cls_TextBox.TextChanged, AddressOf TextBox_TextChanged
            AddHandler Cls_TextBox.KeyDown, AddressOf TextBox_KeyDown
            AddHandler Cls_TextBox.KeyPress, AddressOf TextBox_KeyPress
            AddHandler Cls_TextBox.PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
            ' The tooltip is applied here if the message was set first; the InputCustomMsg setter
            ' applies it if the box was set first.
            If Not String.IsNullOrEmpty(StrCls_InputCustomMsg) Then
                Cls_ToolTip.SetToolTip(Cls_TextBox, StrCls_InputCustomMsg)
            End If
        End Set
        Get
            Return Cls_TextBox
        End Get
    End Property

    Private Sub RemoveTextBoxHandler()
        Try
            RemoveHandler Cls_TextBox.GotFocus, AddressOf TextBox_GotFocus
            RemoveHandler Cls_TextBox.LostFocus, AddressOf TextBox_LostFocus
            RemoveHandler Cls_TextBox.TextChanged, AddressOf TextBox_TextChanged
            RemoveHandler Cls_TextBox.KeyDown, AddressOf TextBox_KeyDown
            RemoveHandler Cls_TextBox.KeyPress, AddressOf TextBox_KeyPress
            RemoveHandler Cls_TextBox.PreviewKeyDown, AddressOf TextBox_PreviewKeyDown
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>対象のラベルコントロール</summary>
    Public Property SetLabel As System.Windows.Forms.Label
        Set(ByVal value As System.Windows.Forms.Label)
            Cls_Label = value
        End Set
        Get
            Return Cls_Label
        End Get
    End Property

    ''' <summary>関連するコントロール</summary>
    Default Public Property LabelCtrl(ByVal IntVal_Index As Integer) As Control
        Set(ByVal value As Control)
            ' An index past the end is ignored on set and gives Nothing on get. The list never
            ' grows through this indexer; use AddLabelCtrl for that.
            If Cls_LabelCtrl IsNot Nothing AndAlso IntVal_Index <= (Cls_LabelCtrl.Count - 1) Then
                Cls_LabelCtrl(IntVal_Index) = value
            End If
        End Set
        Get
            If Cls_LabelCtrl IsNot Nothing AndAlso IntVal_Index <= (Cls_LabelCtrl.Count - 1) Then
                Return CType(Cls_LabelCtrl(IntVal_Index), Control)
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>関連するコントロールの一覧</summary>
    Public Property LabelCtrlList As System.Collections.ArrayList
        Set(ByVal value As System.Collections.ArrayList)
            ' This replaces the related-control list wholesale. Controls previously marked
            ' no-color stay marked.
            Cls_LabelCtrl = value
        End Set
        Get
            Return Cls_LabelCtrl
        End Get
    End Property

    ''' <summary>ヘルプ・実行ボタン</summary>
    Public Property SetButton As System.Windows.Forms.Button
        Set(ByVal value As System.Windows.Forms.Button)
            ' The three handlers move from the old button to the new one, and assigning Nothing
            ' only detaches them.
            If Cls_Button IsNot Nothing Then
                RemoveHandler Cls_Button.Click, AddressOf Button_Click
                RemoveHandler Cls_Button.GotFocus, AddressOf Button_GotFocus
                RemoveHandler Cls_Button.LostFocus, AddressOf Button_LostFocus
            End If
            Cls_Button = value
            If Cls_Button IsNot Nothing Then
                AddHandler Cls_Button.Click, AddressOf Button_Click
                AddHandler Cls_Button.GotFocus, AddressOf Button_GotFocus
                AddHandler Cls_Button.LostFocus, AddressOf Button_LostFocus
            End If
        End Set
        Get
            Return Cls_Button
        End Get
    End Property

    ''' <summary>連動するコンボボックス</summary>
    Public Property SetComboBox As System.Windows.Forms.ComboBox
        Set(ByVal value As System.Windows.Forms.ComboBox)
            Cls_ComboBox = value
            ' The combo box's current BackColor becomes its lost-focus color.
            If Cls_ComboBox IsNot Nothing Then Cls_ComboBoxLostFocusColor = Cls_ComboBox.BackColor
        End Set
        Get
            Return Cls_ComboBox
        End Get
    End Property

    ''' <summary>ボタン・ヘルプキーで開くフォーム（カレンダーは Tag にカレンダーを入れる）</summary>
    Public Property SetDialogForm As System.Windows.Forms.Form
        Set(ByVal value As System.Windows.Forms.Form)
            ' ShowDialogForm shows this form. Its Tag decides between calendar and list mode, and
            ' in list mode Tag is overwritten with this instance.
            Cls_DialogForm = value
        End Set
        Get
            Return Cls_DialogForm
        End Get
    End Property

    ''' <summary>同じ値を表示するラベル</summary>
    Public Property SetEqualValueLabel As System.Windows.Forms.Label
        Set(ByVal value As System.Windows.Forms.Label)
            Cls_EqualValueLabel = value
        End Set
        Get
            Return Cls_EqualValueLabel
        End Get
    End Property

    ''' <summary>変換結果を入れるテキストボックス（フリガナ等）</summary>
    Public Property SetOtherTextBox As System.Windows.Forms.TextBox
        Set(ByVal value As System.Windows.Forms.TextBox)
            Cls_OtherTextBox = value
        End Set
        Get
            Return Cls_OtherTextBox
        End Get
    End Property

    ''' <summary>連動して値が入るテキストボックス</summary>
    Public Property SetOtherTextBoxs As System.Windows.Forms.TextBox()
        Set(ByVal value As System.Windows.Forms.TextBox())
            Cls_OtherTextBoxs = value
        End Set
        Get
            Return Cls_OtherTextBoxs
        End Get
    End Property

    Public Property SetToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
        Set(ByVal value As System.Windows.Forms.ToolStripStatusLabel)
            Cls_ToolStripStatusLabel = value
        End Set
        Get
            Return Cls_ToolStripStatusLabel
        End Get
    End Property

    Public Property SetToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
        Set(ByVal value As System.Windows.Forms.ToolStripStatusLabel)
            Cls_ToolStripStatusLabel2 = value
        End Set
        Get
            Return Cls_ToolStripStatusLabel2
        End Get
    End Property

    ''' <summary>任意のオブジェクト</summary>
    Public Property SetObject As Object
        Set(ByVal value As Object)
            Cls_Object = value
        End Set
        Get
            Return Cls_Object
        End Get
    End Property

    ''' <summary>チェック用オブジェクト</summary>
    Public Property SetCheckObject As Object
        Set(ByVal value As Object)
            Cls_CheckObject = value
        End Set
        Get
            Return Cls_CheckObject
        End Get
    End Property

    ''' <summary>入力チェック用オブジェクト（入力前の値等）</summary>
    Public Property SetInputCheckObject As Object
        Set(ByVal value As Object)
            Cls_InputCheckObject = value
        End Set
        Get
            Return Cls_InputCheckObject
        End Get
    End Property

    ''' <summary>連動検索の情報</summary>
    Public Property SetLinkInfoObject As Object
        Set(ByVal value As Object)
            Cls_LinkInfoObject = value
        End Set
        Get
            Return Cls_LinkInfoObject
        End Get
    End Property

    ''' <summary>登録画面の起動情報</summary>
    Public Property SetOtherFormObject As Object
        Set(ByVal value As Object)
            Cls_OtherFormObject = value
        End Set
        Get
            Return Cls_OtherFormObject
        End Get
    End Property

    ''' <summary>一覧を開いた時の自動検索の情報</summary>
    Public Property HelpObject As Object
        Set(ByVal value As Object)
            Cls_HelpObject = value
        End Set
        Get
            Return Cls_HelpObject
        End Get
    End Property

    ''' <summary>このテキストボックスを持つ伝票情報</summary>
    Public Property ParentInfo As Object
        Set(ByVal value As Object)
            Cls_ParentInfo = value
        End Set
        Get
            Return Cls_ParentInfo
        End Get
    End Property

    ''' <summary>テーブルの情報</summary>
    Public Property TableInfo As Object
        Set(ByVal value As Object)
            Cls_TableInfo = value
        End Set
        Get
            Return Cls_TableInfo
        End Get
    End Property

    ''' <summary>ファンクションキーの情報</summary>
    Public Property FKeyInfo As Object
        Set(ByVal value As Object)
            Cls_FKeyInfo = value
        End Set
        Get
            Return Cls_FKeyInfo
        End Get
    End Property

    ''' <summary>汎用のスタイル番号の情報</summary>
    Public Property GeneralStyleNo As Object
        Set(ByVal value As Object)
            Cls_GeneralStyleNo = value
        End Set
        Get
            Return Cls_GeneralStyleNo
        End Get
    End Property

    ''' <summary>オートサーチの検索値の取得元</summary>
    Public Property SearchInfo As CYRIBEXSearchInfo()
        Set(ByVal value As CYRIBEXSearchInfo())
            Cls_SearchInfo = value
        End Set
        Get
            Return Cls_SearchInfo
        End Get
    End Property

    ''' <summary>押すとコンボボックスの項目を選ぶキー（添字が項目番号）</summary>
    Public Property SelectKeyCodes As System.Windows.Forms.Keys()
        Set(ByVal value As System.Windows.Forms.Keys())
            Cls_SelectKeyCodes = value
        End Set
        Get
            Return Cls_SelectKeyCodes
        End Get
    End Property

    Public Property IndexNo As Integer
        Set(ByVal value As Integer)
            IntCls_IndexNo = value
        End Set
        Get
            Return IntCls_IndexNo
        End Get
    End Property

    Public Property StyleNo As Integer
        Set(ByVal value As Integer)
            IntCls_StyleNo = value
        End Set
        Get
            Return IntCls_StyleNo
        End Get
    End Property

    ''' <summary>入力できる文字の種類</summary>
    Public Property InputString As INPUT_STRING
        Set(ByVal value As INPUT_STRING)
            IntCls_InputString = value
        End Set
        Get
            Return IntCls_InputString
        End Get
    End Property

    ''' <summary>入力項目の種類</summary>
    Public Property InputStyle As NSD_TEXT_INPUT_STYLE
        Set(ByVal value As NSD_TEXT_INPUT_STYLE)
            IntCls_InputStyle = value
        End Set
        Get
            Return IntCls_InputStyle
        End Get
    End Property

    Public Property HelpStyle As NSD_TEXT_HELP_STYLE
        Set(ByVal value As NSD_TEXT_HELP_STYLE)
            IntCls_HelpStyle = value
        End Set
        Get
            Return IntCls_HelpStyle
        End Get
    End Property

    ''' <summary>ボタンを押した時の動作</summary>
    Public Property RunButton As NSD_TEXT_BUTTON
        Set(ByVal value As NSD_TEXT_BUTTON)
            ' The default, 0, opens SetDialogForm through ConnectedButtonClick.
            IntCls_RunButton = value
        End Set
        Get
            Return IntCls_RunButton
        End Get
    End Property

    ''' <summary>ヘルプキーでボタンの動作を行うか</summary>
    Public Property RunButtonHelpOnOff As Boolean
        Set(ByVal value As Boolean)
            BlnCls_RunButtonHelpOnOff = value
        End Set
        Get
            Return BlnCls_RunButtonHelpOnOff
        End Get
    End Property

    ''' <summary>ヘルプ（SetDialogForm）を開くキー</summary>
    Public Property HelpOnKey As System.Windows.Forms.Keys
        Set(ByVal value As System.Windows.Forms.Keys)
            ' The default, Keys.None, disables the help key.
            IntCls_HelpOnKey = value
        End Set
        Get
            Return IntCls_HelpOnKey
        End Get
    End Property

    ''' <summary>オートサーチでボタンを押している間 True</summary>
    Public Property NotAutoButtonClick As Boolean
        Set(ByVal value As Boolean)
            BlnCls_NotAutoButtonClick = value
        End Set
        Get
            Return BlnCls_NotAutoButtonClick
        End Get
    End Property

    Public Property OtherTextChangeStyle As NSD_TEXT_CHANGE_OTHER_TEXT_STYLE
        Set(ByVal value As NSD_TEXT_CHANGE_OTHER_TEXT_STYLE)
            IntCls_OtherTextChangeStyle = value
        End Set
        Get
            Return IntCls_OtherTextChangeStyle
        End Get
    End Property

    ''' <summary>別のテキストボックスの文字を変えるか</summary>
    Public Property ChangeOtherTextString As Boolean
        Set(ByVal value As Boolean)
            BlnCls_ChangeOtherTextString = value
        End Set
        Get
            Return BlnCls_ChangeOtherTextString
        End Get
    End Property

    ''' <summary>別のテキストボックスが未入力の時だけ変えるか</summary>
    Public Property ChangeOtherTextNotInputString As Boolean
        Set(ByVal value As Boolean)
            BlnCls_ChangeOtherTextNotInputString = value
        End Set
        Get
            Return BlnCls_ChangeOtherTextNotInputString
        End Get
    End Property

    ''' <summary>カナ変換辞書のフォルダパス</summary>
    Public Property IME_KanaFilePath As String
        Set(ByVal value As String)
            StrCls_IME_KanaFilePath = value
        End Set
        Get
            Return StrCls_IME_KanaFilePath
        End Get
    End Property

    ''' <summary>入力時のメッセージ（ステータスバー・ツールチップ）</summary>
    Public Property InputCustomMsg As String
        Set(ByVal value As String)
            StrCls_InputCustomMsg = value
            ' The tooltip is set at once when a box is bound. An empty or Nothing message leaves
            ' any earlier tooltip in place.
            If Not String.IsNullOrEmpty(StrCls_InputCustomMsg) AndAlso Cls_TextBox IsNot Nothing Then
                Cls_ToolTip.SetToolTip(Cls_TextBox, StrCls_InputCustomMsg)
            End If
        End Set
        Get
            Return StrCls_InputCustomMsg
        End Get
    End Property

    Public Property InputCustomMsg2 As String
        Set(ByVal value As String)
            StrCls_InputCustomMsg2 = value
        End Set
        Get
            Return StrCls_InputCustomMsg2
        End Get
    End Property

    ''' <summary>金額の表示書式（MoneySetKanma の時）</summary>
    Public Property MoneyChangeFormat As String
        Set(ByVal value As String)
            StrCls_MoneyChangeFormat = value
        End Set
        Get
            Return StrCls_MoneyChangeFormat
        End Get
    End Property

    ''' <summary>金額にカンマを付けるか（フォーカス時は外す）</summary>
    Public Property MoneySetKanma As Boolean
        Set(ByVal value As Boolean)
            ' This also controls the comma removal on GotFocus; it affects only the two money
            ' types.
            BlnCls_MoneySetKanma = value
        End Set
        Get
            Return BlnCls_MoneySetKanma
        End Get
    End Property

    ''' <summary>フォーカスを失った時データを整形するか（日付・郵便番号）</summary>
    Public Property LostFocusDataChange As Boolean
        Set(ByVal value As Boolean)
            ' This affects only DateNo and ZipCode in SetText_LostFocus.
            BlnCls_LostFocusDataChange = value
        End Set
        Get
            Return BlnCls_LostFocusDataChange
        End Get
    End Property

    ''' <summary>日付が未入力でフォーカスを失った時に今日の日付を入れるか</summary>
    Public Property NullDayChangeNow As Boolean
        Set(ByVal value As Boolean)
            BlnCls_NullDayChangeNow = value
        End Set
        Get
            Return BlnCls_NullDayChangeNow
        End Get
    End Property

    ''' <summary>フォーカスを失った時に変更を調べるか</summary>
    Public Property LostFocusChangeDataCheck As Boolean
        Set(ByVal value As Boolean)
            BlnCls_LostFocusChangeDataCheck = value
        End Set
        Get
            Return BlnCls_LostFocusChangeDataCheck
        End Get
    End Property

    ''' <summary>フォーカス時に全選択するか</summary>
    Public Property GotFocusSelectedText As Boolean
        Set(ByVal value As Boolean)
            BlnCls_GotFocusSelectedText = value
        End Set
        Get
            Return BlnCls_GotFocusSelectedText
        End Get
    End Property

    ''' <summary>フォーカスを得た時の文字</summary>
    Public Property GotFocusText As String
        Set(ByVal value As String)
            ' TextBox_GotFocus overwrites this on every focus, so a value set here lasts only
            ' until then.
            StrCls_GotFocusText = value
        End Set
        Get
            Return StrCls_GotFocusText
        End Get
    End Property

    ''' <summary>フォーカスを得た回数</summary>
    Public ReadOnly Property GotFocusCount As Integer
        Get
            ' This counts every GotFocus of the bound box; nothing in this class resets it.
            Return IntCls_GotFocusCount
        End Get
    End Property

    Public Property BeforeTextChangeGotFocusCount As Integer
        Set(ByVal value As Integer)
            IntCls_BeforeTextChangeGotFocusCount = value
        End Set
        Get
            Return IntCls_BeforeTextChangeGotFocusCount
        End Get
    End Property

    ''' <summary>フォーカスを得てから失うまでに文字が変わったか</summary>
    Public Property GotLostTextChange As Boolean
        Set(ByVal value As Boolean)
            ' TextBox_LostFocus, the zip code button branch and the calendar dialog all write
            ' this, and callers may also set it.
            BlnCls_GotLostTextChange = value
        End Set
        Get
            Return BlnCls_GotLostTextChange
        End Get
    End Property

    Public Property SkipLostFocus As Boolean
        Set(ByVal value As Boolean)
            BlnCls_SkipLostFocus = value
        End Set
        Get
            Return BlnCls_SkipLostFocus
        End Get
    End Property

    ''' <summary>初期化時に文字を消すか</summary>
    Public Property TextInitialize As Boolean
        Set(ByVal value As Boolean)
            BlnCls_TextInitialize = value
        End Set
        Get
            Return BlnCls_TextInitialize
        End Get
    End Property

    ''' <summary>複数行の最大行数（0:制限なし）</summary>
    Public Property MultiLineLineMax As Integer
        Set(ByVal value As Integer)
            IntCls_MultiLineLineMax = value
        End Set
        Get
            Return IntCls_MultiLineLineMax
        End Get
    End Property

    ''' <summary>フォーカス時にコントロールの背景色を変えるか</summary>
    Public Property BackColorChange As Boolean
        Set(ByVal value As Boolean)
            BlnCls_BackColorChange = value
        End Set
        Get
            Return BlnCls_BackColorChange
        End Get
    End Property

    Public Property GotFocusColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_GotFocusColor = value
        End Set
        Get
            Return Cls_GotFocusColor
        End Get
    End Property

    Public Property LostFocusColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_LostFocusColor = value
        End Set
        Get
            Return Cls_LostFocusColor
        End Get
    End Property

    ''' <summary>テキストボックスの文字色</summary>
    Public Property TextBoxForColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_TextBoxForColor = value
            ' The color is applied at once only if a box is bound. SetTextBox does not apply it
            ' later, so set this after binding.
            If Cls_TextBox IsNot Nothing Then Cls_TextBox.ForeColor = value
        End Set
        Get
            Return Cls_TextBoxForColor
        End Get
    End Property

    ''' <summary>フォーカス時にラベルの色を変えるか</summary>
    Public Property LabelColorChange As Boolean
        Set(ByVal value As Boolean)
            BlnCls_LabelColorChange = value
        End Set
        Get
            Return BlnCls_LabelColorChange
        End Get
    End Property

    Public Property GotFocus_LabelColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_GotFocus_LabelColor = value
        End Set
        Get
            Return Cls_GotFocus_LabelColor
        End Get
    End Property

    Public Property GotFocus_ComboBoxColor As System.Drawing.Color
        Set(ByVal value As System.Drawing.Color)
            Cls_GotFocus_ComboBoxColor = value
        End Set
        Get
            Return Cls_GotFocus_ComboBoxColor
        End Get
    End Property

    ''' <summary>文字サイズごとの幅の割合（添字は NSD_TEXT_INPUT_TEXT_SIZE）</summary>
    Public Property FontSizeRate As Single()
        Set(ByVal value As Single())
            ' The index is the InputTextSize value. ChangeInputSize uses the array only when
            ' InputTextChangeWidth is set.
            SngCls_FontSizeRate = value
        End Set
        Get
            Return SngCls_FontSizeRate
        End Get
    End Property

    ''' <summary>入力時の文字サイズ（NSD_TEXT_INPUT_TEXT_SIZE の値。設定の Int_InputTextSize もそのまま入る）</summary>
    Public Property InputTextSize As Integer
        Set(ByVal value As Integer)
            ' This is a plain Integer, so stored setting values pass straight through. Only values
            ' above SIZE_NORMAL take effect in ChangeInputSize.
            IntCls_InputTextSize = value
        End Set
        Get
            Return IntCls_InputTextSize
        End Get
    End Property

    ''' <summary>入力時の文字サイズで幅も変えるか</summary>
    Public Property InputTextChangeWidth As Boolean
        Set(ByVal value As Boolean)
            BlnCls_InputTextChangeWidth = value
        End Set
        Get
            Return BlnCls_InputTextChangeWidth
        End Get
    End Property

    ''' <summary>入力時のフォント</summary>
    Public Property SetInputFont As System.Drawing.Font
        Set(ByVal value As System.Drawing.Font)
            Cls_InputFont = value
        End Set
        Get
            Return Cls_InputFont
        End Get
    End Property

    ''' <summary>フォーカスを失った時に標準の文字サイズに戻すか</summary>
    Public Property LostFocusSizeReturn As Boolean
        Set(ByVal value As Boolean)
            BlnCls_LostFocusSizeReturn = value
        End Set
        Get
            Return BlnCls_LostFocusSizeReturn
        End Get
    End Property

#End Region

#Region "オブジェクトとして解放する"

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Try
            ' Only the tooltip this class created is disposed. The textbox, button and other
            ' controls are released by reference only, not disposed.
            If Cls_ToolTip IsNot Nothing Then
                Cls_ToolTip.Dispose()
                Cls_ToolTip = Nothing
            End If
            If Cls_TextBox IsNot Nothing Then
                RemoveTextBoxHandler()
                Cls_TextBox = Nothing
            End If
            If Cls_Button IsNot Nothing Then
                ' This goes through the SetButton setter so the button's three handlers are
                ' removed.
                SetButton = Nothing
            End If
            Cls_Label = Nothing
            Cls_LabelCtrl = Nothing
            ' The list is cleared rather than released, so the object stays usable if controls are
            ' added again.
            Cls_LabelCtrlNoColor.Clear()
            Cls_ComboBox = Nothing
            Cls_DialogForm = Nothing
            Cls_EqualValueLabel = Nothing
            Cls_OtherTextBox = Nothing
            Cls_OtherTextBoxs = Nothing
            Cls_ToolStripStatusLabel = Nothing
            Cls_ToolStripStatusLabel2 = Nothing
            Cls_Object = Nothing
            Cls_CheckObject = Nothing
            Cls_InputCheckObject = Nothing
            Cls_LinkInfoObject = Nothing
            Cls_OtherFormObject = Nothing
            Cls_HelpObject = Nothing
            Cls_ParentInfo = Nothing
            Cls_TableInfo = Nothing
            Cls_FKeyInfo = Nothing
            ' Fields not listed here, such as flags, colors and fonts, keep their values.
            Cls_SearchInfo = Nothing
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
