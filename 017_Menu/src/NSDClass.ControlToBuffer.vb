' Holds the context for turning one table's controls into a buffer and sets up single text-box
' items from it. The system table number and data style number pick the per-item settings row in
' the shared NSDSystemTableWrite, and the text-box setup reads that row for text, IME, read-only
' state, length, input style, special-style flags and select keys. The setup also fills in the
' optional special-index record, the dropdown button image and function-key enablement. The table
' number, style number, table object and control info must be set before any setup call, and
' Dispose afterwards drops all references.
Imports SyneLin
Partial Public Class NSDClass

#Region "      操作情報格納クラス領域                                                  "

    ''' <summary>
    '''   コントロールからバッファへの変換時に必要なもの
    ''' </summary>
    ''' <remarks></remarks>

    Partial Public Class NSD_ControlToBuffer_Info
        Implements System.IDisposable
        '' 対象のシステムテーブル番号
        '' データスタイルNo.

        '' 対象のコントロール一式情報

        '' データ書式情報

        '' データファイル

        '' ドロップダウン用ボタン画像

        '' データスタイル由来の特殊なインデックス

        ''' <summary>
        ''' デストラクタ
        '''   ※すべてのオブジェクトを解放すること
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub Dispose() Implements System.IDisposable.Dispose

            ' Dispose only sets the references to Nothing; none of the held objects, including the
            ' bitmap, has Dispose called on it here.
            Try

                Cls_CtrlInfo = Nothing
                Cls_SystemTableWrite = Nothing
                Cls_DataFile = Nothing
                Cls_DropDownComboButtonImage = Nothing
                Cls_SPECIALLY_INDEX_INFO = Nothing
            Catch ex As Exception
            Finally
            End Try
        End Sub

        ''' <summary>
        '''   対象システムテーブル番号
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SetTableNo As NSDSystemTable.TableNo
            Get
                ' Together with DataStyleNo this is the index pair used as
                ' Cls_SystemTableWrite(SetTableNo, DataStyleNo) to find each item's settings
                ' during setup.
                Return IntCls_SetTableNo
            End Get
            Set(value As NSDSystemTable.TableNo)
                IntCls_SetTableNo = value
            End Set
        End Property

        ''' <summary>
        '''   データスタイルNo.
        ''' </summary>
        Public Property DataStyleNo As Integer
            Get
                Return IntCls_DataStyleNo
            End Get
            Set(value As Integer)
                IntCls_DataStyleNo = value
            End Set
        End Property

        ''' <summary>
        '''   コントロール情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CtrlInfo As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo
            Get
                Return Cls_CtrlInfo
            End Get
            Set(value As NSD_DenpyoDataInfo.NSD_OneTableCtrlInfo)
                Cls_CtrlInfo = value
            End Set
        End Property

        ''' <summary>
        '''   対象のデータスタイルクラス
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SystemTableWrite As NSDSystemTableWrite
            Get
                Return Cls_SystemTableWrite
            End Get
            Set(value As NSDSystemTableWrite)
                Cls_SystemTableWrite = value
            End Set
        End Property

        ''' <summary>
        '''   データファイルオブジェクト
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DataFile As NSDDataFile
            Get
                Return Cls_DataFile
            End Get
            Set(value As NSDDataFile)
                Cls_DataFile = value
            End Set
        End Property

        ''' <summary>
        '''   ボタン（ドロップダウンコンボリスト）イメージ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DropDownComboButtonImage As Bitmap
            Get
                Return Cls_DropDownComboButtonImage
            End Get
            Set(value As Bitmap)
                Cls_DropDownComboButtonImage = value
            End Set
        End Property

        ''' <summary>
        '''   データスタイル由来の特殊なインデックス
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SpeciallyIndexInfo As NSD_CONTROL_SPECIALLY_INDEX_INFO
            Get
                ' Optional. When it is Nothing, the setup code skips recording the special-style
                ' item indexes.
                Return Cls_SPECIALLY_INDEX_INFO
            End Get
            Set(value As NSD_CONTROL_SPECIALLY_INDEX_INFO)
                Cls_SPECIALLY_INDEX_INFO = value
            End Set
        End Property

        ''' <summary>
        ''' 	１項目分のテキストボックスコントロールの初期化
        ''' </summary>
        ''' <param name="IntVal_SetIndex"></param>
        ''' <param name="IntVal_Index"></param>
        ''' <param name="BlnVal_ChangeInputCustomMsg"></param>
        ''' <param name="BlnVal_ButtonImageSkip"></param>
        ''' <param name="IntVal_MaxLineCount"></param>
        ''' <remarks></remarks>
        Public Sub InitControl_OneTextBoxItem(IntVal_SetIndex As Integer,
   IntVal_Index As Integer,
   BlnVal_ChangeInputCustomMsg As Boolean,
   BlnVal_ButtonImageSkip As Boolean,
   IntVal_MaxLineCount As Integer)

            Try
                ' Looks up the text box by set index in the control info and passes it to the
                ' overload below. Any exception is caught and dropped, so a Nothing control info
                ' or an index out of range leaves the control untouched without an error.
                InitControl_OneTextBoxItem(Cls_CtrlInfo.Cls_TextBox(IntVal_SetIndex),
                                           IntVal_Index,
                                           BlnVal_ChangeInputCustomMsg,
                                           BlnVal_ButtonImageSkip, IntVal_MaxLineCount)

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' 	１項目分のテキストボックスコントロールの初期化
        ''' </summary>
        ''' <param name="ClsRef_TextBox"></param>
        ''' <param name="IntVal_Index"></param>
        ''' <param name="BlnVal_ChangeInputCustomMsg"></param>
        ''' <param name="BlnVal_ButtonImageSkip"></param>
        ''' <param name="IntVal_MaxLineCount"></param>
        ''' <remarks></remarks>
        Public Sub InitControl_OneTextBoxItem(ByRef ClsRef_TextBox As NSDTextBox,
                                              IntVal_Index As Integer,
                                              BlnVal_ChangeInputCustomMsg As Boolean,
                                              BlnVal_ButtonImageSkip As Boolean,
                                              IntVal_MaxLineCount As Integer)

            Dim IntLoop1 As Integer

#Region "            変数初期化                                                        "

            '' テキスト参照用変数
            Dim StrRef_LabelText As String

            '' 入力説明
            Dim StrInputExplanation As String

            '' 選択キーコード
            Dim Keys_SelectKeyCodes() As System.Windows.Forms.Keys

            '' キー設定情報
            Dim ArrayList_KeyNameInfo() As String
#End Region


            ' Every failure inside is caught and dropped, so settings applied before an exception
            ' stay in place and the later steps are skipped.
            Try
                With ClsRef_TextBox

                    '' 入力テキスト
                    .InputString = Cls_SystemTableWrite(SetTableNo, DataStyleNo).Items(IntVal_Index).Txt_InputString

                    '' ImeMode
                    .SetTextBox.ImeMode = Cls_SystemTableWrite(SetTableNo, DataStyleNo).Items(IntVal_Index).Txt_IMEMode

                    '' ReadOnlyプロパティ
                    .SetTextBox.ReadOnly = Cls_SystemTableWrite(SetTableNo, DataStyleNo).Items(IntVal_Index).Txt_ReadOnly

                    ' A read-only item also disables its dropdown button and the other-form
                    ' button, so the value can't be changed through them.
                    If .SetTextBox.ReadOnly = True Then
                        '' 切り離しチェック時非活性
                        If .SetButton Is Nothing = False Then
                            .SetButton.Enabled = False

                        End If

                        If .SetOtherFormObject Is Nothing = False Then

                            ' This cast assumes SetOtherFormObject is an NSD_PG_OtherFormRunInfo.
                            ' Any other type throws here, and the outer Try ends the rest of the
                            ' setup.
                            If CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button Is Nothing Then

                            Else
                                CType(.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button.Enabled = False

                            End If
                        End If
                    End If

                    If .SetTextBox.ReadOnly = True Then
                        ' RGB builds the OLE colour value that FromOle reads. With 241 in each
                        ' channel, read-only boxes get a light grey background.
                        .SetTextBox.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(241, 241, 241))

                    Else
                        .SetTextBox.BackColor = Color.White

                    End If

                    ' The lost-focus colour is white for both editable and read-only boxes.
                    .LostFocusColor = Color.White

                    '' 最大入力数
                    .SetTextBox.MaxLength = Cls_SystemTableWrite(SetTableNo, DataStyleNo).Items(IntVal_Index).Int_MaxInputCount

                    '' 複数行有効時属性(データ設計）
                    .MultiLineLineMax = IntVal_MaxLineCount

                    ' Word wrap is turned off only when more than one line is allowed and the box
                    ' has no scroll bars. Any other scroll-bar setting leaves WordWrap as it was.
                    If IntVal_MaxLineCount > 1 Then
                        Select Case .SetTextBox.ScrollBars
                            Case System.Windows.Forms.ScrollBars.None

                                .SetTextBox.WordWrap = False
                        End Select

                    End If

                    '' 入力形式(半角・全角)
                    .InputStyle = Cls_SystemTableWrite(SetTableNo, DataStyleNo).Items(IntVal_Index).Int_InputStyle

                    '' コントロールコンボボックス初期化
                    If .SetComboBox Is Nothing = False Then
                        '' 標準インデックス設定（先頭）
                        .SetComboBox.SelectedIndex = 0
                    End If

                    '' データスタイル由来の特殊インデックス番号
                    If Cls_SPECIALLY_INDEX_INFO Is Nothing = False Then

                        ' Each special-style flag is a bit, so one item can carry several. The
                        ' index stored is this item's. If several items share a flag, the one set
                        ' up last overwrites the earlier ones.
                        If (Cls_SystemTableWrite(SetTableNo, DataStyleNo).Items(IntVal_Index).Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_CodeNo) <> 0 Then
                            '' 項目番号
                            Cls_SPECIALLY_INDEX_INFO.IntCls_TextIndex_NoInput = IntVal_Index
                        End If

                        If (Cls_SystemTableWrite(SetTableNo, DataStyleNo).Items(IntVal_Index).Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then
                            '' 項目名【コンボリストに値セット】
                            Cls_SPECIALLY_INDEX_INFO.IntCls_CmbValue_TextIndex = IntVal_Index
                        End If

                        If (Cls_SystemTableWrite(SetTableNo, DataStyleNo).Items(IntVal_Index).Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_Memo) <> 0 Then
                            '' メモ項目
                            Cls_SPECIALLY_INDEX_INFO.IntCls_TextIndex_Memo = IntVal_Index
                        End If

                    End If

                    '' 項目名（文字列）
                    If .SetLabel Is Nothing = False Then
                        ' A label-derived message is built only when the box has no custom message
                        ' yet, so a message set earlier is kept.
                        If String.IsNullOrEmpty(.InputCustomMsg) Then

                            StrRef_LabelText = .SetLabel.Text

                            ' Text from the first "(" onward is cut off, so a label "Code(1-5)"
                            ' gives "Code". A label with no "(" is used whole.
                            Dim StartStringIndex As Integer = StrRef_LabelText.IndexOf("(")
                            If StartStringIndex <> -1 Then
                                StrRef_LabelText = StrRef_LabelText.Substring(0, StartStringIndex)
                            End If

                            If BlnVal_ChangeInputCustomMsg = True Then
                                .InputCustomMsg = StrRef_LabelText
                            End If
                        End If

                    End If

                    ' The suffixes are added to whatever message is present, whether it came from
                    ' the label above or was set earlier.
                    If BlnVal_ChangeInputCustomMsg = True Then
                        If String.IsNullOrEmpty(.InputCustomMsg) = False Then
                            ''追加加工
                            If String.IsNullOrEmpty(Cls_SystemTableWrite(SetTableNo, 0).Items(IntVal_Index).Str_ComboBoxContents) = False Then
                                ' The combo-box contents and explanation are read from data style
                                ' 0 of the table, not from DataStyleNo. The helper turns the
                                ' contents into explanation text that goes after the item name.
                                StrInputExplanation = Mdl_Common.GetExplanation_ComboBoxContents(Cls_SystemTableWrite(SetTableNo, 0).Items(IntVal_Index).Str_ComboBoxContents)

                                .InputCustomMsg = .InputCustomMsg & StrInputExplanation

                            End If

                            ' For the label "Code(1-5)" with no combo contents, the message
                            ' becomes "Code" followed by this fixed phrase.
                            .InputCustomMsg = .InputCustomMsg & "を入力します。"

                            If .SetTextBox Is Nothing = False AndAlso
                               .SetTextBox.Multiline = True Then
                                ' Multiline boxes get a second message part telling the user that
                                ' Ctrl+Enter enters a line break.
                                .InputCustomMsg2 = " (改行入力:<Ctrl>+<Enter>)"
                            End If

                        End If
                    End If

                    ' This is a bit test, so key codes are set whenever Style_SetComboBoxValue
                    ' is among the special styles. It reads DataStyleNo.
                    If (Cls_SystemTableWrite(SetTableNo, DataStyleNo).Items(IntVal_Index).Int_Specially_InputStyle And NSDSystemTableWrite.NSD_INPUT_SPECIALLY_STYLE.Style_SetComboBoxValue) <> 0 Then

                        If String.IsNullOrEmpty(Cls_SystemTableWrite(SetTableNo, 0).Items(IntVal_Index).Str_Explanation) = False Then
                            '' 入力説明
                            Keys_SelectKeyCodes = Nothing
                            ' The explanation text is read as "|"-separated entries, each in the
                            ' form "number:name". Only the part before the first ":" is used.
                            ArrayList_KeyNameInfo = Cls_SystemTableWrite(SetTableNo, 0).Items(IntVal_Index).Str_Explanation.Split("|"c)
                            For IntLoop1 = 0 To ArrayList_KeyNameInfo.Length - 1
                                Dim StrArray_KeyNameInfo() As String = ArrayList_KeyNameInfo(IntLoop1).Split(":"c)
                                '' KeyCodeデータをセット
                                If IsNumeric(StrArray_KeyNameInfo(0)) = True Then
                                    If Keys_SelectKeyCodes Is Nothing = True Then
                                        ReDim Keys_SelectKeyCodes(0)

                                    Else
                                        ' ReDim Preserve to the current Length makes the array one
                                        ' element longer and keeps its contents. The new last slot
                                        ' is then filled.
                                        ReDim Preserve Keys_SelectKeyCodes(Keys_SelectKeyCodes.Length)
                                    End If
                                    ' Adding the number to Keys.D0 gives the matching digit key.
                                    ' For "1:A|2:B|x:C", the result is { Keys.D1, Keys.D2 } and
                                    ' the "x" entry is dropped.
                                    Keys_SelectKeyCodes(Keys_SelectKeyCodes.Length - 1) = CType(Windows.Forms.Keys.D0 + CInt(StrArray_KeyNameInfo(0)), Windows.Forms.Keys)
                                End If

                            Next
                            ClsRef_TextBox.SelectKeyCodes = Keys_SelectKeyCodes
                        End If
                    End If

                    '' ドロップダウンコンボリストイメージ
                    If .SetButton Is Nothing = False _
                    AndAlso Cls_DropDownComboButtonImage Is Nothing = False _
                    AndAlso BlnVal_ButtonImageSkip = False Then

                        ' A clone is assigned, so each button gets its own copy of the bitmap
                        ' rather than the shared instance.
                        .SetButton.BackgroundImage = CType(Cls_DropDownComboButtonImage.Clone, Image)
                    End If

                    '' ファンクションキー情報設定
                    If .SetButton Is Nothing = False OrElse
                       .SetOtherFormObject Is Nothing = False Then

                        ' The list of function keys to enable starts empty and only gets keys that
                        ' match the attached controls.
                        Dim Cls_FKeyInfo_EnabledInfo As New NSDClass.NSD_ControlFKeyInfo.NSD_ControlFKeyInfo_EnabledInfo
                        With Cls_FKeyInfo_EnabledInfo
                            If .Cls_Enabled_True_List Is Nothing Then
                                .Cls_Enabled_True_List = New ArrayList
                            End If

                            If ClsRef_TextBox.SetButton Is Nothing = False Then
                                ' A dropdown button enables the help-list key.
                                .Cls_Enabled_True_List.Add(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_HELPList)
                            End If

                            ' The other-form key is enabled only when the other-form object also
                            ' has a button, which matches the read-only disabling above.
                            If ClsRef_TextBox.SetOtherFormObject Is Nothing = False AndAlso CType(ClsRef_TextBox.SetOtherFormObject, NSD_PG_CtrlInfo.NSD_PG_OtherFormRunInfo).Cls_Button Is Nothing = False Then

                                .Cls_Enabled_True_List.Add(ClsPub_PgInfo.Cls_SystemInfo.Cls_SystemKeyInfo.Int_Key_ShowWritePg)
                            End If
                        End With
                        ' FKeyInfo is replaced only when a button or other-form object exists.
                        ' Otherwise any earlier value is kept.
                        .FKeyInfo = Cls_FKeyInfo_EnabledInfo
                    End If

                End With

            Catch ex As Exception
            End Try

        End Sub

    End Class

#End Region

End Class
